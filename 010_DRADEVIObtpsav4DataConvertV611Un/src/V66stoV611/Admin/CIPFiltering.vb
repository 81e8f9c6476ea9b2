' Copies IP filtering settings from V66s to V611. ConvertItem copies the enable flag of the
' admission and rejection sides. It then appends each address range, converted by ConvertList, to
' the matching destination list.
Namespace V66stoV611.Admin
	Public Class CIPFiltering

        ''' <summary>
        ''' When dest is supplied, the converted ranges are added after any ranges it already holds
        ''' rather than replacing them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Dim intBefIdx As Integer = 0

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source list makes this loop run from 0 to -1, so nothing is added.
                    For intBefIdx = 0 To (source.Admission.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intBefIdx)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intBefIdx = 0 To (source.Rejection.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intBefIdx)))
                    Next
                End With
            End With

            Return dest
        End Function


		''' <summary>
		''' Converts a single range despite its name. Index is copied unchanged, so ranges are not
		''' renumbered when they are appended to a list that already has entries.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class
End Namespace
