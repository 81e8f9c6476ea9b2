' Converts V23 user-tracking data to the V53 object model: track lists, single track entries,
' track settings, and type and size counters. Each method chains two existing converters. It first
' calls the matching V23toV30 method in DataConvertV30, then passes that V30 result to the
' same-named V30toV53 method and returns its value. The class keeps no state, so methods can be
' called in any order without setup. Handling of Nothing, empty lists or bad values is left to
' those two stages, since nothing here checks or changes the data between them.
Namespace V23toV53.UserAuth

    Public Class CTrack

#Region "使用者情報（Track）のコンバート"

        ''' <summary>
        ''' 使用者リストのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換先リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            ' The V30 collection built by the first stage lives only inside this expression; the
            ' caller receives only the V53 collection from the second stage.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' 使用者リストのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>取得数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list goes through the V23toV30 CreateCollection, and intStartIndex
            ' is applied only by the V30toV53 MoveCollection. The index therefore counts positions
            ' in the intermediate V30 list. destList is handed to that second stage, and its
            ' returned count is passed back unchanged.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 使用者アイテムのコンバート
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換先アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            ' Nothing is given as the V30 target, so the second stage converts the first stage's
            ' return value, not a prefilled object. Because dest is taken by value here, callers
            ' should use the returned V53 item.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Track設定のコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            ' Starts as Nothing and only serves as the target slot for the V23toV30 stage; that
            ' stage's return value, not this variable, is what the V30toV53 stage receives.
            Dim V30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, V30Data), dest)
        End Function

        ''' <summary>
        ''' TypeCounterのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Follows the same two-step route as the track setting: source becomes a V30 counter,
            ' and that counter is converted into dest.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, v30Source), dest)
        End Function

        ''' <summary>
        ''' SizeCounterのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counters take the same route as type counters, so any change to either stage's
            ' counter mapping appears here without editing this method.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, v30Source), dest)
        End Function

#End Region

    End Class
End Namespace
