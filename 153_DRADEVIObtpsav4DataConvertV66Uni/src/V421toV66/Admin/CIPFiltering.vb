' Copies IP filtering settings from the 4.2.1 model to the 6.6 model. ConvertItem carries over the
' enable flag of the admission and rejection sections and passes each of their address ranges
' through ConvertList, which builds a new 6.6 range holding the same index and bounds.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V421toV66.Common


Namespace V421toV66.Admin
	Public Class CIPFiltering
		''' <summary>
		''' Convert software version 4.2.1 U to version 6.6Ss luna
		''' </summary>
		''' <param name="source"></param>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
			Dim i As Integer = 0

			' A Nothing dest gets a new object, which also reaches the caller because dest is
			' ByRef.
			If dest Is Nothing Then
				'Create a new unit has been modified version 6.6 luna
				dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Ranges are appended, not replaced: any ranges already in dest stay ahead of
					' the copied ones, and an empty source list makes the loop run zero times
					' because its upper bound is -1.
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

		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim getItem As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With getItem
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return getItem
		End Function
	End Class
End Namespace
