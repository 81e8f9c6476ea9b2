' Copies IP filtering settings from v4.21 to v3.0 field by field. ConvertItem copies the enable
' flag of the admission and rejection parameters and converts each of their address ranges with
' ConvertList. ConvertList copies the index, start address and end address into a new v3.0 range.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Namespace V421toV30.Admin
	Public Class CIPFiltering

		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering, _
								   ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
								   As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			Dim index As Integer = 0

			' dest is ByRef, so when Nothing is given, the new object created here also replaces
			' the caller's variable.
			If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

			With dest
				'Admissionパラメーター
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Ranges are added to the existing list, so ranges already in a supplied dest
					' stay and the new ones follow in source order.
					For index = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
					Next
				End With

				'Rejectionパラメーター
				With .Rejection
					.IsEnable = source.Rejection.IsEnable

					For index = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
					Next
				End With

			End With

			Return dest
		End Function

		Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' Each call returns a new range object, and a Nothing sourceList throws when its Index
			' is read.
			Dim destList As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With destList
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return destList
		End Function

	End Class
End Namespace
