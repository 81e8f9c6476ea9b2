' Converts v20 user-authentication track data (track collections, single track entries, track
' settings, and type and size counters) to v72. Every method chains the v20-to-v23 and v23-to-v30
' converters and ends with a v30-to-v72 converter, so each stage's output type is the next stage's
' input. The collection methods build complete intermediate collections at v23 and v30 before the
' last step. MoveCollection then hands those to a v72 move with the caller's list and start index.
' The class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.ConstDefineV72.ConstDefineDeviceSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV72


Namespace V20toV72.UserAuth

    ''' <summary>
    ''' ユーザー認証トラック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' Builds a new v72 collection from sourceList by creating a v23 collection, then a v30
        ''' collection from it, and passing that to the v72 CreateCollection; nothing is written
        ''' into an existing list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
                               As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
            Return UnityToUnity.V30toV72.UserAuth.CTrack.CreateCollection(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
                         DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
                        )
                    )
        End Function

        ''' <summary>
        ''' Converts sourceList to v30 with the two CreateCollection stages, then lets the v72
        ''' MoveCollection place the items into destList starting at intStartIndex. The Integer
        ''' returned is whatever that v72 call returns. destList is ByRef, so if the v72 call also
        ''' takes it ByRef and replaces it, the caller's variable changes too.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                       ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                       ByVal intStartIndex As Integer) _
                                   As Integer
            ' The intermediate collections are rebuilt from the whole sourceList on every call, so
            ' calling this repeatedly with the same source converts all of it each time.
            Return UnityToUnity.V30toV72.UserAuth.CTrack.MoveCollection(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
                         DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
                        ), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' convert
        ''' </summary>
        ''' <param name="source">v2オブジェクト</param>
        ''' <param name="dest">v4オブジェクト</param>
        ''' <returns>v4オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo) _
                                As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
            ' Nothing is passed as dest to the v23 and v30 stages, so only the last stage gets an
            ' existing object. Because dest is ByVal in this method, any replacement the v72 stage
            ' makes to it is not seen by the caller, and the returned object is the result to use.
            Return V30toV72.UserAuth.CTrack.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>トラック設定</summary>
        ''' <param name="source">v2オブジェクト</param>
        ''' <param name="dest">v4オブジェクト</param>
        ''' <returns>v4オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' The v23 track setting is produced from source while ConvertSelf2v23 is still
            ' Nothing, and it feeds the v30 stage below.
            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing

            ' The v30 result and the caller's dest go to the v30-to-v72 track-setting converter,
            ' whose return value is returned.
            Return V30toV72.UserAuth.CTrack.ConvertTrackSetting(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(
                    ConvertSelf2v23, ConvertSelf2v30
                ), dest
            )
        End Function

        ''' <summary>
        ''' タイプカウンタ設定 
        ''' </summary>
        ''' <param name="source">元データ</param>
        ''' <param name="dest">返還元</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Modify 2024/07/17 変換経路追加対応
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Type counters follow the same chain: v20 to v23, then v23 to v30 with a Nothing
            ' dest, then v30 to v72 into dest.
            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing

            Return V30toV72.UserAuth.CTrack.ConvertTypeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(ConvertSelf2v23, ConvertSelf2v30), dest)
        End Function

        ''' <summary>
        ''' サイズカウンタ設定
        ''' </summary>
        ''' <param name="source">元データ</param>
        ''' <param name="dest">返還元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Size counters use the identical three-stage chain; only the final call sees the
            ' caller's dest.
            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing

            Return V30toV72.UserAuth.CTrack.ConvertSizeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(ConvertSelf2v23, ConvertSelf2v30), dest)
        End Function

    End Class

End Namespace
