Imports SrcNetwork = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DstNetwork = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network

Namespace V322toV40.Admin

    ''' <summary>
    ''' Converts the IP filter from V322 to V40: both enable flags and every address range.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As SrcNetwork.CIPFiltering, ByRef dest As DstNetwork.CIPFiltering) As DstNetwork.CIPFiltering
            ' Ranges are appended to dest's lists, so ranges already in a passed dest stay in
            ' front of the converted ones.
            If dest Is Nothing Then dest = New DstNetwork.CIPFiltering
            With dest
                .Admission.IsEnable = source.Admission.IsEnable
                For Each range As SrcNetwork.Parameter.CFilteringAddressRange In source.Admission.AddressRangeList
                    .Admission.AddressRangeList.Add(ConvertList(range))
                Next
                .Rejection.IsEnable = source.Rejection.IsEnable
                For Each range As SrcNetwork.Parameter.CFilteringAddressRange In source.Rejection.AddressRangeList
                    .Rejection.AddressRangeList.Add(ConvertList(range))
                Next
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As SrcNetwork.Parameter.CFilteringAddressRange) As DstNetwork.Parameter.CFilteringAddressRange
            Dim result As New DstNetwork.Parameter.CFilteringAddressRange
            With result
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return result
        End Function
    End Class

End Namespace
