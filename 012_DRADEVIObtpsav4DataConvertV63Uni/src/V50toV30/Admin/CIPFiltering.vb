' Converts an IP filtering setting from the V50 data object to the V30 one, and creates the
' destination when the caller passes Nothing. ConvertItem copies the enable flag of the admission
' section and of the rejection section. It then appends one converted range per source range
' through ConvertList, so ranges already in a supplied destination stay ahead of the new ones.
Namespace V50toV30.Admin
Public Class CIPFiltering

	Public Shared Function ConvertItem(ByVal source as bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest as bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim tmpInteger As Integer = 0
         If DirectCast(dest, Object) Is Nothing Then
             dest = New bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
         End If
         With dest

	'Admission
	With .Admission
	.IsEnable = source.Admission.IsEnable
    ' The loop runs Count times, from 0 to Count-1. An empty list gives 0 To -1 and adds nothing;
    ' three ranges add indices 0, 1 and 2 in that order.
    For tmpInteger = 0 To CInt(source.Admission.AddressRangeList.Count - 1)
    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(tmpInteger)))
Next
	End With

	'Rejection
	With .Rejection
	.IsEnable = source.Rejection.IsEnable
    For tmpInteger = 0 To CInt(source.Rejection.AddressRangeList.Count - 1)
    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(tmpInteger)))
Next
	End With

	End With
	
	Return dest
    End Function

	
	''' <summary>
	''' Each call builds a new V30 range object and copies the index and both addresses into it.
	''' </summary>
	Public Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim tmpCFilteringAddressRange As New bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

	    With tmpCFilteringAddressRange
		.Index = sourceList.Index

		.StartAddress = sourceList.StartAddress

		.EndAddress = sourceList.EndAddress

	End With

        Return tmpCFilteringAddressRange
    End Function

End Class
End Namespace
