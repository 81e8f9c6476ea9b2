' Converts IP filtering settings from the V40 network admin object to the V55 one. ConvertItem
' copies the enable flag of the admission and rejection groups and passes each address range
' through ConvertList. ConvertList builds a new V55 range from the range's index and its start and
' end addresses.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Namespace V40toV55.Admin
Public Class CIPFiltering

    '  CIPFiltering.Admission
    '  CIPFiltering.Admission.AddressRangeList
    '  CIPFiltering.Admission.IsEnable
    '  CIPFiltering.Rejection
    '  CIPFiltering.Rejection.AddressRangeList
    '  CIPFiltering.Rejection.IsEnable

    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering) _
    As DataObjectV55.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        ' A new V55 object is created when dest is Nothing. Otherwise the existing object is
        ' filled in place and returned.
        If (dest Is Nothing) Then
            dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest
            'CIPFiltering.Admission
            With .Admission
                'CIPFiltering.Admission.IsEnable
                .IsEnable = source.Admission.IsEnable
                'CIPFiltering.Admission.AddressRangeList
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended without clearing the list first, so a reused dest keeps
                    ' any ranges it already held and gains the source ones after them. An empty
                    ' source list adds nothing.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next i
            End With
            'CIPFiltering.Rejection
            With .Rejection
                'CIPFiltering.Rejection.IsEnable
                .IsEnable = source.Rejection.IsEnable
                'CIPFiltering.Rejection.AddressRangeList
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' Rejection ranges follow the same append rule as admission ranges.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next i
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Returns a new range object on each call. Index is copied rather than renumbered, so the V55
    ''' list keeps the V40 indices even where they have gaps.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim ret As New DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With ret
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress

        End With
        Return ret
    End Function
End Class
End Namespace
