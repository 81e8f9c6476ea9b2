' Converts the network IP filtering settings from V5211 to V51. ConvertItem copies the admission
' and rejection switches and appends each address range, converted one at a time by ConvertList,
' to the matching V51 list.
Namespace v5211toV51.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV51.Device.AdminSetting.Network.CIPFiltering) As DataObjectV51.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' Ranges are appended to dest's existing lists, which are never cleared, so a reused
            ' dest keeps its earlier ranges. A Nothing dest gets a new object, which the caller
            ' also sees because the parameter is ByRef.
            If dest Is Nothing Then dest = New DataObjectV51.Device.AdminSetting.Network.CIPFiltering

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' With an empty source list the loop runs 0 To -1, so no iterations happen and
                    ' only IsEnable is copied.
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
        ''' Creates a new V51 range carrying the source's Index, StartAddress and EndAddress
        ''' unchanged. The start and end order is not checked.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function

    End Class
End Namespace
