' Forwards the V23-to-V30 conversion of authentication settings, and of Active Directory domain
' info, to the same-named CAuthSetting converter under
' v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth. It keeps no state.
Namespace V23toV30.UserAuth
	Public Class CAuthSetting
		''' <summary>認証設定</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
		ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
			Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
		End Function
		''' <summary>認証設定</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
		ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' Takes and returns a single CActiveDirectoryDomainInfo plus a destination, not a
			' collection type. The delegated result is returned as is.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
		End Function
	End Class
End Namespace
