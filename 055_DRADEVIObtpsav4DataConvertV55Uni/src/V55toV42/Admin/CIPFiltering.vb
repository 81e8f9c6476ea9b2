' Copies V55 IP filtering settings into a V42 object. ConvertItem sets the admission and rejection
' enable flags and passes each address range through ConvertList, which builds a new V42 range
' from the source's index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports V55_Device_Admin_Network = DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network
Imports V42_Device_Admin_Network = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network
Imports V55_Device_Admin_Network_Common = DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter
Imports V42_Device_Admin_Network_Common = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace V55toV42.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' When dest is supplied, the ranges are appended to its existing lists rather than
        ''' replacing them; for example, two existing admission ranges plus three source ranges
        ''' leave five.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V55_Device_Admin_Network.CIPFiltering, _
                                           ByRef dest As V42_Device_Admin_Network.CIPFiltering) As V42_Device_Admin_Network.CIPFiltering

            Dim intCount As Integer = 0

            If dest Is Nothing Then
                dest = New V42_Device_Admin_Network.CIPFiltering
            End If

            With dest
                'Admission.IsEnable
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' A source list with Count 0 makes the loop run zero times, so only IsEnable
                    ' is set.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCount)))

                    Next intCount

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Rejection ranges are handled the same way, keeping source order.
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCount)))

                    Next intCount

                End With

            End With
            Return dest
        End Function


        ''' <summary>
        ''' Despite the parameter name, this converts one range and always returns a new V42 object;
        ''' the three values are copied as-is without checks.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V55_Device_Admin_Network_Common.CFilteringAddressRange) _
                               As V42_Device_Admin_Network_Common.CFilteringAddressRange

            Dim destList As V42_Device_Admin_Network_Common.CFilteringAddressRange = New V42_Device_Admin_Network_Common.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
    End Class
End Namespace
