Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV50
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Device to V50
        ''' </summary>
        ''' <param name="_Device">Device information before conversion</param>
        ''' <returns>Device information</returns>
        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            ' Only firmware version, host address, MAC address, model name and system name are
            ' copied. Every other V50 member keeps its constructor value.
            Dim retDevice As New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            '' Firmware Version
            retDevice.FWVersion = _Device.FWVersion
            '' Host Address
            retDevice.HostAddress = _Device.HostAddress
            '' Mac Address
            retDevice.MacAddress = _Device.MacAddress
            '' Product Name
            retDevice.ModelName = _Device.ModelName
            '' SysName
            retDevice.SysName = _Device.SysName
            Return retDevice
        End Function

        ''' <summary>
        ''' Convert Device all data to V50
        ''' </summary>
        ''' <param name="source">Device information before conversion</param>
        ''' <param name="oAppOption">Consist of plugin settings and enum showing application information</param>
        ''' <returns>Device information</returns>
        Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            Dim destData As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData 'V30
            ' Full device data goes V20 to V23 to V30 through nested calls, with the inner
            ' V20-to-V23 call running first.
            destData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' oAppOption is passed only to the V30-to-V50 step; the earlier steps take the data
            ' alone.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(destData, oAppOption)
        End Function

    End Class
End Namespace
