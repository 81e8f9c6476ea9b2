' Maps the admission and rejection parts of a V20 IP filtering setting straight onto the IPv6
' admission and rejection sections of a V64 object, with no intermediate stages. ConvertItem
' copies the two enable flags and calls ConvertList once per address range.
Namespace V20toV64.Admin
Public Class CIPv6Filtering

    '2012/02/03/
    Public Shared Function ConvertItem( _
             ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering

        Dim index As Integer = 0

        ' dest is ByRef, so an object created here replaces the caller's Nothing. Only the IPv6
        ' sections are written; all other members of dest stay as they were.
        If dest Is Nothing Then
            dest = New v4.DataObjectV64.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            '-------------------------------------------------------
            ' IPv6 Admission
            '-------------------------------------------------------
            With .IPv6Admission
                .IsEnable = source.Admission.IsEnable

                ' address range list(Admission)
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                Next
            End With

            '-------------------------------------------------------
            ' IPv6 Rejection
            '-------------------------------------------------------
            With .IPv6Rejection
                .IsEnable = source.Rejection.IsEnable

                ' address range list(Rejection)
                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                Next

            End With
        End With


        Return dest

    End Function

    '2012/02/03/
    Public Shared Function ConvertList( _
        ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As v4.DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call builds a new object, so no two ranges added to dest share an instance.
        Dim dest As New v4.DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest

            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress

        End With

        Return dest

    End Function
End Class
End Namespace
