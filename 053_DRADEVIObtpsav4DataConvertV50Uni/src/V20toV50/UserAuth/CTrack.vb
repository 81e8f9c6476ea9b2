' Converts V20 user-authentication track data (collections, single items, track settings, type
' counters and size counters) into V50 objects by running three stages in a fixed order. Each
' method first calls the V20-to-V23 converter, then passes that result to the V23-to-V30
' converter, and finally to this project's V30-to-V50 converter. Only the last stage sees the
' caller's destination object or start index. No state is kept between calls, and each method
' returns whatever the final stage returns.
Imports NSC = DRADEVIO.bt.psa.v2

Namespace V20toV50.UserAuth
    ''' <summary>
    ''' CTrack情報クラス(DataConvertV20to23,V23toV30,V30toV50)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region "Checkin追加関数(V50専用追加分)"
        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="sourceList">コピー元オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As NSC.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

            ' Receives the collection built by the V30-to-V50 stage, which is the only stage that
            ' produces V50 types.
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

            ' The inner call runs first and turns the V20 list into a V23 collection. That
            ' collection goes straight into the V23-to-V30 converter, so neither intermediate
            ' collection is kept or visible to the caller.
            Dim v30Collection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' Builds the V50 collection from the V30 collection only, so any V20 value that the
            ' two earlier stages do not carry over cannot reach the result.
            ret = V30toV50.UserAuth.CTrack.CreateCollection(v30Collection)
            Return ret

        End Function

        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="sourceList">コピー元配列</param>
        ''' <param name="destList">チェックインしたコレクション</param>
        ''' <param name="intStartIndex">コピー開始インデックス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As NSC.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            ' Holds the integer returned by the V30-to-V50 MoveCollection, which is passed back
            ' unchanged.
            Dim ret As Integer

            ' The whole source list is converted to a new V30 collection the same way as in
            ' CreateCollection before any index applies. intStartIndex therefore takes effect only
            ' in the last stage, not while the source is read.
            Dim v30Collection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' destList is ByRef here, so it is handed straight on to the last stage, and any
            ' replacement that stage makes through a ByRef parameter reaches the caller's
            ' variable.
            ret = V30toV50.UserAuth.CTrack.MoveCollection(v30Collection, destList, intStartIndex)

            Return ret

        End Function

        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As NSC.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo

            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo

            ' Both intermediate conversions are given Nothing as their destination, so they
            ' receive no existing object to fill. Only the final stage gets the caller's dest.
            Dim v30Item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' dest is ByVal in this method, so the caller's variable can never be replaced. Use
            ' the returned item rather than relying on dest.
            ret = V30toV50.UserAuth.CTrack.ConvertItem(v30Item, dest)
            Return ret

        End Function

        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As NSC.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

            ' As in ConvertItem, the V23 and V30 stages get Nothing as the destination. The ByRef
            ' dest is forwarded only to the V30-to-V50 step.
            Dim v30TrackSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            ret = V30toV50.UserAuth.CTrack.ConvertTrackSetting(v30TrackSetting, dest)
            Return ret

        End Function

        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As NSC.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters follow the same three-stage order, with Nothing as the destination for
            ' both intermediate stages.
            Dim v30TypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            ret = V30toV50.UserAuth.CTrack.ConvertTypeCounter(v30TypeCounter, dest)
            Return ret

        End Function

        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As NSC.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same three-stage order, and the caller's dest is used only
            ' in the final step.
            Dim v30SizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            ret = V30toV50.UserAuth.CTrack.ConvertSizeCounter(v30SizeCounter, dest)
            Return ret

        End Function

#End Region

    End Class
End Namespace
