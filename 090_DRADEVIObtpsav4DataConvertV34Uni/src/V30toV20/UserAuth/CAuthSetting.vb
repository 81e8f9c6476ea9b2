' Converts authentication settings and Active Directory domain information from V30 to V20 through
' an intermediate V23 object. The v4 V30toV23 converter runs first, and the v2 V23toV20 converter
' builds the result from its output.
Namespace V30toV20.UserAuth
Public Class CAuthSetting
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
		Dim v23Ret As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
		' The first step always starts from a Nothing V23 destination. The caller's dest is passed
		' ByRef only to the second step.
		Dim v23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
		v23Ret = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, v23Dest)
		ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v23Ret, dest)
		Return ret
	End Function

	''' <summary>
	''' This takes and returns a single CActiveDirectoryDomainInfo, chained through both converters'
	''' ConvertList methods.
	''' </summary>
	Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		Dim v23Ret As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
		ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v23Ret)
		Return ret
	End Function

End Class
End Namespace
