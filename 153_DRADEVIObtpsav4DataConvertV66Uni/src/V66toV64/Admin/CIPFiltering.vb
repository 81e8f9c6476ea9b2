' Copies V66 IP filtering settings into a V64 object. The admission part and the rejection part
' each get their enable flag and their address ranges, and ConvertList turns each V66 range into a
' new V64 one.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV64.Common

Namespace V66toV64.Admin
    Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering
			Dim lngCounter As New Integer
			lngCounter = 0

			' When dest is Nothing, a new object is created, and ByRef sets the caller's variable
			' to it.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering()
			End If
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Converted ranges are appended to dest's existing AddressRangeList without
					' clearing it, so ranges already in a reused dest stay ahead of the copied
					' ones. An empty source list runs no iterations.
					For lngCounter = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(lngCounter)))
					Next
				End With

				With .Rejection
					.IsEnable = source.Rejection.IsEnable

					For lngCounter = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(lngCounter)))
					Next
				End With

			End With

			Return dest

		End Function

		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' Index, StartAddress and EndAddress are copied unchanged into a new object, with no
			' check or reordering of the range ends.
			With obj
				.Index = sourceList.Index

				'-- Change Start 2015.08.16
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
				'-- Change End 2015.08.16
			End With

			Return obj
		End Function

	End Class

End Namespace
