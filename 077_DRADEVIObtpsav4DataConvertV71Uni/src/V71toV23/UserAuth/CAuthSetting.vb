' Converts V71 authentication settings to V23 by way of V30. IsNeedTrack goes only to the
' V71-to-V30 step, and dest only to the V30-to-V23 step.
Namespace V71toV23.UserAuth
	Public Class CAuthSetting
		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV71.Device.UserAuth.CAuthSetting _
											, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting _
											, ByVal IsNeedTrack As Boolean) As v2.DataObjectV23.Device.UserAuth.CAuthSetting
			'V30への変換後、V23へ変換
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V71toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)
		End Function
		''' <summary>
		''' Active Directory domain info is converted through the same two-step chain, with no
		''' destination object.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V71toV30.UserAuth.CAuthSetting.ConvertList(source))
		End Function
	End Class
End Namespace
