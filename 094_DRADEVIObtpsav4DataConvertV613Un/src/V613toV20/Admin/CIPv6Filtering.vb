' Builds a V20 IP filtering object from the IPv6 admission and rejection lists of a V613 filtering
' source. It does not use the three-stage chain: it fills a V23 filtering object directly and
' hands only that to the V23-to-V20 converter, so no V30 object is involved.
Namespace V613toV20.Admin
    Public Class CIPv6Filtering

        Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0
            ' Only IsEnable and the address ranges are set on this object, and anything else it
            ' holds keeps what its constructor gave it.
            Dim ipFilterv6 As New v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            With ipFilterv6
                With .Admission
                    .IsEnable = source.IPv6Admission.IsEnable
                    ' An empty range list gives 0 To -1, so the loop body does not run and the V23
                    ' list stays as constructed.
                    For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(i)))
                    Next i
                End With
                With .Rejection
                    .IsEnable = source.IPv6Rejection.IsEnable
                    For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(i)))
                    Next i
                End With
            End With

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(ipFilterv6, dest)
        End Function
        ''' <summary>
        ''' Copies Index, StartAddress and EndAddress one to one into a new V23 range. A Nothing
        ''' sourceList raises NullReferenceException.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return New v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}
        End Function

    End Class
End Namespace
