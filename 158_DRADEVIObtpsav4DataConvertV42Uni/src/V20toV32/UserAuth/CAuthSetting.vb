' Converts version 2.0 user-authentication settings and Active Directory domain info into the
' version 3.2 types by chaining three single-step converters: 2.0 to 2.3, then 2.3 to 3.0, then
' 3.0 to 3.2. Each intermediate step is given Nothing as its destination, and only the final step
' receives the caller's dest.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V20toV32.UserAuth
	Public Class CAuthSetting

#Region " Confluence Publics "
		''' <summary>認証情報操作データ変換
		''' </summary>
		Public Overloads Shared Function ConvertItem( _
					ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.CAuthSetting) As v3.DataObjectV32.Device.UserAuth.CAuthSetting
			' The calls run innermost first, so the 2.3 result feeds the 3.0 step and that result
			' feeds the 3.2 step. The value returned is whatever the 3.2 step returns.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		''' ActiveDirectory用のドメイン情報を変換する
		''' </summary>
		Public Overloads Shared Function ConvertList( _
					ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' Domain info follows the same three steps, using each stage's ConvertList instead of
			' ConvertItem.
			Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
		End Function

#End Region

#Region " Confluence Privates "

#End Region

	End Class
End Namespace
