' Converts IP filtering settings from the V65 model to the V612 model. ConvertItem copies the
' enable flag of the admission and rejection rules and converts each of their address ranges
' through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting

Namespace V65toV612.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' Ranges are appended to the existing AddressRangeList of dest rather than replacing it.
    ''' Ranges already in a passed-in dest stay, calling twice with the same dest repeats them, and
    ''' a source list with Count 0 adds nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering
        Dim intCnt As Integer = 0

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(intCnt)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(intCnt)))
                Next
            End With
        End With

        Return (dest)
    End Function
    ''' <summary>
    ''' Takes a single range, not a list, and returns a new V612 range with Index, StartAddress and
    ''' EndAddress copied from it.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return (destList)
    End Function

End Class
End Namespace
