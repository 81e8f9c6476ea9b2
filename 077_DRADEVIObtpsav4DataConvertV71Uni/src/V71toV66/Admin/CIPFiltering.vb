' Converts the V71 IP filtering settings into a V66 object. The settings have an admission part
' and a rejection part, each with an enable flag and a list of address ranges. ConvertItem walks
' both lists, and ConvertList copies a single range's Index, StartAddress and EndAddress.
Imports DV71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports DV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network

Namespace V71toV66.Admin
Public Class CIPFiltering
	''' <summary>
	''' IPアドレス・ポート番号制限を変換する
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DV71.CIPFiltering, ByRef dest As DV66.CIPFiltering) As DV66.CIPFiltering
		Dim i As Integer = 0

		If dest Is Nothing Then dest = New DV66.CIPFiltering()
		With dest
			With .Admission
				.IsEnable = source.Admission.IsEnable
				' Ranges are appended with Add, so when a filled dest is passed its existing
				' ranges stay in front of the converted ones.
				For i = 0 To source.Admission.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
				Next
			End With
			With .Rejection
				.IsEnable = source.Rejection.IsEnable
				For i = 0 To source.Rejection.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
				Next
			End With
		End With
		Return dest
	End Function


	''' <summary>
	''' IPアドレス・ポート番号制限を変換する
	''' </summary>
	Public Shared Function ConvertList(ByVal sourceList As DV71.Parameter.CFilteringAddressRange) As DV66.Parameter.CFilteringAddressRange
		Dim ret As New DV66.Parameter.CFilteringAddressRange

		With ret
			.Index = sourceList.Index
			.StartAddress = sourceList.StartAddress
			.EndAddress = sourceList.EndAddress

		End With
		Return ret
	End Function
End Class
End Namespace
