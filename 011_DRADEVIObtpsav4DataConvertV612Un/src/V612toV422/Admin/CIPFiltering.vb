' Converts V612 IP-filtering settings to V422. ConvertItem copies the admission and rejection
' enable flags and turns each address range into a new V422 range through ConvertList.
Namespace V612toV422.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV422.Device.AdminSetting.Network.CIPFiltering) As DataObjectV422.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.AdminSetting.Network.CIPFiltering()
        End If
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Converted ranges are appended to whatever dest already holds, so a dest with 2
                ' ranges and a source with 3 ends with 5. An empty source list adds none.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Takes a single range despite its name and returns a new V422 copy of its index, start
    ''' address and end address.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return dest

    End Function

End Class
End Namespace
