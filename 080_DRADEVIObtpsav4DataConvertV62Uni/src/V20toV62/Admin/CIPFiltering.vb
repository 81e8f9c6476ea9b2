Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV62.Admin
	''' <summary>
	''' IPv4フィルタリング設定クラスのコンバート
	''' </summary>
	''' <remarks>v4.1</remarks>
	Public Class CIPFiltering

		''' <summary>
		''' IPv4フィルタリング設定クラスのコンバート
		''' </summary>
		''' <param name="source">変換元IPv4フィルタリング設定クラス（v2.0）</param>
		''' <param name="dest">変換先IPv4フィルタリング設定クラス</param>
		''' <returns>変換後IPv4フィルタリング設定クラス</returns>
		Public Shared Function ConvertItem( _
				ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
				ByRef dest As v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering _
			) As v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering
			' Only the v6.2 step receives dest; the earlier steps build their own objects from
			' Nothing.
			Return v4.DataConvertV62.UnityToUnity.V30toV62.Admin.CIPFiltering.ConvertItem( _
				v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
					v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem( _
						source, _
						Nothing _
					), _
					Nothing _
				), _
				dest _
			)

		End Function

		''' <summary>
		''' IPv4フィルタリングの許可・排除アドレス範囲クラスのコンバート
		''' </summary>
		''' <param name="source">変換元許可・排除アドレス範囲クラス（v2.0）</param>
		''' <returns>変換後許可・排除アドレス範囲クラス</returns>
		Public Shared Function ConvertList( _
				ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
			) As v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' No stage takes a destination for ranges, so each call yields the object returned by
			' the v6.2 ConvertList.
			Return v4.DataConvertV62.UnityToUnity.V30toV62.Admin.CIPFiltering.ConvertList( _
				v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
					v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList( _
						source _
					) _
				) _
			)
		End Function

	End Class

End Namespace
