' Copies a V31 IP filtering setting into a V72 one. ConvertItem sets the enable flag of the
' admission and rejection sections and passes each address range through ConvertList. ConvertList
' builds a new V72 range from the range's index, start address and end address.
Namespace V31toV72.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            With dest
                '許可設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order to the list already on dest, and that
                    ' list is not cleared first. A dest that already holds ranges therefore ends
                    ' up with both sets.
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

        Public Shared Function ConvertList(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With {.Index = source.Index, .StartAddress = source.StartAddress, .EndAddress = source.EndAddress}
        End Function
    End Class
End Namespace
