' Converts user-auth user data from the v2.DataObject types to the v4.DataObjectV50 types through
' the V20toV23, V23toV30 and V30toV50 converters, passing oAppOption only to the final stage. For
' single items and for AuthUserSetting, the chained result is then patched: six V50 FunctionLimit
' flags are copied from the original v2 IsEnableOther value, overriding whatever the chain set for
' them. The collection and counter methods apply no such patch and return the chain's result as
' is. No state is shared between calls.
Namespace V20toV50
Namespace UserAuth
Public Class CUser

	Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
		' Builds intermediate V23 and V30 collections and hands the V30 one to V30toV50 together
		' with oAppOption. No FunctionLimit flags are set on this path.
		Return V30toV50.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
	End Function

	Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
		' destList and intStartIndex go only to V30toV50.MoveCollection, and that stage's Integer
		' result is returned unchanged.
		Return V30toV50.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
	End Function

	Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.UserAuth.CUserInfo

		' Result is dereferenced below, and so are source.AuthUserSetting and its FunctionLimit. A
		' Nothing on either side raises a NullReferenceException.
		Dim Result = V30toV50.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
		' These assignments must follow the chain because they overwrite its output. For example,
		' a v2 source with IsEnableOther = False yields False for AddressManualInput, ScanToUsb,
		' MobilePrint, WebBrowser, UsbRead and AuthDevice, and True gives True for all six.
		Result.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
		Result.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
		Result.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
		Result.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
		Result.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
		Result.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

		Return Result

	End Function

	Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
		Dim a20 As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = source
		Dim a2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing : Dim a23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(a20, a2320)
		Dim a3023 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
		' oAppOption is given only to the final stage. The six flags below are then overwritten
		' from source.FunctionLimit.IsEnableOther, as in ConvertItem.
		Dim Result = V30toV50.UserAuth.CUser.ConvertAuthUserSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(a23, a3023), dest, oAppOption)
		Result.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
		Result.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
		Result.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
		Result.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
		Result.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
		Result.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

		Return Result
	End Function

	Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
		Dim a20 As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
		' Three-stage chain with Nothing destinations for the middle stages; dest reaches only
		' V30toV50, and no flags are patched afterwards.
		Dim a2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing : Dim a23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(a20, a2320)
		Dim a3023 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
		Return V30toV50.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(a23, a3023), dest)
	End Function

	Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
		Dim a20 As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
		Dim a2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing : Dim a23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(a20, a2320)
		Dim a3023 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
		Return V30toV50.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(a23, a3023), dest)
	End Function

End Class
End Namespace
End Namespace
