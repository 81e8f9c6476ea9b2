' Copies IP filtering settings from the V612 model into the V30 model. For each of the admission
' and rejection rules, it copies the enable flag and converts every address range one by one. Each
' range is rebuilt with only its index, start address and end address.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter

Namespace V612toV30.Admin
	Public Class CIPFiltering
		''' <summary>
		''' dest is ByRef, so when the caller passes Nothing, the new V30 object created here is
		''' also stored in the caller's variable.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			Dim index As Integer
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			End If
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Converted ranges are appended to the existing list, never replacing it. If
					' dest already holds 1 admission range and the source has 2, the result has 3,
					' with the new ones last in source order. An empty source list gives a loop
					' from 0 To -1 that runs no times.
					For index = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
					Next index
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					' Rejection ranges are appended the same way as the admission ranges above.
					For index = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
					Next index
				End With
			End With
			Return dest
		End Function

		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' A new V30 range is created for every call, so the source range object is never
			' shared with the result.
			Dim nDestItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			With nDestItem
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return nDestItem
		End Function

	End Class
End Namespace
