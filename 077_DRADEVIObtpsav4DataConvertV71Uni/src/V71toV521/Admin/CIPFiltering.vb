' Copies V71 IP filtering settings into a V521 object. ConvertItem treats the admission and
' rejection halves the same way. It copies the enable flag and appends one ConvertList result per
' address range, keeping source order.
Option Explicit On
Option Infer Off

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter

Namespace V71toV521.Admin
	Public Class CIPFiltering

		''' <summary>
		''' Returns dest, which is also set through ByRef when it was Nothing and had to be created.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering
			Dim li As Integer = 0

			' A dest supplied by the caller is reused, so its Admission and Rejection members must
			' already exist.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering
			With dest

				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are appended without clearing dest first. A dest holding 2 admission
					' ranges and a source with 3 ends up with 5.
					For li = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(li)))
					Next
				End With

				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For li = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(li)))
					Next
				End With

			End With
			Return dest
		End Function

		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim Ret As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			With Ret
				' The index and both ends of the range go into a new object, so the two lists
				' never hold the same range entry.
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return Ret
		End Function

	End Class
End Namespace
