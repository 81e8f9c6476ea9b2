' Converts authentication settings and Active Directory domain info from V23 to V53 by chaining
' the V23toV30 converter in v3.DataConvertV30 with the V30toV53 converter in v4.DataConvertV62.
' The V30 object returned by the first call is the second call's input, and only the second call
' sees the caller's dest.
Imports System
Namespace V23toV53.UserAuth
	''' <summary>
	''' Stateless, with Shared methods only.
	''' </summary>
	Public Class CAuthSetting
		''' <summary>認証設定</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
         ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' The V23-to-V30 step gets Nothing as its destination. IsMonochrom reaches only the
            ' V30-to-V53 step, so the intermediate settings do not depend on it.
            Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)
        End Function
		''' <summary>認証設定</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
		ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Same chain for one domain-info object, with no monochrome flag. Unlike ConvertItem,
			' this conversion takes no extra option at either stage.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
		End Function

	End Class
End Namespace
