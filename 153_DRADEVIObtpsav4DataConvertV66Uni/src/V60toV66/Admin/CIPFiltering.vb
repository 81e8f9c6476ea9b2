' Copies the V60 IP filtering settings into the V66 object. The settings have an Admission part
' and a Rejection part, each holding an enable flag and a list of address ranges. ConvertItem
' handles both parts, and ConvertList converts one range.
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V60toV66.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' When dest is passed in, its range lists are appended to, not cleared, so existing ranges
        ''' stay ahead of the copied ones. With Nothing, a new object is created and returned
        ''' through both dest and the return value. Ranges keep their source order.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As Device.AdminSetting.Network.CIPFiltering) As Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0
            If dest Is Nothing Then dest = New Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Despite the name, converts a single range, copying its Index and its start and end
        ''' addresses unchanged into a new V66 object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function
    End Class
End Namespace
