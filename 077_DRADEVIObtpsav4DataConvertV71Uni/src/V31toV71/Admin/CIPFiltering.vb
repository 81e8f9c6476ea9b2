' Converts V31 IP address filtering settings to V71 for both the admission and the rejection
' lists, copying each list's enable switch and all of its address ranges. ConvertItem drives the
' copy, and ConvertList maps a single range.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter

Namespace V31toV71.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, _
                   Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering = Nothing) As _
                   DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0

        ' A supplied destination is filled in place and returned; otherwise a new one is made.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            ' IP address filtering (Admission)
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended in source order to the destination's existing list, so any
                ' entries already in a reused destination stay ahead of them.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next

            End With
            ' IP address filtering (Rejection)
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                          As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Builds a new V71 range from Index, StartAddress and EndAddress only.
        Return New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = source.Index, .StartAddress = source.StartAddress, .EndAddress = source.EndAddress}

    End Function
End Class
End Namespace
