' Converts V42 IP filtering settings into V55 ones. ConvertItem copies the enable flag of both the
' admission and the rejection section, and converts each of their address ranges through
' ConvertList, which builds one new V55 range from one V42 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV4

Namespace V42toV55.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering, _
                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering

        Dim cnt As Integer = 0

        ' Passing Nothing creates a new settings object, which is also returned through the ByRef
        ' argument; a supplied dest is filled in place.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended, not replaced, so a dest that already holds ranges ends up
                ' with its old ones followed by the converted ones. An empty source list adds
                ' nothing.
                For cnt = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(cnt)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For cnt = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(cnt)))
                Next
            End With
        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call returns a new range object, so the source and the result share no range
        ' instance.
        Dim work As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With work
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return work

    End Function

End Class
End Namespace
