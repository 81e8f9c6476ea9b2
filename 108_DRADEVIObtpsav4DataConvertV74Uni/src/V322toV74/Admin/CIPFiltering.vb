' Converts V322 IP filtering settings to V74. The admission and rejection lists each keep their
' enable flag, and every address range is rebuilt by ConvertList as a new V74 range object.
Namespace V322toV74.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV74.Device.AdminSetting.Network.CIPFiltering) As DataObjectV74.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Network.CIPFiltering
            With dest
                ' Ranges are appended to dest's existing list, not swapped in. A reused dest
                ' therefore keeps any ranges it already had, and the source ranges follow them in
                ' their original order.
                With .Admission
                    .IsEnable = source.Admission.IsEnable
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
        ''' Copies Index, StartAddress and EndAddress unchanged into a new object, so the V74 range
        ''' never shares an instance with the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                As DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim RetList As New DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With RetList
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return RetList

        End Function


    End Class
End Namespace
