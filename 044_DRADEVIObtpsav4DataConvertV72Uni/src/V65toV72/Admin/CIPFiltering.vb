' Converts V65 IP filtering settings into V72 ones. It copies the enable switch and address ranges
' of both the admission and rejection lists, with each range rebuilt by ConvertList.
Namespace V65toV72.Admin
	''' <summary>
	''' IPFiltering Parameter
	''' </summary>
	''' <remarks></remarks>
Public Class CIPFiltering


#Region "Conver Conditions"
	'' Add AdmissionAddressRangeList
	'' Add RejectionAddressRangeList
#End Region


#Region "ConvertItem"

	Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering

		Dim intIndex As Integer = 0

		If (dest Is Nothing) Then
			dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
		End If

		With dest
			'--- Admission ---
			With .Admission
				.IsEnable = source.Admission.IsEnable
				' Ranges are appended to the existing V72 list without clearing it, so a dest that
				' already holds ranges keeps them ahead of the new ones. An empty source list adds
				' nothing, since the loop then runs from 0 to -1.
				For intIndex = 0 To (source.Admission.AddressRangeList.Count - 1)
					.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
				Next
			End With

			'--- Rejiction ---
			With .Rejection
				.IsEnable = source.Rejection.IsEnable
				For intIndex = 0 To (source.Rejection.AddressRangeList.Count - 1)
					.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
				Next
			End With
		End With

		Return dest

	End Function


	''' <summary>
	''' Builds a fresh V72 range with the same index, start address and end address, so the result
	''' never shares an object with the source range.
	''' </summary>
	Public Shared Function ConvertList(ByVal sourceList As DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
		Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}

	End Function

#End Region
End Class
End Namespace
