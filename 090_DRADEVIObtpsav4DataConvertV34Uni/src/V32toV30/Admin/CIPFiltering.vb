' Copies IP filtering settings from V32 to V30. The permit and reject sections each get their
' enable flag, plus their address ranges one by one, built by ConvertList. A Nothing dest is
' replaced by a new object, which reaches the caller through ByRef.
Namespace V32toV30.Admin
	'/////////////////////////////////////////////////////////////////////////////////
	' CIPFiltering
	'/////////////////////////////////////////////////////////////////////////////////
	Public Class CIPFiltering
		'項目変換
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			Dim i As Integer = 0

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
			End If

			With dest

				'***許可ドメインの設定
				With .Admission
					'許可設定の有効・無効
					.IsEnable = source.Admission.IsEnable

					'許可ドメインのsourceAddressRangeのdest.AddressRangeListへの代入ループ
					For i = 0 To source.Admission.AddressRangeList.Count - 1
						' Ranges are appended with Add rather than replacing the list. A dest that
						' already holds ranges keeps them and gets these after them; when Count is
						' 0 the loop does not run.
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
					Next
				End With

				'***拒否ドメインの設定
				With .Rejection
					'拒否設定の有効・無効
					.IsEnable = source.Rejection.IsEnable

					'拒否ドメインのsourceAddressRangeのdest.AddressRangeListへの代入ループ
					For i = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
					Next
				End With
			End With

			Return dest
		End Function

		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim retDestList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			'各設定項目の代入
			With retDestList
				' Index is copied as is, so the source numbering is kept even when ranges are
				' appended after existing ones.
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return retDestList
		End Function
	End Class
End Namespace
