' Converts V2.0 user-authentication data into V3.0 objects in two hops. Each public method first
' passes its input to the matching V20toV23 converter, then hands that V2.3 result to the matching
' V23toV30 converter and returns what that second call returns. The class keeps no state, so the
' methods are independent and can be called in any order. Only the second hop ever sees the
' caller's destination argument; the first hop is always given Nothing (or, for collections, has
' no destination at all).
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V20toV30.UserAuth
    Public Class CUser

        ''' <summary>CUserInfoCollectionの変換処理を行う</summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>V30データ</returns>
        ''' <remarks>V30データを返す</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) _
                            As CUserInfoCollection
            ' The V2.3 collection is only an intermediate between the two hops; it is neither
            ' returned nor kept after the call.
            Dim converted As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' First hop, V2.0 to V2.3; how a null or empty sourceList is treated is decided
            ' entirely by the V20toV23 converter.
            converted = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' Second hop, V2.3 to V3.0; its result is returned unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(converted)
        End Function

        ''' <summary>CUserInfoの移行処理を行う</summary>
        ''' <returns>移動完了数</returns>
        ''' <remarks>移行完了数を返す</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) _
                            As Integer
            ' The source list is first turned into a full V2.3 collection, and only the second hop
            ' writes into the caller's list.
            Dim converted As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            converted = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' The count returned comes straight from the V23toV30 move. destList is ByRef, so if
            ' that call replaces the list, the caller sees the new one. intStartIndex is passed on
            ' unchecked.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(converted, destList, intStartIndex)
        End Function
        ''' <summary>CUserInfoの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>V30データ</returns>
        ''' <remarks>V30データを返す</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo) _
                            As CUserInfo
            ' dest is ByVal here, unlike the other item methods, so the caller only sees a
            ' replaced destination object through the return value.
            Dim temp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = Nothing
            ' The first hop gets Nothing as its destination, so no caller object takes part in the
            ' V2.3 step.
            temp = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(temp, dest)
        End Function

        ''' <summary>CAuthUserSettingの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>V30データ</returns>
        ''' <remarks>V30データを返す</remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) _
                            As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' Same two-hop pattern as ConvertItem, but dest is ByRef, so a destination assigned by
            ' the V23toV30 call reaches the caller.
            Dim temp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' The first hop gets Nothing as its destination.
            temp = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(temp, dest)
        End Function

        ''' <summary>CTypeCounterの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>V30データ</returns>
        ''' <remarks>V30データを返す</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
                            As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters follow the same two-hop path, with the ByRef dest used only in the
            ' V3.0 step.
            Dim temp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            temp = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(temp, dest)
        End Function

        ''' <summary>CSizeCounterの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>V30データ</returns>
        ''' <remarks>V30データを返す</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                            As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same two-hop path, with the ByRef dest used only in the
            ' V3.0 step.
            Dim temp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            temp = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(temp, dest)
        End Function

    End Class
End Namespace
