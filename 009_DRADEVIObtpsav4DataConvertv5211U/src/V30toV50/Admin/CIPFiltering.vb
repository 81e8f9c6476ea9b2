' Copies IP filtering settings from a V30 object into a V50 object. For both the admission list
' and the rejection list it copies the enable flag and appends a converted copy of every address
' range. ConvertItem builds or reuses the outer object and calls ConvertList once per range.
' ConvertList copies the index, start address and end address into a new V50 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV50.Admin
    Public Class CIPFiltering

		Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DataObjectV50.Device.AdminSetting.Network.CIPFiltering
			Dim intCounter As Integer = 0

			' A Nothing dest is replaced with a new V50 object, and since dest is ByRef the
			' caller's variable is updated as well.
			If (dest Is Nothing) Then
				dest = New DataObjectV50.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest
				'Permit Setting
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are appended, not replaced, so a reused dest keeps what it held: for
					' example, 2 existing ranges plus 3 source ranges gives 5. A source Count of 0
					' skips the loop.
					For intCounter = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCounter)))
					Next intCounter
				End With

				'Reject Setting
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For intCounter = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCounter)))
					Next intCounter
				End With
			End With

			Return dest
		End Function

        ''' <summary>
        ''' Each call returns a new object, so no two V50 ranges share an instance; source must not
        ''' be Nothing, since its fields are read directly.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim dest As New DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			With dest
				.Index = source.Index
				.StartAddress = source.StartAddress
				.EndAddress = source.EndAddress
			End With

			Return dest
		End Function
    End Class
End Namespace
