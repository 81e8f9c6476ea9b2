' Converts V613 user authentication settings and Active Directory domain info to V20 by chaining
' the V613-to-V30, V30-to-V23 and V23-to-V20 converters.
Option Explicit On
Option Strict On

Namespace V613toV20.UserAuth
	Public Class CAuthSetting

		Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
			Dim v30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
			' IsNeedTrack is passed only to this first stage, so any effect it has must already be
			' in the V30 object that the later stages receive.
			v30 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CAuthSetting.ConvertItem(source, v30, IsNeedTrack)
			Dim v23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
			v23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(v30, v23)
			Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v23, dest)
		End Function

		Public Shared Function ConvertList(ByVal source As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(V613toV30.UserAuth.CAuthSetting.ConvertList(source)))
		End Function

	End Class
End Namespace
