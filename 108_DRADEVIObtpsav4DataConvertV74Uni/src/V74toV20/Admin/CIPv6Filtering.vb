' Converts the IPv6 part of a V74 IP filtering setting into a V20 IP filtering object. Unlike the
' sibling converters it skips the V30 stage. It copies the IPv6 admission and rejection settings
' by hand into a V23 filtering object, converting each range with the local ConvertList, and then
' hands that object to the shared V23-to-V20 IP filtering converter. Only IPv6Admission and
' IPv6Rejection are read from the source.
Imports V20Device = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports V20Network = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports V20NetworkParam = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

Imports V23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports V23Network = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports V23NetworkParam = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Imports V74Device = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports V74Network = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network
Imports V74NetworkParam = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V74toV20.Admin
    Public Class CIPv6Filtering

        ''' <summary>
        ''' V74 to V20 IPFiltering
        ''' </summary>
        ''' <param name="source">V74DeviceNetworkIPFiltering</param>
        ''' <param name="dest">V20DeviceNetworkIPFiltering</param>
        ''' <returns>V20DeviceNetworkIPFiltering or Error</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V74Network.CIPFiltering, ByRef dest As V20Network.CIPFiltering) As V20Network.CIPFiltering
            Dim intCount As Integer = 0

            ' Relies on a new V23 filtering object already holding Admission and Rejection objects
            ' with usable AddressRangeList collections, because they are used directly below.
            Dim v23Data As New V23Network.CIPFiltering

            With v23Data
                With .Admission
                    .IsEnable = source.IPv6Admission.IsEnable
                    ' Ranges are appended in source order. With two source ranges, intCount takes
                    ' the values 0 and 1. An empty list gives 0 To -1, so the loop body never
                    ' runs.
                    For intCount = 0 To source.IPv6Admission.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(intCount)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.IPv6Rejection.IsEnable
                    For intCount = 0 To source.IPv6Rejection.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(intCount)))
                    Next
                End With
            End With
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v23Data, dest)
        End Function
        ''' <summary>
        ''' V74 to V23 FilteringAddressList
        ''' </summary>
        ''' <param name="sourceList">V74DeviceNetworkParameterFilteringAddressRange</param>
        ''' <returns>V23DeviceNetworkParameterFilteringAddressRange</returns>
        Public Overloads Shared Function ConvertList(ByVal sourceList As V74NetworkParam.CFilteringAddressRange) As V23NetworkParam.CFilteringAddressRange
            ' Copies only Index, StartAddress and EndAddress. The result is a V23 range so that it
            ' can be added to the V23 lists above.
            Return New V23NetworkParam.CFilteringAddressRange With {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}

        End Function

    End Class
End Namespace
