' Converts IP filtering settings from V512s to V53 data objects. ConvertItem copies the enable
' switch of the permit and reject sections and converts each of their address ranges through
' ConvertList, which copies the index and the start and end addresses unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common

Namespace V512stoV53.Admin

	Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
			Dim cnt As Integer = 0
			' A Nothing dest is replaced by a new object, which the caller also receives through
			' the ByRef parameter.
			If dest Is Nothing Then dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering

			With dest
				'許可アドレス
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Ranges are appended to the destination list in source order; entries that
					' dest already holds are not cleared first.
					For cnt = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(cnt)))
					Next cnt
				End With

				'拒否アドレス
				With .Rejection
					.IsEnable = source.Rejection.IsEnable

					For cnt = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(cnt)))
					Next
				End With
			End With

			Return dest

		End Function

		Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim destList As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			With destList
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return destList
		End Function

	End Class
End Namespace
