' Converts V32 IP filtering settings to V74 by copying the enable flag of the admission and
' rejection rules and converting each of their address ranges through ConvertList.
Option Strict On
Option Explicit On
Option Infer On

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V32toV74.Common.CCommon

Namespace V32toV74.Admin
Public Class CIPFiltering
	Public Shared Function ConvertItem(ByVal source As V3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V4.DataObjectV74.Device.AdminSetting.Network.CIPFiltering) As V4.DataObjectV74.Device.AdminSetting.Network.CIPFiltering
		Dim i As Integer = 0
		If dest Is Nothing Then
			dest = New V4.DataObjectV74.Device.AdminSetting.Network.CIPFiltering
		End If
		With dest
			'Admission
			With .Admission
				.IsEnable = source.Admission.IsEnable
				' Converted ranges are appended to dest's existing lists in source order, so a
				' dest passed in with ranges keeps them ahead of the new ones.
				For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(i)))
				Next
			End With

			'Rejection
			With .Rejection
				.IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
			End With
		End With
        Return dest
	End Function

    Public Shared Function ConvertList(ByVal source As V3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V4.DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Each call returns a new range object, with Index and the start and end addresses copied
        ' unchanged.
        Dim dest As New V4.DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        dest.Index = source.Index
        dest.StartAddress = source.StartAddress
        dest.EndAddress = source.EndAddress

        Return dest
    End Function


End Class
End Namespace
