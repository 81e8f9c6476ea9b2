' Copies V512s IP filtering settings into a V60 object while keeping the admission and rejection
' halves apart. Each half gets its enable flag and a converted copy of every address range, in
' list order. ConvertList turns one range into a new V60 range with the same index, start address
' and end address.
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V512stoV60.Common.CCommon

Namespace V512stoV60.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV60.Device.AdminSetting.Network.CIPFiltering) As DataObjectV60.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = Nothing
            ' With dest Nothing a new object is created, and because dest is ByRef it is handed
            ' back to the caller as well.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever the destination list already holds; nothing
                    ' is removed first. An empty source list makes the loop run from 0 to -1, that
                    ' is, zero times.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim ret As New DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With ret
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return ret
        End Function

    End Class

End Namespace
