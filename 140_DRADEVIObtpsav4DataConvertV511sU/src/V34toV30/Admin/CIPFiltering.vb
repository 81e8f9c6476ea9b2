' Converts IP filtering settings straight from the V34 model to the V30 model, with no
' intermediate version. ConvertItem copies the enable flag of both the admission rule and the
' rejection rule. It hands each address range to ConvertList, which builds a new V30 range from
' the index, start address and end address.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V34toV30.Admin

#Region "IPフィルタリング"
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim result As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0
            ' dest is ByRef, so a new object created here is also seen by the caller, not only
            ' returned.
            If dest Is Nothing Then dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after anything the destination list already holds, in
                    ' source order. For example, a dest holding one admission range plus a source
                    ' with two gives three entries. An empty source list adds nothing.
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
            result = dest
            Return result
        End Function
        ''' <summary>
        ''' Takes one range, not a list. It returns a new object on every call, so the source and
        ''' destination never share a range object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim result As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destListItem As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destListItem
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            result = destListItem
            Return result
        End Function
    End Class
#End Region  '--IPフィルタリング

End Namespace
