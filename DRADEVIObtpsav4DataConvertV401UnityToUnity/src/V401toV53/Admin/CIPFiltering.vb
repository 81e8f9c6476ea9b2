' Turns V401 IP filtering settings into V53 ones. The admission and rejection sections each get
' their enable switch copied, and every address range is rebuilt by ConvertList as a new object
' with the same index, start address and end address.
Namespace V401toV53.Admin
Public Class CIPFiltering

	''' <summary>
	''' New ranges are added after any ranges dest already holds, since its lists are not emptied
	''' here. A Nothing dest is replaced by a new object, which the caller receives through the
	''' ByRef parameter. An empty source range list adds nothing.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering _
					, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
					) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

		Dim idx As Integer = 0

		If (dest Is Nothing) Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
		End If

		With dest

			With .Admission
				.IsEnable = source.Admission.IsEnable
				For idx = 0 To (source.Admission.AddressRangeList.Count - 1)
					.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(idx)))
				Next
			End With

			With .Rejection
				.IsEnable = source.Rejection.IsEnable
				For idx = 0 To (source.Rejection.AddressRangeList.Count - 1)
					.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(idx)))
				Next
			End With

		End With

		Return dest

	End Function

	Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
								) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

		Dim returnList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

		With returnList
			.Index = sourceList.Index
			.StartAddress = sourceList.StartAddress
			.EndAddress = sourceList.EndAddress
		End With

		Return returnList

	End Function

End Class
End Namespace
