' Converts V50 user data into the V20 object model by chaining the V50toV30, V30toV23 and V23toV20
' converters, with the innermost call running first. The application options (oAppOption) are
' handed only to the V50toV30 stage, so any option-dependent choices are made during that first
' step. The later stages see only the V30 or V23 data it produced. Intermediate stages get Nothing
' as their destination and build temporary objects. The caller's dest or destList reaches only the
' last stage. The class keeps no state.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V50toV20.UserAuth

Public Class CUser

    ''' <summary>
    ''' CUserInfoCollectionのデータを展開する
    ''' </summary>
    ''' <param name="sourceList">変換前CUserInfoCollection</param>
    ''' <returns>変換後CUserInfoCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
        ' With a V50 collection of n users, the V50toV30 stage applies oAppOption. The V30 result
        ' then goes through V23 before a new V20 collection is returned.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
    End Function


    ''' <summary>
    ''' CUserInfoCollectionのデータを既存のコレクションに追加する
    ''' </summary>
    ''' <param name="sourceList">変換前CUserInfoCollection</param>
    ''' <param name="destList">変換後CUserInfoCollection</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>変換件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        ' Only the final MoveCollection writes into destList, adding from intStartIndex. The
        ' returned number is that stage's converted count. The intermediate V30 and V23
        ' collections are always rebuilt from sourceList on each call.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
        V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), _
        destList, intStartIndex)
    End Function

    ''' <summary>
    ''' CUserInfoのデータを展開する
    ''' </summary>
    ''' <param name="source">変換前CUserInfo</param>
    ''' <param name="dest">変換後CUserInfo</param>
    ''' <returns>変換後CUserInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
        ' dest is ByVal here, so a replacement object made by the last stage reaches the caller
        ' only through the return value.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
        V30toV23.UserAuth.CUser.ConvertItem(V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
    End Function

    ''' <summary>
    ''' CAuthUserSettingのデータを展開する
    ''' </summary>
    ''' <param name="source">変換前CAuthUserSetting</param>
    ''' <param name="dest">変換後CAuthUserSetting</param>
    ''' <returns>変換後CAuthUserSetting</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        ' Like ConvertItem, this method applies oAppOption only in the V50toV30 stage. The
        ' V30toV23 and V23toV20 stages take no options.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
        V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)
    End Function

    ''' <summary>
    ''' CTypeCounterのデータを展開する
    ''' </summary>
    ''' <param name="source">変換前CTypeCounter</param>
    ''' <param name="dest">変換後CTypeCounter</param>
    ''' <returns>変換後CTypeCounter</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' Type counters do not take oAppOption. Each stage converts the counter as it is.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
        V30toV23.UserAuth.CUser.ConvertTypeCounter(V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' CSizeCounterのデータを展開する
    ''' </summary>
    ''' <param name="source">変換前CSizeCounter</param>
    ''' <param name="dest">変換後CSizeCounter</param>
    ''' <returns>変換後CSizeCounter</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters also skip oAppOption. Only the final stage receives the caller's ByRef
        ' dest.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
        V30toV23.UserAuth.CUser.ConvertSizeCounter(V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class

End Namespace
