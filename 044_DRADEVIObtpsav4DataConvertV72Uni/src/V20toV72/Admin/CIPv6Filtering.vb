' Maps V2 IP filtering settings directly into the IPv6 admission and rejection parts of a V72
' filtering object, copying each address range field by field. It does not use the stage chain
' used by the other converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV72.Admin
    Public Class CIPv6Filtering
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Network.CIPFiltering, _
                       ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0
            ' dest is ByRef, so a filtering object created here is also seen by the caller.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .IPv6Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, never cleared first. A dest already holding one
                    ' admission range plus a source with two gives three, and an empty source list
                    ' runs the loop zero times.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .IPv6Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call builds a fresh range object, so the V72 list never holds the source's
            ' range instances.
            Return New CFilteringAddressRange() With {.Index = source.Index, .StartAddress = source.StartAddress, .EndAddress = source.EndAddress}
        End Function
    End Class
End Namespace
