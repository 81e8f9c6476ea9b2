' Converts the V34 IP filtering setting to V71 form. ConvertItem copies the enable switches of the
' admission and rejection parts and converts each of their address ranges through ConvertList,
' which builds one V71 range from one V34 range.
Namespace V34toV71.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV71.Device.AdminSetting.Network.CIPFiltering) _
                                           As DataObjectV71.Device.AdminSetting.Network.CIPFiltering

            Dim intIndex As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Network.CIPFiltering

            With dest
                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order to the destination lists, and those
                    ' lists are not cleared first. If dest already holds ranges, they stay ahead
                    ' of the new ones. An empty source list adds nothing.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
                ' Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With
            Return (dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Index, StartAddress and EndAddress are copied unchanged into a new object, with no
            ' check or reformatting of the values.
            Return (New DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = source.Index _
                                                                                                        , .StartAddress = source.StartAddress _
                                                                                                        , .EndAddress = source.EndAddress})
        End Function

    End Class

End Namespace
