' Converts V41 IP filtering settings to V611 by copying the enable flag and the address ranges of
' both the admission and rejection lists, passing each range through ConvertList.
Namespace V41toV611.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
        Dim index As Integer = 0

        ' A Nothing dest is replaced by a new object, which reaches the caller through ByRef. A
        ' supplied dest keeps its existing ranges, because the loops below only append.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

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

    ''' <summary>
    ''' Builds one new V611 range from a single V41 range, copying Index, StartAddress and
    ''' EndAddress unchanged.
    ''' </summary>
    Public Shared Function ConvertList(sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return dest
    End Function

End Class
End Namespace
