' Converts V63 IP filtering settings into V611 form. ConvertItem copies the enable flag of the
' admission and rejection sections, and turns each of their address ranges into a new V611 range
' through ConvertList.
Namespace V63toV611.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' A Nothing dest is replaced by a new object. Ranges are appended, not substituted, so a
        ''' dest that already holds ranges ends up with the old ones followed by the converted ones.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering

            With dest
                ' 選択項目

                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' With an empty source list, Count - 1 is -1, so the loop body never runs.
                    ' Converted ranges keep their source order.
                    For i = 0 To CInt(source.Admission.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(Admin.CIPFiltering.ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To CInt(source.Rejection.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(Admin.CIPFiltering.ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            ConvertItem = dest
        End Function

        ''' <summary>
        ''' Creates a new V611 range on each call and copies the index, start address and end
        ''' address unchanged, without checking them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ConvertList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With ConvertList
                ' 選択項目
                ' 値域
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
        End Function
    End Class
End Namespace
