Namespace V612toV511s.Admin
	''' <summary> 
	''' Class for CIPFiltering conversion from Type string DataObjectV612.Device.AdminSetting.Network.CIPFiltering 
	''' To DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
	''' </summary>
	Public Class CIPFiltering
		''' <summary>
		''' Convert from CIPFiltering object to CIPFiltering object
		''' </summary>
		''' <param name="source">Source of CIPFiltering</param>
		''' <returns>Dest object of CIPFiltering </returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering) As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
			' When dest is supplied, converted ranges are appended to its existing lists and
			' nothing is cleared first. Ranges already in dest stay in place.
			Dim i As Integer = 0
			If dest Is Nothing Then
				dest = New DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
			End If
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					'convert AddressRangeList 
					For i = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
					Next
					'End convert 
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					'convert AddressRangeList 
					For i = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
					Next
					'End convert 
				End With

			End With
			Return dest
		End Function
		''' <summary>
		''' Convert to CFilteringAddressRange object from CFilteringAddressRange
		''' </summary>
		''' <param name="sourceList">Source of CFilteringAddressRange</param>
		''' <returns>Dest of CFilteringAddressRange </returns>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' Each range becomes a new object. Index, start and end address are copied unchanged,
			' without any format check.
			Dim listDest = New DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
			With listDest
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return listDest
		End Function
	End Class
End Namespace
