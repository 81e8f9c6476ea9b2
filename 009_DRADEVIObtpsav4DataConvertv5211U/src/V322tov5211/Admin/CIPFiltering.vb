' Converts IP filtering settings from V322 to V5211. ConvertItem copies the enable flags of the
' admission and rejection lists and converts each address range through ConvertList.
Namespace V322tov5211.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' Creates dest when it is Nothing. Ranges are appended with Add and the list is never
        ''' cleared, so a reused dest keeps any ranges it already held ahead of the converted ones.
        ''' An empty source list adds nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    'Convert the IP Filtering Addres Admission
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    'Convert the IP Filtering Addres Rejection
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Returns a new V5211 range with the same Index, start address and end address; the values
        ''' are not validated.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destlist As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destlist
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return destlist
        End Function

    End Class
End Namespace
