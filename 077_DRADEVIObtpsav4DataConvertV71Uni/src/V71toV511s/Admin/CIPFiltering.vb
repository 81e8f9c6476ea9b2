' Copies V71 IP filtering settings into a V511s object. Each of the admission and rejection
' sections gets its enable flag and a converted copy of every address range. ConvertItem fills the
' target it is given, creating one when that is Nothing, and returns it. ConvertList builds one
' new V511s range from one V71 range. Ranges are appended to the target's existing lists, so a
' target that already holds ranges keeps them ahead of the new ones.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter

Namespace V71toV511s.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Copy item.
    ''' </summary>
    ''' <param name="source">Base item.</param>
    ''' <param name="dest">Target item.</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering _
                                       ) As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering

        Dim nIndex As Integer = 0

        ' dest is ByRef, so when it is Nothing the caller's variable also receives the new object.
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest
            ' 1. Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' With a Count of 0 the loop runs from 0 to -1, which means it never executes and
                ' the list is left as it was.
                For nIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(nIndex)))
                Next
            End With

            ' 2. Rejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For nIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(nIndex)))
                Next
            End With

        End With

        Return dest


    End Function

    ''' <summary>
    ''' Copy item.
    ''' </summary>
    ''' <param name="sourceList">Base item.</param>
    ''' <returns>CFilteringAddressRange</returns>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                       As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim destList As New DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            ' Index, start address and end address are copied unchanged, with no range or ordering
            ' check between start and end.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destList

    End Function

End Class
End Namespace
