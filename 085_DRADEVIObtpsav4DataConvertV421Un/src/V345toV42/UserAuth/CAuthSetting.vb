' Exposes V345-to-V42 conversion of the authentication setting and its Active Directory domain
' info. Each call is forwarded unchanged to the class of the same name under
' DataConvertV42.UnityToUnity.V345toV42.UserAuth, and nothing is stored between calls.
Namespace V345toV42.UserAuth

	Public Class CAuthSetting
		''' <summary>
		'''V345のCAuthSettingからV42のCAuthSettingへ項目の変換を行う
		''' </summary>
		Public Shared Function ConvertItem(
						ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting,
						ByRef dest As DataObjectV42.Device.UserAuth.CAuthSetting) As DataObjectV42.Device.UserAuth.CAuthSetting
			' The result is exactly what the forwarded call returns, and dest is taken by
			' reference and handed on as is, with no instance created when it is Nothing.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)
		End Function

		''' <summary>
		'''V345のCActiveDirectoryDomainInfoのリストからV42のCActiveDirectoryDomainInfoのリストへ変換
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
			As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CAuthSetting.ConvertList(source)
		End Function
	End Class
End Namespace
