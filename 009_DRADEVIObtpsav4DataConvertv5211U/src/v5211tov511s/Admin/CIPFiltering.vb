' Converts IP filtering settings from DataObjectV5211 objects to DataObjectV511s objects.
' ConvertItem copies the admission and rejection enable flags and turns every address range in
' each list into a new destination range through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter
Namespace v5211tov511s.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' dest is ByRef, so a Nothing argument is replaced by a new object that the caller also sees;
    ''' that same object is returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended to whatever AddressRangeList already holds on dest, since
                ' nothing is cleared first; an empty source list adds nothing.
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
    ''' Takes one range and returns a new destination range with Index, StartAddress and EndAddress
    ''' copied unchanged, so source and destination never share a range object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With ret
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return ret

    End Function


End Class
End Namespace
