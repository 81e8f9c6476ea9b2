' Converts the version 3.1 IP filtering settings into the version 5.5 object. It has separate
' admission and rejection rule sets, each with an enable flag and a list of address ranges.
' ConvertItem copies the flags and passes each range through ConvertList.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network

Namespace V31toV55.Admin
Public Class CIPFiltering
#Region "ConvertItem"
    Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering _
                                       ) As DataObjectV55.Device.AdminSetting.Network.CIPFiltering
        Dim index As Integer = 0
        If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended with Add, so a reused destination keeps any ranges it
                ' already held ahead of the converted ones. An empty source list adds nothing.
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                Next

            End With
        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Each call creates a new range object, and the index and both addresses are copied
        ' unchanged.
        Dim dest As New DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With

        Return dest
    End Function
#End Region
End Class
End Namespace
