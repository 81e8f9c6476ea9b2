' Converts V421 IP filtering settings to V72 ones. The admission and rejection lists each get
' their enable flag copied, and each address range is rebuilt through ConvertList, keeping the
' source order.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Namespace V421toV72.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V421.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V72.Device.AdminSetting.Network.CIPFiltering) As V72.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' A non-null dest is updated in place rather than replaced.
            If dest Is Nothing Then dest = New V72.Device.AdminSetting.Network.CIPFiltering()

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended and the destination list is never cleared. Passing a
                    ' dest that already holds ranges therefore keeps them and adds the converted
                    ' ones after them.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With

            End With

            Return dest
        End Function


        Public Shared Function ConvertList(ByVal sourceList As V421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
          As V72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Only the index, start address and end address are carried into the new V72 range.
            Return New V72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With {
                .Index = sourceList.Index,
                .StartAddress = sourceList.StartAddress,
                .EndAddress = sourceList.EndAddress
            }
        End Function

    End Class

End Namespace
