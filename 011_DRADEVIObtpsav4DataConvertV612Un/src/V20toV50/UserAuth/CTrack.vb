' Converts v2.0 user-auth track data (track info items and collections, track settings, type
' counters and size counters) to the v5.0 model by chaining three step converters: v2.0 to v2.3,
' v2.3 to v3.0, then v3.0 to v5.0. Every method passes the caller's input to the innermost
' v2.0-to-v2.3 stage and feeds each stage's return value straight into the next, so the stage
' order is fixed and no state is held here. The caller's destination or start index goes only to
' the outermost v3.0-to-v5.0 stage; the earlier stages get Nothing as their destination.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV50.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Builds the v5.0 collection with three CreateCollection calls, innermost first. The
    ''' unqualified DataObject source types resolve to the v2.0 namespace through the Imports above.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' The first two stages still use CreateCollection to build a whole intermediate v3.0
    ''' collection. Only the final stage moves items into destList from intStartIndex, and its count
    ''' is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the other single-object converters in this class, dest is taken ByVal, so the
    ''' caller's variable cannot be rebound; the result is the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

#Region "トラック設定"
    '********************************************************************************
    '* @概要   トラック設定のConvert
    '* @引数   source    ：変換元
    '*         dest      ：変換先
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertTrackSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                               , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting _
                                   ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

        ' dest is declared ByRef. If the final stage also takes it by reference and replaces it,
        ' the caller's variable changes too.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function
#End Region

#Region "タイプ履歴"
    '********************************************************************************
    '* @概要   タイプ履歴のConvert
    '* @引数   source    ：変換元
    '*         dest      ：変換先
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter _
                                  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        ' The v2.0 type counter passes through the v2.3 and v3.0 shapes before the final stage
        ' combines the v3.0 result with dest.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

    End Function
#End Region

#Region "サイズ履歴"
    '********************************************************************************
    '* @概要   サイズ履歴のConvert
    '* @引数   source    ：変換元
    '*         dest      ：変換先
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                              , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter _
                                  ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters use the same pattern, so a change in any stage's counter mapping shows up
        ' here without edits to this wrapper.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function
#End Region


End Class
End Namespace
