' Converts V70 IP filtering settings to V31. ConvertItem fills the admission and rejection blocks,
' each of which has an enable flag and a list of address ranges. It uses ConvertList to build one
' new V31 range, with index, start and end address, for each V70 range.
Namespace V70toV31.Admin
	''' <summary>
	''' Configuration Class
	''' </summary>
	Public Class CIPFiltering

		''' <summary>
		''' IP Filtering Convert
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering _
					, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering) _
			 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering

			Dim intCount As Integer = 0
			' When the caller passes Nothing, a new object is created. Because dest is ByRef, the
			' caller's variable also receives it.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest


				'Admission Information
				With .Admission

					.IsEnable = source.Admission.IsEnable

					' Ranges are appended to whatever list dest already holds. With an empty
					' source list the loop runs from 0 to -1 and adds nothing.
					For intCount = 0 To source.Admission.AddressRangeList.Count - 1

						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))

					Next

				End With

				'Rejection Information
				With .Rejection

					.IsEnable = source.Rejection.IsEnable

					For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
					Next

				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' Convert AddressRangeList
		''' </summary>
		Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
		 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			With dest

				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress

			End With

			Return dest
		End Function

	End Class

End Namespace
