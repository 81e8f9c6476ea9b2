' Builds the IPv6 filtering part of a v6.2 filtering object directly from a v2.0 filtering object,
' without the version-by-version chain used elsewhere. It reads the v2.0 Admission and Rejection
' settings and copies them into the IPv6 admission and rejection members. Each address range
' becomes a new v6.2 range object through ConvertList.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV62.Admin
	''' <summary>
	''' IPv6フィルタリングの設定クラスのコンバート
	''' </summary>
	''' <remarks>v6.2</remarks>
	Public Class CIPv6Filtering

		''' <summary>
		''' IPv6フィルタリングの設定クラスのコンバート
		''' </summary>
		''' <param name="source">変換元IPv6フィルタリングの設定クラス（v2.0）</param>
		''' <param name="dest">変換先IPv6フィルタリングの設定クラス</param>
		''' <returns>変換後IPv6フィルタリングの設定クラス</returns>
		Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
						 ByRef dest As v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering _
						 ) As v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering

			' dest is ByRef, so an object created here also replaces the caller's Nothing
			' variable.
			If dest Is Nothing Then
				dest = New v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering
			End If


			' Only the IPv6 members of dest are written; any other settings it holds are left as
			' they are.
			With dest
				'IPv6の許可設定の許可・排除アドレス範囲コレクションクラスをコピー
				With .IPv6Admission
					.IsEnable = source.Admission.IsEnable

					' Ranges are appended, in source order, after any already in the list. An
					' empty source list runs the loop zero times and leaves the list unchanged.
					For intIndex As Integer = 0 To source.Admission.AddressRangeList.Count - 1
						'変換元クラスが保持している許可・排除アドレス範囲のコピー　Colleciton間
						.AddressRangeList.Add( _
							ConvertList(source.Admission.AddressRangeList(intIndex)) _
						)
					Next
				End With

				'IPv6の排除設定の許可・排除アドレス範囲コレクションクラスをコピー
				With .IPv6Rejection
					.IsEnable = source.Rejection.IsEnable

					' Rejection ranges are copied the same way, into their own list.
					For intIndex As Integer = 0 To source.Rejection.AddressRangeList.Count - 1
						'変換元クラスが保持している許可・排除アドレス範囲のコピー　Colleciton間
						.AddressRangeList.Add( _
							ConvertList(source.Rejection.AddressRangeList(intIndex)) _
						)
					Next
				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' IPv6フィルタリングの許可・排除アドレス範囲クラスのコンバート
		''' </summary>
		''' <param name="source">変換元許可・排除アドレス範囲クラス（v2.0）</param>
		''' <returns>変換後許可・排除アドレス範囲クラス</returns>
		Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
					) As v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' Each call returns a new range object that carries only Index, StartAddress and
			' EndAddress from the source.
			Dim oNewItem As New v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With oNewItem
				.Index = source.Index
				.StartAddress = source.StartAddress
				.EndAddress = source.EndAddress

			End With

			Return oNewItem

		End Function

	End Class
End Namespace
