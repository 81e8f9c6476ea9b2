' Copies V515s IP filtering settings into the V63 model. ConvertItem handles the admission and
' rejection sides, each with an enable flag and a list of address ranges. ConvertList copies one
' range (index, start and end address) into a new V63 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Namespace V515stoV63.Admin
	Public Class CIPFiltering
		''' <summary>
		''' Creates dest when it is Nothing. Ranges are appended to dest's existing lists without
		''' clearing them, so a dest that already holds ranges keeps them ahead of the converted
		''' ones.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering
			Dim i As Integer = 0
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					For i = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
					Next
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For i = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
					Next
				End With
			End With
			Return dest
		End Function
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			With destList
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return destList
		End Function

	End Class
End Namespace
