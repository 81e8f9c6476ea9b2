' Converts v7.2 network IP filtering settings to their v2.0 form. CIPFiltering passes items and
' address ranges through the V72toV30, V30toV23 and V23toV20 stages in turn. CIPv6Filtering
' instead builds a v2.3 filtering object by hand from the IPv6 admission and rejection lists, then
' runs only the last stage. As a result, the v2.0 output carries the IPv6 ranges in the slots that
' the v2.3 type names Admission and Rejection.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network

Namespace V72toV20.Admin
Public Class CIPFiltering

	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
		' The intermediate v3.0 and v2.3 variables start as Nothing and are handed to the first
		' two stages as their destination arguments; the caller's dest goes only to the last
		' stage.
		Dim source30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
		Dim dest23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DataConvertV72.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DataConvertV72.UnityToUnity.V72toV30.Admin.CIPFiltering.ConvertItem(source, source30), dest23), dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DataConvertV72.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DataConvertV72.UnityToUnity.V72toV30.Admin.CIPFiltering.ConvertList(sourceList)))
    End Function
End Class

Public Class CIPv6Filtering

	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
		Dim i As Integer = 0

		' A fresh v2.3 object is filled here, and the code relies on its Admission and Rejection
		' members and their range lists already existing; source.IPv6Admission and
		' source.IPv6Rejection must also be non-null.
		Dim source23 As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

		With source23
			With .Admission
				.IsEnable = source.IPv6Admission.IsEnable
				' Count - 1 bounds the loop, so an empty list gives 0 To -1 and adds nothing; with
				' two ranges, i runs 0 and 1, and two converted copies are appended in source
				' order.
				For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
					.AddressRangeList.Add(CIPv6Filtering.ConvertList(source.IPv6Admission.AddressRangeList(i)))
				Next i
			End With
			With .Rejection
				.IsEnable = source.IPv6Rejection.IsEnable
				For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
					.AddressRangeList.Add(CIPv6Filtering.ConvertList(source.IPv6Rejection.AddressRangeList(i)))
				Next i
			End With
		End With

		' The v3.0 and v2.3 stages are skipped here; only the final step to v2.0 is applied to the
		' hand-built object.
		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(source23, dest)
	End Function

	Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
		Dim destList As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With { _
				.Index = sourceList.Index, _
				.StartAddress = sourceList.StartAddress, _
				.EndAddress = sourceList.EndAddress _
				}
		Return destList
	End Function
End Class
End Namespace
