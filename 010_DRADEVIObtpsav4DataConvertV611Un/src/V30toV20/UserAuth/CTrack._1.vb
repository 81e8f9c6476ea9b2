' Converts V30 user-authentication tracking data down to V20 through V23. Every method first calls
' the V30toV23 converter, with Nothing as the destination for the single-object conversions, and
' then passes the V23 result to the matching V23toV20 converter. No state is shared between
' methods. Nothing, empty collections and index ranges are handled only by the two delegated
' converters.
Namespace V30toV20.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Each hop returns a new collection. The V23 collection is discarded after the V23toV20
        ''' step has read it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection( _
                        v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>ユーザー認証のトラッキング情報コレクションをコピーする</summary>
        ''' <param name="sourceList">ユーザー認証トラッキング情報コレクション</param>
        ''' <param name="destList">拠点内一覧のリスト</param>
        ''' <param name="intStartIndex">コレクションのコピー開始位置</param>
        ''' <returns>コピーしたアイテム数が返る</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' sourceList is first copied into a fresh V23 collection with CreateCollection. Only
            ' V23toV20 touches destList, and the ByRef parameter lets any reference it assigns
            ' reach the caller.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
                                               v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal here, so if the V23toV20 step substitutes a new object, the caller gets it
        ''' only through the return value and not through dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
                    v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The track setting goes through a V23 intermediate built without a destination. The ByRef
        ''' dest is handed only to the final V23toV20 step.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
                        v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Same two-hop chain for the type counter. The caller's dest can be replaced by the
        ''' V23toV20 step.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
                        v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Same two-hop chain for the size counter, ending in V23toV20 with the caller's ByRef
        ''' dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
                        v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
