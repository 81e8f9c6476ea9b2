' Converts user authentication settings and Active Directory domain info from V23 to V521 through
' the V30 model. Both methods call the V23-to-V30 converter with no destination. They then pass
' its result, together with the caller's dest, to the V30-to-V521 converter.
Imports CAuthSettingV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
Imports CUserAuthV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

Imports CAuthSettingV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
Imports CUserAuthV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports V23toV30Convert = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting

Imports CAuthSettingV52 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
Imports CUserAuthV52 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports V30toV52Convert = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CAuthSetting

Namespace V23toV521.UserAuth
	''' <summary>
	''' Class Name	: DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV521.UserAuth.CAuthSetting
	''' 
	''' Encoding	: UTF-8
	''' </summary>
	Public Class CAuthSetting
		''' <summary>
		''' Convert Item from V23 to V521
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As CAuthSettingV23, ByRef dest As CAuthSettingV52, ByVal IsMonochrom As Boolean) As CAuthSettingV52
			Dim oAuthSettingV23 As CAuthSettingV23 = source
			Dim oAuthSettingV30 As CAuthSettingV30

			' The V30 settings are built without the monochrome flag, which only the second step
			' receives.
			oAuthSettingV30 = V23toV30Convert.ConvertItem(oAuthSettingV23, Nothing)

			' dest is forwarded ByRef unchanged, so whatever the V30-to-V521 step assigns to it
			' determines the caller's variable.
			Return V30toV52Convert.ConvertItem(oAuthSettingV30, dest, IsMonochrom)

		End Function

		''' <summary>
		''' Convert List from V23 to V521
		''' </summary>
		Public Shared Function ConvertList(ByVal source As CUserAuthV23, ByRef dest As CUserAuthV52) As CUserAuthV52
			Dim oAuthSettingV23 As CUserAuthV23 = source
			Dim oAuthSettingV30 As CUserAuthV30

			' This converts a single domain-info object, not a collection, using the same two-step
			' chain as ConvertItem.
			oAuthSettingV30 = V23toV30Convert.ConvertList(oAuthSettingV23, Nothing)

			Return V30toV52Convert.ConvertList(oAuthSettingV30, dest)
		End Function
	End Class
End Namespace
