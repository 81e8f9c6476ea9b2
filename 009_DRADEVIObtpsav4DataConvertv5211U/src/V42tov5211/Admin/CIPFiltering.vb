' Copies IP filtering settings from V42 to V5211. The admission and rejection sections each
' receive their enabled flag and a converted copy of every address range, with the ranges kept in
' source order.
Namespace V42tov5211.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Creates dest when it is Nothing and returns it. Ranges are appended with Add, so any ranges
    ''' already in a passed-in dest stay in place and the source ranges follow them.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next

            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds one V5211 range object that carries the source's Index, start address and end address
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function

End Class
End Namespace
