' Converts v3.2 IP filtering settings, made of an admission list and a rejection list of address
' ranges, into the v5.5 form. Each range is copied one at a time through ConvertList.
Imports System.Linq

Namespace V32toV55.Admin
	Public Class CIPFiltering

		''' <summary>
		''' Ranges are appended to the lists dest already holds, so calling this twice on the same
		''' dest lists every range twice. An empty source list leaves that side's list unchanged.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As  _
		DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network. _
		CIPFiltering, ByRef dest As  _
		DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network. _
		CIPFiltering) As  _
		DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network. _
		CIPFiltering
			Dim i As Integer = 0
			If dest Is Nothing Then
				dest = New  _
				DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting. _
				Network.CIPFiltering
			End If
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					For i = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission. _
						AddressRangeList(i)))
					Next
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For i = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection. _
						AddressRangeList(i)))
					Next
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' Returns a new range object with the same Index, start and end address; the values are
		''' copied as they are, without validation.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As  _
		DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network. _
		Parameter.CFilteringAddressRange) As  _
		DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network. _
		Parameter.CFilteringAddressRange
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device. _
			AdminSetting.Network.Parameter.CFilteringAddressRange
			With dest
				.Index = source.Index
				.StartAddress = source.StartAddress
				.EndAddress = source.EndAddress
			End With
			Return dest
		End Function

	End Class
End Namespace
