' Copies V55 IP filtering settings into a V54 object. The admission and rejection blocks each take
' their enable flag and a converted copy of every address range, in index order.
Namespace V55toV54.Admin

    Public Class CIPFiltering
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV54.Device.AdminSetting.Network.CIPFiltering) As DataObjectV54.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' When dest is supplied it is reused, and ranges are appended with Add, so any ranges
            ' it already holds stay ahead of the copied ones.
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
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
        ''' Converts a single range, returning a new V54 object with Index, StartAddress and
        ''' EndAddress copied from the source.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function

    End Class

End Namespace
