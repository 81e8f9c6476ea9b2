' Converts v3 IP filtering settings to v4. ConvertItem copies the admission and rejection enable
' flags and appends each source address range, converted by ConvertList, to the matching list on
' dest.
Namespace V31toV611.Admin
	''' <summary>
	''' IPフィルタ
	''' </summary>
	''' <remarks></remarks>
	Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
			Dim i As Integer = 0
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering

			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Ranges are appended without first clearing dest's list, so any ranges dest
					' already holds stay ahead of the new ones. An empty source list adds nothing.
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

		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim reVal As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With reVal
				' Index is copied from the source, not renumbered.
				.Index = source.Index
				.StartAddress = source.StartAddress
				.EndAddress = source.EndAddress
			End With

			Return reVal
		End Function
	End Class
End Namespace
