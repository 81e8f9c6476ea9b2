' Copies V64 IP filtering settings into a V69 CIPFiltering, treating the admission and rejection
' rules the same way: the enable flag is copied, and each address range is converted through
' ConvertList and appended.
Namespace V64toV69.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(source As DataObjectV64.Device.AdminSetting.Network.CIPFiltering, _
                                      ByRef dest As DataObjectV69.Device.AdminSetting.Network.CIPFiltering) _
                                        As DataObjectV69.Device.AdminSetting.Network.CIPFiltering

        Dim index As Integer = 0

        ' When dest is Nothing, a new object is created and handed back through the ByRef
        ' parameter. An existing dest keeps its current ranges, because converted ones are added
        ' to its lists rather than replacing them.
        If dest Is Nothing Then dest = New DataObjectV69.Device.AdminSetting.Network.CIPFiltering
        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                Next
            End With

        End With

        Return dest
    End Function

    Public Shared Function ConvertList(sourceList As DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


        ' Builds a new V69 range from one V64 range, copying Index and both addresses unchanged.
        Dim dest As New DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return dest

    End Function
End Class
End Namespace
