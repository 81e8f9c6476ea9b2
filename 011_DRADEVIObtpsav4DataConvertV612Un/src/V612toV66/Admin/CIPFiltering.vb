' Converts V612 IP filtering settings into V66 ones. ConvertItem copies the enable flags of the
' admission and rejection rules and turns each of their address ranges into a new V66 range
' through ConvertList.
Namespace V612toV66.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
        Dim intCount As Integer = 0
        ' When dest is Nothing a new object is made and, because dest is ByRef, it is also handed
        ' back through the caller's variable.
        If dest Is Nothing Then dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering

        With dest
            'Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended to the list dest already holds, so ranges in a supplied dest
                ' stay in front and a second call on the same dest adds the ranges again; an empty
                ' source list adds none.
                For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                Next
            End With
            'Rejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                Next
            End With
        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destOne As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destOne
            ' Index is copied from the source rather than renumbered, so the index values match
            ' the V612 data.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destOne
    End Function


End Class
End Namespace
