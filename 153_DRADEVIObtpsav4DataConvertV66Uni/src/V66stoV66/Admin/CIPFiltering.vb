' Converts IP filtering settings from the DataObjectV66s model to the DataObjectV66 model, copying
' the admission and rejection rules along with their address ranges. ConvertItem drives the copy
' and calls ConvertList once for each range.
Namespace V66stoV66.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Ranges are appended to dest's existing lists without clearing them, so a dest that already
    ''' holds ranges keeps them and gets the source's ranges after them. With a fresh dest and two
    ''' admission ranges in the source, dest ends up with exactly two.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
        Dim iLoop As Integer = 0
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering()
        End If
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For iLoop = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iLoop)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For iLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iLoop)))
                Next
            End With
        End With



        Return dest
    End Function


    ''' <summary>
    ''' Converts one range into a new object, copying its index and both end addresses.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()


        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With


        Return destList
    End Function



End Class
End Namespace
