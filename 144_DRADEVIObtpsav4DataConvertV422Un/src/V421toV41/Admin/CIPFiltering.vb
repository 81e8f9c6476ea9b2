' Converts IP filtering settings from V421 to V41. ConvertItem copies the enable flag of both the
' admission and rejection rules and passes each of their address ranges through ConvertList, which
' copies a single range into a new V41 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace V421toV41.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Allocates dest when it is Nothing and returns the object dest then refers to. Ranges are
    ''' appended to dest's existing AddressRangeList without clearing it first, so a dest passed in
    ''' with ranges keeps them ahead of the converted ones.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering _
                   , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering _
                                                   ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer
        i = 0

        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' For an empty source list the loop runs from 0 to -1, which performs no
                ' iterations.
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
    ''' Converts one address range, not a list, copying its Index, StartAddress and EndAddress into
    ''' a newly created V41 range.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim list As New DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With list
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return list

    End Function

End Class
End Namespace
