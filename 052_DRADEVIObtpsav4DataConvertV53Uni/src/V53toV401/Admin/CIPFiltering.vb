' Converts V53 IP filtering settings to V401. For both the admission list and the rejection list,
' ConvertItem copies the enable flag and then adds one ConvertList result for each source address
' range.
Namespace V53toV401.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DataObjectV401.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' Because dest is ByRef, the object created here also replaces the caller's Nothing
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' The destination list is appended to, not cleared, so existing ranges stay
                    ' ahead of the new ones. When the source list is empty, Count - 1 is -1 and
                    ' the loop body never runs.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new V401 object holding the source's index, start address and
            ' end address.
            Dim altList As New DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With altList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return altList
        End Function
    End Class
End Namespace
