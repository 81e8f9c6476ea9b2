' Copies IP filtering settings from V4.21 to V5.3. ConvertItem copies the enable flag of the
' admission and rejection sections. It then adds each address range, converted one by one by
' ConvertList, to the matching destination list. Ranges keep their index, start address and end
' address in source order.
Imports SrcNetwork = DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network
Imports DestNetwork = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network

Namespace V421toV53.Admin


Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As SrcNetwork.CIPFiltering, ByRef dest As DestNetwork.CIPFiltering) As DestNetwork.CIPFiltering
        Dim i As Integer = 0
        ' An existing dest is reused, so its current admission and rejection ranges stay and the
        ' source ranges are added after them.
        If dest Is Nothing Then
            dest = New DestNetwork.CIPFiltering
        End If

        With dest

            '遮断解除
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' An empty source range list runs the loop zero times and leaves the destination
                ' list unchanged.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            '遮断
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                ' Rejection ranges are handled the same way as admission ranges, through a
                ' separate loop and list.
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Returns a new V5.3 range holding copies of the index and both end addresses, with no check
    ''' that start comes before end.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As SrcNetwork.Parameter.CFilteringAddressRange) As DestNetwork.Parameter.CFilteringAddressRange
        Dim destList As New DestNetwork.Parameter.CFilteringAddressRange
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function
End Class
End Namespace
