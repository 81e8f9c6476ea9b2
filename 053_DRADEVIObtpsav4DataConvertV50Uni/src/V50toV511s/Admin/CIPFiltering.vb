' Converts the V50 IP filtering settings into the V511s object: an admission section and a
' rejection section, each with an enable flag and a list of address ranges. ConvertItem copies
' each section's flag and hands every range to ConvertList. ConvertList builds one new range
' object from the range's index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace V50toV511s.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
            Dim intLoop As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering()
            End If

            ' Ranges are appended to dest's lists, not written over them, so a reused dest that
            ' already holds 2 admission ranges ends with 5 after converting 3. An empty source
            ' list gives a loop from 0 to -1, so nothing is added.
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intLoop)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intLoop)))
                    Next
                End With
            End With

            Return dest

        End Function
        '----------------------------------------------------------------------
        ' conversion of CFilteringAddressRange
        '                                                       20080818 add
        '----------------------------------------------------------------------

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Despite its name, this converts a single range and returns a new object on each
            ' call.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function


    End Class

End Namespace
