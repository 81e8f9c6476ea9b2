' Converts the V30 IP-filtering admin setting into its V50 form. ConvertItem copies the enable
' flag of the admission and rejection blocks and appends one range per source address range, built
' by ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V30toV50.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' Ranges are appended to dest's existing AddressRangeList rather than replacing it, so a
    ''' reused dest keeps its old ranges ahead of the new ones, and an empty source list adds
    ''' nothing. A Nothing dest is replaced by a new object and handed back through the ByRef
    ''' parameter.
    ''' </summary>
    Public Shared Function ConvertItem( _
                                       ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As Device.AdminSetting.Network.CIPFiltering _
                                      ) As Device.AdminSetting.Network.CIPFiltering

        Dim idx As Integer = 0

        If dest Is Nothing Then dest = New Device.AdminSetting.Network.CIPFiltering

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                For idx = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(idx)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For idx = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(idx)))
                Next
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                       As Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Builds a new range on each call and copies Index from the source, so the index is not
        ' recomputed from the range's position in the list.
        Dim dest As New Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With
        Return dest
    End Function

End Class
End Namespace
