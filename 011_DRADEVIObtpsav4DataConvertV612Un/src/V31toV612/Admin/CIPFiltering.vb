' Converts v3 IP filtering settings to v4. For both the admission and the rejection side,
' ConvertItem copies the enable flag and appends each address range that ConvertList converts.
Namespace V31toV612.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            If dest Is Nothing Then dest = New v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order, so a reused dest keeps any ranges it
                    ' already holds ahead of the converted ones. An empty source list adds
                    ' nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Always returns a new range object holding the same Index, StartAddress and EndAddress as
        ''' the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim dest As New v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return dest

        End Function

    End Class
End Namespace
