' Converts V53 IP filtering settings into V421 ones. ConvertItem copies the enable switch of the
' admission and rejection lists. It passes each address range through ConvertList, which copies
' the range's index and its start and end addresses as they are. Ranges keep their source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Namespace V53toV421.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' When dest is Nothing, a new object is created and also handed back through the ByRef
        ''' parameter. Ranges are appended to dest's existing lists, which are not cleared first, so
        ''' converting into a filled dest keeps the old ranges ahead of the new ones. A list with
        ''' zero ranges runs no iterations.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV421.Device.AdminSetting.Network.CIPFiltering) As DataObjectV421.Device.AdminSetting.Network.CIPFiltering
            Dim iCount As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For iCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iCount)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For iCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iCount)))
                    Next
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Returns a new V421 range built from one V53 range. The addresses are neither checked nor
        ''' reordered.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
    End Class
End Namespace
