' Converts V71 IP address filtering settings into V61. ConvertItem copies the permit and reject
' switches and converts each address range through ConvertList, which copies the index, start and
' end addresses into a new V61 range.
Namespace V71toV61.Admin

Public Class CIPFiltering
	''' <summary>
	''' CIPFiltering変換処理
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先(項目追加の場合)</param>
	''' <returns>変換後</returns>
	Public Shared Function ConvertItem(source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering

		Dim i As Integer = 0

		' When the caller passes Nothing, a new object is created; because dest is ByRef, it is
		' handed back through the argument as well as the return value.
		If dest Is Nothing Then
			dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering()
		End If

		With dest
			'IPアドレスフィルタリング
			With .Admission
				.IsEnable = source.Admission.IsEnable
				'「許可する」リスト
				'IPアドレスフィルタリング(許可する)
				For i = 0 To source.Admission.AddressRangeList.Count - 1
					' Ranges are appended, so an existing dest keeps whatever ranges its lists
					' already held; source order is kept and an empty source list adds nothing.
					.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
				Next
			End With

			With .Rejection
				.IsEnable = source.Rejection.IsEnable
				'「拒否する」リスト
				'IPアドレスフィルタリング(拒否する)
				For i = 0 To source.Rejection.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
				Next
			End With

		End With

		Return dest
	End Function

	''' <summary>
	''' IPアドレスリスト変換処理
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <returns>変換後</returns>
	Public Shared Function ConvertList(sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

		Dim dest = New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

		With dest
			.Index = sourceList.Index
			.StartAddress = sourceList.StartAddress
			.EndAddress = sourceList.EndAddress
		End With

		Return dest

	End Function
End Class

End Namespace
