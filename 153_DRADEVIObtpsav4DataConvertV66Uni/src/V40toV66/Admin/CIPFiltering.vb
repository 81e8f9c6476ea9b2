' Converts V40 IP filtering settings to V66, copying the admission and rejection rules and each
' address range they hold.
Namespace V40toV66.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Appends converted ranges to dest's existing Admission and Rejection lists rather than
    ''' replacing them, so a dest that already holds ranges keeps them ahead of the new ones; empty
    ''' source lists add nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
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
    ''' Returns a new V66 range on every call; Index, StartAddress and EndAddress are copied
    ''' unchanged, without checking their order or format.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim pData As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With pData
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With
        Return pData
    End Function

End Class
End Namespace
