' Converts V74 IP filtering settings and single filtering address ranges to their V20 form by
' chaining the V74-to-V30, V30-to-V23 and V23-to-V20 converters, innermost first. Both methods
' only compose those stages, so the field mapping lives entirely in them.
Imports V20Device = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports V20Network = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports V20NetworkParam = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

Imports V23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports V23Network = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports V23NetworkParam = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Imports V30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports V30Network = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Imports V74Device = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports V74Network = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network
Imports V74NetworkParam = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Namespace V74toV20.Admin
     ''' <summary>
     ''' Holds no state, and both members are Shared, so they can be called without an instance.
     ''' </summary>
     Public Class CIPFiltering
         'V74 to V20 IPFiltering

         ''' <summary>
         ''' V74 to V20 IPFiltering
         ''' </summary>
         ''' <param name="source">V74DeviceNetworkIPFiltering</param>
         ''' <param name="dest">V20DeviceNetworkIPFiltering</param>
         ''' <returns>V20DeviceNetworkIPFiltering or Error</returns>
         Public Overloads Shared Function ConvertItem(ByVal source As V74Network.CIPFiltering, ByRef dest As V20Network.CIPFiltering) As V20Network.CIPFiltering

             ' Nothing is passed as the destination to the two intermediate stages. The caller's
             ' dest goes only to the last stage, and that stage's result is returned.
             Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(V74toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

         End Function

         ''' <summary>
         ''' V74 to V20 FilteringAddressList
         ''' </summary>
         ''' <param name="sourceList">V74DeviceNetworkParameterFilteringAddressRange</param>
         ''' <returns>V20DeviceNetworkParameterFilteringAddressRange</returns>
         Public Overloads Shared Function ConvertList(ByVal sourceList As V74NetworkParam.CFilteringAddressRange) As V20NetworkParam.CFilteringAddressRange

             ' Takes and returns a single address range object. Each stage's output feeds the
             ' next, and only the final V20 range is returned.
             Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(V74toV30.Admin.CIPFiltering.ConvertList(sourceList)))

         End Function

     End Class
End Namespace
