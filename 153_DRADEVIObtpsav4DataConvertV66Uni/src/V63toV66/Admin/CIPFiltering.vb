' Copies V63 IP filtering settings into the V66 type. ConvertItem copies the enable flag of the
' admission and rejection sides and converts each address range through ConvertList, which copies
' the index and the start and end addresses into a new V66 range.
Namespace V63toV66.Admin
    Public Class CIPFiltering
#Region "Convert(...)"
        Public Shared Function _
         ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Network.CIPFiltering, _
                     ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) _
                     As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' A caller may pass an existing object; the ranges are then added after whatever
            ' entries its lists already hold, since nothing is cleared first.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Source order is kept, and an empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With 'Admission

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With 'Rejection
            End With 'dest
            Return dest
        End Function 'ConvertItem

        Public Shared Function _
         ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                   As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim filtering As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With filtering
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return filtering
        End Function 'ConvertList
#End Region 'Convert(...)

    End Class
End Namespace
