' Builds a V20 IP filtering object from the IPv6 part of a V71 filtering setting without going
' through the V30 stage. It maps IPv6Admission and IPv6Rejection by hand into a new V23 object,
' then calls the shared V23→V20 converter.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network

Imports Conv23to20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V71toV20.Admin
Public Class CIPv6Filtering

    Public Shared Function ConvertItem(ByVal source As V71.CIPFiltering, ByRef dest As V20.CIPFiltering) As V20.CIPFiltering
        Dim i As Integer = 0
        Dim oFiltering As New V23.CIPFiltering()
        With oFiltering
            With .Admission
                .IsEnable = source.IPv6Admission.IsEnable
                ' Ranges are appended in source order. An empty list gives Count - 1 = -1, so the
                ' loop body never runs and only IsEnable is carried over.
                For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(i)))
                Next
            End With
            With .Rejection
                .IsEnable = source.IPv6Rejection.IsEnable
                For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(i)))
                Next
            End With
        End With
        Return Conv23to20.Admin.CIPFiltering.ConvertItem(oFiltering, dest)

    End Function


    Public Shared Function ConvertList(ByVal sourceList As V71.Parameter.CFilteringAddressRange) As V23.Parameter.CFilteringAddressRange
        ' Copies only Index, StartAddress and EndAddress into a new V23 range. For example, a V71
        ' range with Index 2 yields a V23 range with Index 2 and the same two addresses.
        Return New V23.Parameter.CFilteringAddressRange() With {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}

    End Function


End Class
End Namespace
