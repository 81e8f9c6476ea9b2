' Converts V50 IP filtering settings to V611, creating the destination when none is supplied.
' ConvertItem copies the enable flags of the admission and rejection filters and converts each of
' their address ranges through ConvertList, which copies one range's index, start address and end
' address.
Namespace V50toV611.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                   ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
        Dim intIndex As Integer = 0

        If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering()
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended in source order to the list dest already has, which is not
                ' cleared. A supplied dest that already holds ranges therefore ends up with its
                ' old ones followed by the converted ones, and an empty source list adds nothing.
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                Next intIndex
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                Next intIndex
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destList As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destList
    End Function


End Class
End Namespace
