' Converts V23 user tracking data to V30: track-info collections, single track entries, track
' settings, and type and size counters. Each of the six methods forwards its arguments unchanged
' to the same-named method of the CTrack converter in the V30 data-convert library.
' CreateCollection builds a new collection, while MoveCollection copies into an existing one from
' a given index. The results, including the Integer from MoveCollection, are whatever that library
' returns.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObjectV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V23toV30.UserAuth
    Public Class CTrack



        ''' <summary>
        ''' CTrackInfoインスタンスコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">変換前CTrackInfoインスタンスオブジェクト(V2)</param>
        ''' <returns>変換後CTrackInfoインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.CTrackInfoCollection) As DataObjectV30.CTrackInfoCollection
            ' The new V30 collection comes wholly from the library; callers that need to append
            ' into an existing collection use MoveCollection instead.
            CreateCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function


        ''' <summary>
        ''' CTrackInfoインスタンスコレクションデータの設定
        ''' </summary>
        ''' <param name="sourceList">変換前CTrackInfoインスタンスオブジェクト(V2)</param>
        ''' <param name="destList">返還先CTrackInfoインスタンスオブジェクト(V30)</param>
        ''' <param name="intStartIndex">返還先開始インデックス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.CTrackInfoCollection, _
                                             ByRef destList As DataObjectV30.CTrackInfoCollection, _
                                                 ByVal intStartIndex As Integer) As Integer
            ' intStartIndex tells the library where in destList to begin, and the library's return
            ' value is passed back unchanged. destList is ByRef so a reassigned collection reaches
            ' the caller.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' CTrackInfoインスタンスデータの設定
        ''' </summary>
        ''' <param name="source">変換前CTrackInfoインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CTrackInfoインスタンスオブジェクト(V30)</param>
        ''' <returns>返還先開始インデックスCTrackInfoインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Overloads Function ConvertItem(ByVal source As DataObjectV23.CTrackInfo, _
                                             ByVal dest As DataObjectV30.CTrackInfo) As DataObjectV30.CTrackInfo
            ' Unlike the other converters here, dest is ByVal, so the library can fill the passed
            ' object but cannot replace the caller's variable; use the return value to get the
            ' converted entry.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' CTrackSettingインスタンスデータの設定
        ''' </summary>
        ''' <param name="source">変換前CTrackSettingインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CTrackSettingインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後CTrackSettingインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23Param.CTrackSetting, _
                                             ByRef dest As DataObjectV30Param.CTrackSetting) As DataObjectV30Param.CTrackSetting
            ' Track settings are forwarded with a ByRef dest, so both the argument and the return
            ' value carry the library's result.
            ConvertTrackSetting = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' CTypeCounterインスタンスデータの設定
        ''' </summary>
        ''' <param name="source">変換前CTypeCounterインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CTypeCounterインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後CTypeCounterインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23Param.CTypeCounter, _
                                            ByRef dest As DataObjectV30Param.CTypeCounter) As DataObjectV30Param.CTypeCounter
            ' Type counters are converted by the library with the same ByRef pattern as the track
            ' settings.
            ConvertTypeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function


        ''' <summary>
        ''' CSizeCounterインスタンスデータの設定
        ''' </summary>
        ''' <param name="source">変換前CSizeCounterインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CSizeCounterインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後CSizeCounterインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23Param.CSizeCounter, _
                                               ByRef dest As DataObjectV30Param.CSizeCounter) As DataObjectV30Param.CSizeCounter
            ' Size counters follow the same pattern; no values are adjusted in this layer.
            ConvertSizeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function


    End Class
End Namespace
