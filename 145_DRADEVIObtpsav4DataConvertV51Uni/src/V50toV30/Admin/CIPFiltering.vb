' Converts V5.0 IP filtering settings to V3.0 directly, with no intermediate version. ConvertItem
' copies the enable flag of both the admission rule and the rejection rule. It then passes every
' address range through ConvertList and appends the result to the matching destination list.
Imports NetworkParam50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Imports NetworkParam30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Namespace V50toV30.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' Because dest is ByRef, a Nothing argument leaves the caller holding the newly
            ' created object.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended and the existing list is not cleared first. A dest that
                    ' already has 2 admission ranges ends with 5 after a source with 3. An empty
                    ' source list gives 0 To -1, so the loop does not run.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Rejection ranges follow the same append rule, independently of the admission
                    ' list.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As NetworkParam50.CFilteringAddressRange) As NetworkParam30.CFilteringAddressRange
            ' A new V3.0 range is made for each call. Index is copied as is, not renumbered, so
            ' gaps or duplicates in the source carry over.
            Dim dest As New NetworkParam30.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
