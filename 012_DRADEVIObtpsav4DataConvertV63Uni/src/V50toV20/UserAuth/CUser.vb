' Converts V50 user-authentication data to the V20 object model by chaining the V50 to V30 and V30
' to V23 converters of DataConvertV63 with the V23 to V20 converter of DataConvertV23. Where a
' method takes a CAppOption, it is handed to the first step only, and the two later steps never
' see it. Intermediate objects start from Nothing, so the caller's dest or destList is touched
' only by the final step, whose return value is passed back unchanged.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV20.UserAuth
Public Class CUser

	Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption as bt.psa.v2.plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection
        ' oAppOption reaches only the V50 to V30 CreateCollection; the final step converts the V23
        ' collection built from that result.
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV63.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList,oAppOption))
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(tmp1)
    End Function

	Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption as bt.psa.v2.plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' The full source list is converted to V23 first, and then the V23 to V20 MoveCollection
        ' updates destList from intStartIndex; the integer it returns is this method's result.
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV63.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList,oAppOption))
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(tmp1,destList,intStartIndex)
    End Function

	Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption as bt.psa.v2.plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo
        ' dest is ByVal and reaches only the last step, so that step decides which object is
        ' filled and returned.
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV63.UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source,nothing,oAppOption),nothing)
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(tmp1,dest)
    End Function

	Public Shared Function ConvertAuthUserSetting(ByVal source as bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest as bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption as bt.psa.v2.plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        Dim tmp As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = source
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim tmp2 as bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = nothing
        ' tmp2 is Nothing and passed ByRef, so the V30 setting is created inside the first step;
        ' tmp3 does the same for the V23 step.
        tmp2 = DataConvertV63.UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(tmp,tmp2,oAppOption)
        Dim tmp3 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        tmp1 = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tmp2,tmp3)
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(tmp1,dest)
    End Function

	Public Shared Function ConvertTypeCounter(ByVal source as bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest as bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        Dim tmp As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter = source
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim tmp2 as bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = nothing
        ' The type counter goes through the user converters, not the track ones, and takes no
        ' option argument.
        tmp2 = DataConvertV63.UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(tmp,tmp2)
        Dim tmp3 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        tmp1 = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(tmp2,tmp3)
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(tmp1,dest)
    End Function
	Public Shared Function ConvertSizeCounter(ByVal source as bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest as bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        Dim tmp As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter = source
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim tmp2 as bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = nothing
        ' The size counter follows the same three steps, with dest reaching only the V23 to V20
        ' converter.
        tmp2 = DataConvertV63.UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(tmp,tmp2)
        Dim tmp3 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        tmp1 = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(tmp2,tmp3)
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(tmp1,dest)
    End Function
End Class
End Namespace
