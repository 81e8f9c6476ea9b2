' Converts V23 user-tracking data to V74: track lists, single entries, track settings, and type
' and size counters. Every public method is one nested call. The V23toV30 UserAuth.CTrack
' converter in DataConvertV30 turns the source into V30 data, and the same-named V30toV74 method
' turns that into the V74 result that is returned. It mirrors the V23toV53 CTrack class method for
' method, differing only in the target object model and the second-stage converter.
Namespace V23toV74.UserAuth
#Region "<< 使用例 >>"
    '------------------------------------------------------------------------------------------------------------------------------
    '<DradeVioNamespace0>.<DradeVioNamespace1>.DataConvertV74.UnityToUnity.V23toV74.CConvert.<Convert Method>(引数);
    '------------------------------------------------------------------------------------------------------------------------------
#End Region

    Public Class CTrack

#Region "使用者情報（Track）のコンバート"

        ''' <summary>
        ''' 使用者リストのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換先リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
            ' The returned V74 collection comes entirely from the V30toV74 stage; the V30
            ' collection in between is not kept.
            Return DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' 使用者リストのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>取得数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' All of sourceList is converted to V30 first, and intStartIndex then sets where the
            ' V30toV74 MoveCollection starts, so it counts positions in the V30 list. The count
            ' that stage returns is passed back unchanged.
            Return DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 使用者アイテムのコンバート
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換先アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
            ' dest is taken by value here, so if the second stage replaces it, only the returned
            ' item reflects the conversion. Nothing is passed as the V30 target.
            Return DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Track設定のコンバート
        ''' </summary>
        ''' <param name="source">変換元 </param>
        ''' <param name="dest">変換先 </param>
        ''' <returns> </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(
         ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting,
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting

            ' Starts as Nothing and only serves as the first stage's target; that stage's return
            ' value is what reaches the V30toV74 converter.
            Dim V30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Return DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, V30Data), dest)
        End Function

        ''' <summary>
        ''' TypeCounterのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' The counter goes from source to V30 to dest, like the track setting; no colour or
            ' option flags are involved at either stage.
            Return DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, v30Source), dest)
        End Function

        ''' <summary>
        ''' SizeCounterのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counters take the same route as type counters, through the CTrack converters at
            ' both stages.
            Return DataConvertV74.UnityToUnity.V30toV74.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, v30Source), dest)
        End Function

#End Region

    End Class
End Namespace
