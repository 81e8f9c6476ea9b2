' Copies IP filtering settings from V5211 to V401 data objects. ConvertItem copies the enable
' switch of the admission and rejection rules and passes each of their address ranges to
' ConvertList. ConvertList builds one new V401 range from the index, start address and end
' address.
Namespace v5211toV401.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' When dest is Nothing, a new object is made and returned through the ByRef argument. Ranges
    ''' are appended after any already in dest's lists, in source order.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DataObjectV401.Device.AdminSetting.Network.CIPFiltering
        Dim ct As Integer
        ct = 0
        If dest Is Nothing Then
            dest = New DataObjectV401.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' An empty source list adds nothing, because the loop's upper bound Count - 1 is
                ' then -1.
                For ct = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(ct)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For ct = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(ct)))
                Next
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Takes one address range and returns one new V401 range built from it on each call.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destList As New DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function
End Class
End Namespace
