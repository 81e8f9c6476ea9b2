' Converts tracking data from v2.0 to v6.1.2. This covers whole track-info collections, single
' entries, track settings, and the type and size counters. Every method sends its input through
' the v2.0 to v2.3 and v2.3 to v3.0 converters, then hands the v3.0 result to the matching v3.0 to
' v6.1.2 method. A change to one stage therefore affects every path here. MoveCollection builds
' fully converted collections first, and only its final stage places items into an existing
' destination list at a start index. No state is kept between calls.
Namespace V20toV612.UserAuth
    Public Class CTrack


#Region "トラッキング情報変換処理"

#Region "トラッキングリスト(CTrackInfoCollection)作成処理"

        ''' <summary>
        ''' v2.0  --> v6.1.2　変換
        ''' </summary>
        ''' <param name="sourceList">コピー元（トラッキング）(v2.0)</param>
        ''' <returns>コピー先（トラッキング）(v6.1.2)</returns>
        Public Shared Function CreateCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection

            'サブ処理
            Dim objList30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing
            ' The inner call builds a v2.3 collection from the v2.0 list, and the outer call
            ' builds a v3.0 collection from that. This replaces the Nothing that objList30 started
            ' with.
            objList30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList) _
                        )
            ' The v3.0 to v6.1.2 stage produces the returned collection. No destination list is
            ' supplied on this path.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.CreateCollection(objList30)
        End Function

#End Region

#Region "トラッキングリスト(CTrackInfoCollection)作成処理（アイテム移動）"

        ''' <summary>
        ''' v2.0  --> v6.1.2　アイテム移動
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト（トラッキング）(v2.0)</param>
        ''' <param name="destList">コピー先リスト（トラッキング）(v6.1.2)</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>成功／失敗</returns>
        Public Shared Function MoveCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                    , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection _
                    , ByVal intStartIndex As Integer _
                    ) As Integer

            'サブ処理
            Dim objList30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing
            ' intStartIndex and destList are not used until the final stage. The whole sourceList
            ' is therefore converted to v2.3 and then v3.0, whatever the start index is.
            objList30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList) _
                        )
            ' The Integer result is returned exactly as the final stage's MoveCollection produces
            ' it. destList is forwarded from the caller's ByRef parameter.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.MoveCollection( _
                        objList30 _
                        , destList _
                        , intStartIndex _
                        )

        End Function

#End Region

#Region "変換メソッド"

        ''' <summary>
        ''' 項目のコピー(v2.0  --> v6.1.2)
        ''' </summary>
        ''' <param name="source">コピー元トラッキング(v2.0)</param>
        ''' <param name="dest">コピー先トラッキング(v6.1.2)</param>
        ''' <returns>コピー先トラッキング(v6.1.2)</returns>
        Public Shared Function ConvertItem( _
                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
                    , dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfo _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfo

            ' Both intermediate stages get a literal Nothing as their target. The outer call's
            ' v3.0 result is the only value kept.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing) _
                        , Nothing _
                        )

            ' dest is declared without ByRef, so it is passed ByVal. The returned object is what
            ' carries the converted entry back to the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.ConvertItem(dest30, dest)

        End Function

        ''' <summary>
        ''' 項目のコピー (v2.0  --> v6.1.2)
        ''' </summary>
        ''' <param name="source">コピー元制限設定</param>
        ''' <param name="dest">コピー先制限設定</param>
        ''' <returns>コピー先制限設定</returns>
        Public Shared Function ConvertTrackSetting( _
                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting

            Dim oSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = source
            ' The v2.3 result is held in a local rather than nested. A literal Nothing means the
            ' first stage has no existing target.
            Dim oSourceInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _
                    = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(oSource, Nothing)

            ' The v2.3 setting is converted to v3.0, again with no existing target.
            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting _
                                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(oSourceInter, Nothing)

            ' Only this last stage sees the caller's ByRef dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.ConvertTrackSetting(oDestInter, dest)

        End Function

        ''' <summary>
        ''' 項目のコピー (v2.0  --> v6.1.2)
        ''' </summary>
        ''' <param name="source">コピー元制限設定</param>
        ''' <param name="dest">コピー先制限設定</param>
        ''' <returns>コピー先制限設定</returns>
        Public Shared Function ConvertTypeCounter( _
                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            Dim oSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            ' The type counter goes through the same v2.0 to v2.3 step, with a Nothing target.
            Dim oSourceInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(oSource, Nothing)

            ' The v2.3 counter is converted to v3.0 before the final stage.
            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
                                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(oSourceInter, Nothing)

            ' The final type-counter stage receives the caller's dest and supplies the return
            ' value.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.ConvertTypeCounter(oDestInter, dest)

        End Function

        ''' <summary>
        ''' 項目のコピー(v2.0  --> v6.1.2)
        ''' </summary>
        ''' <param name="source">コピー元制限設定</param>
        ''' <param name="dest">コピー先制限設定</param>
        ''' <returns>コピー先制限設定</returns>
        Public Shared Function ConvertSizeCounter( _
                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter


            Dim oSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            ' The size counter follows the same order, starting with v2.0 to v2.3.
            Dim oSourceInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(oSource, Nothing)

            ' The intermediate v3.0 counter is built without an existing target.
            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
                                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(oSourceInter, Nothing)

            ' The caller's dest is used only here, and the result is returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CTrack.ConvertSizeCounter(oDestInter, dest)

        End Function

#End Region

#End Region

    End Class
End Namespace
