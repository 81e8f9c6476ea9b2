' Exposes the V40-to-V32 conversion of the authentication setting and its Active Directory domain
' information as shared functions, each handing its arguments to the same-named member of
' DataConvertV40's UnityToUnity.V40toV32.UserAuth.CAuthSetting and returning that result
' unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports v3DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports v4DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports v4DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV32.UserAuth

	''' <summary>
	''' 認証設定(本体)を変換します
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting

		''' <summary>
		''' アイテムの変換を行います
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem( _
								ByVal source As v4DataObjectV40.Device.UserAuth.CAuthSetting, _
								ByRef dest As v3DataObjectV32.Device.UserAuth.CAuthSetting) As v3DataObjectV32.Device.UserAuth.CAuthSetting

			' dest is forwarded by reference exactly as received, and the V32 setting produced by
			' the delegated call is passed back as is.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)

		End Function

		''' <summary>
		''' リストの変換を行います
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As Parameter.CActiveDirectoryDomainInfo) _
															As v3DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Takes one V40 domain-info object, resolved through the first Imports, and returns
			' one V32 object despite the method's name; nothing is checked before forwarding.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertList(source)

		End Function

	End Class

End Namespace
