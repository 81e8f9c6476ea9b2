' Converts the V61 IP filtering settings into the V72 form. The settings are an admission block
' and a rejection block, each with an enable switch and a list of address ranges. ConvertItem
' copies each switch and hands every range to ConvertList, which builds a new V72 range from its
' index, start address and end address.
Namespace V61toV72.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Creates dest when it is Nothing. Converted ranges are appended after whatever dest's
        ''' lists already hold, in source order, and an empty source list adds nothing.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV61.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim intCnt As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCnt)))
                    Next
                End With

                ' Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCnt)))
                    Next
                End With

            End With
            Return dest

        End Function

        ''' <summary>
        ''' Returns a new object on every call, so the V72 range does not share the V61 range
        ''' object.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {
                 .Index = sourceList.Index,
                 .StartAddress = sourceList.StartAddress,
                 .EndAddress = sourceList.EndAddress
            }
        End Function

    End Class

End Namespace
