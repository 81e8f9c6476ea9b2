' Converts v2.3 user-authentication track information to v5.1, both as whole collections and as
' single items. It also converts an item's track setting, per-type counter and size counter parts.
' Each method first converts the v2.3 input with the V23toV30 UserAuth CTrack converter, then
' hands the v3.0 result to the matching V30tov51 CTrack method. The collection methods differ only
' in the last step: CreateCollection returns the v5.1 stage's new collection, while MoveCollection
' writes into the caller's destList from intStartIndex. The intermediate v3.0 objects are dropped
' after each call, and the class holds no state.
Imports v3 = DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter

Namespace V23tov51.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' コレクション型へのコンバート
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection
            ' The v3.0 collection exists only as input for the v5.1 step and is not kept after
            ' this call returns.
            Dim v3TrackInfoCollection As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            v3TrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.CreateCollection(v3TrackInfoCollection)
        End Function

        ''' <summary>
        ''' 提供リストへのコンバート
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim v3TrackInfoCollection As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Even for a move, the first stage uses CreateCollection, so the v2.3 list becomes a
            ' fresh v3.0 collection. Only the v5.1 MoveCollection touches destList, and the
            ' integer it returns is passed back unchanged.
            v3TrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.MoveCollection(v3TrackInfoCollection, _
                                                                                         destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 設定コンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo
            ' Here dest is ByVal, unlike the other item methods, so a reassignment made by the
            ' v5.1 converter never reaches the caller's variable. Callers should read the
            ' converted object from the return value.
            Dim v3TrackInfo As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Nothing is passed straight in as the v3.0 destination, so the first stage has no
            ' existing object to fill.
            v3TrackInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.ConvertItem(v3TrackInfo, dest)
        End Function

        ''' <summary>
        ''' Parameter.CTrackSettingのコンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting
            Dim v23Obj As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
            ' As in ConvertItem, the first stage gets Nothing as its destination. Here dest is
            ' ByRef and is only forwarded to the v5.1 stage.
            Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim v30obj As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v23Obj, v30Dest)

            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.ConvertTrackSetting(v30obj, dest)
        End Function

        ''' <summary>
        ''' 部門管理別枚数設定のコンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
            Dim v23Obj As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' These counter conversions go through the CTrack converters of both stages. CUser has
            ' methods of the same names and parameter types that go through the CUser converters
            ' instead.
            Dim v30obj As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v23Obj, v30Dest)

            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.ConvertTypeCounter(v30obj, dest)
        End Function

        ''' <summary>
        ''' サイズ集計のコンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter _
                               ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
            Dim v23Obj As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counter counterpart of ConvertTypeCounter, with the same Nothing destination
            ' for the v3.0 stage.
            Dim v30obj As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v23Obj, v30Dest)

            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.ConvertSizeCounter(v30obj, dest)
        End Function

    End Class
End Namespace
