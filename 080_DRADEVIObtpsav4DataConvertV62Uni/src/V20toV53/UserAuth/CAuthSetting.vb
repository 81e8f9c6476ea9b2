' Converts v2.0 authentication settings and Active Directory domain info into v5.3 data objects by
' chaining three existing converters: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v5.3. Each step's
' output feeds the next, only the last step receives the caller's dest, and only ConvertItem
' passes IsMonochrome along.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV53.UserAuth

	''' <summary>
	''' 認証関連設定クラスのコンバート
	''' </summary>
	''' <remarks>v5.2以前用</remarks>
	Public Class CAuthSetting

		''' <summary>
		''' 認証関連設定クラスのコンバート
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <param name="dest">変換先データ</param>
		''' <param name="IsMonochrome">モノクロモデル判定</param>
		''' <returns>変換後クラス</returns>
		Public Shared Function ConvertItem( _
				ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
				ByVal IsMonochrome As Boolean _
			) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
			' The two inner steps get Nothing as their destination, so they build fresh
			' intermediate objects; dest and IsMonochrome reach only the final v3.0 to v5.3 step.
			Return V30toV53.UserAuth.CAuthSetting.ConvertItem( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), _
				Nothing), _
			dest, IsMonochrome)

		End Function

		''' <summary>
		''' アクティブディレクトリードメイン情報クラスのコンバート
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <param name="dest">変換先データ</param>
		''' <returns>変換後クラス</returns>
		Public Shared Function ConvertList( _
				ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
			) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' Same chain as ConvertItem but with no model flag; the v2.3 and v3.0 intermediates
			' are not kept.
			Return V30toV53.UserAuth.CAuthSetting.ConvertList( _
			v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
			v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), _
			Nothing), dest)
		End Function


	End Class

End Namespace
