' Converts V54 IP filtering settings into V612 form. ConvertItem copies the enable switch of the
' admission and rejection sides and passes each of their address ranges through ConvertList.
' ConvertList copies a range's index and start and end addresses into a new V612 range.
Namespace V54toV612.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' When dest is Nothing, a new object is created and handed back to the caller through ByRef.
    ''' Ranges are appended and the lists are never cleared: a dest already holding two admission
    ''' ranges ends with five after a source with three. An empty source list adds nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
        Dim iIndex As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For iIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iIndex)))
                Next ' for Index
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For iIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iIndex)))
                Next
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Converts a single range into a new V612 object, copying Index, StartAddress and EndAddress.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim retValue As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With retValue
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return retValue
    End Function


End Class
End Namespace
