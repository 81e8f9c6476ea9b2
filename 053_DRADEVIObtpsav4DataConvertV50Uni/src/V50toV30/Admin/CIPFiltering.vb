' Copies V50 IP filtering settings into a V30 object. ConvertItem handles the admission side and
' then the rejection side. For each side it copies the enable flag and passes every address range
' through ConvertList, which builds one new V30 range from the index, start address and end
' address.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace V50toV30.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Fills dest in place and creates it when it is Nothing. The ByRef argument and the return
    ''' value are then the same object, so a caller can use either one.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As  _
                                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network. _
                                        CIPFiltering) As  _
                                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network. _
                                        CIPFiltering
        Dim i As Int32 = 0
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network. _
                        CIPFiltering
        End If
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended in source order, so a source with 3 ranges adds 3 entries.
                ' If dest arrives with ranges already present, it keeps them ahead of the new
                ' ones.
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
    ''' Takes a single V50 range and returns a new V30 range with the same index, start address and
    ''' end address.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As  _
                                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network. _
                                        Parameter.CFilteringAddressRange
        Dim item As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network. _
                        Parameter.CFilteringAddressRange
        With item

            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return item
    End Function

End Class
End Namespace
