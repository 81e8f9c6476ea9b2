' Converts a v2 device and its device data to v6.5. DevicetoV65 copies five identity fields
' straight across. DataDatatoV65 routes the data through the v2.3 and v3.0 converters before the
' v3.0-to-v6.5 step, and the application option and monochrome flag are used only by that last
' step.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.Plugin
Namespace V20toV65
    Public Class CConvertDevice

        ''' <summary>
        '''  convert device to new version
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Shared Function DevicetoV65(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
            ' Only firmware version, host address, MAC address, model name and system name are
            ' copied; every other member keeps whatever the v6.5 constructor gives it.
            Dim oNewDevice As New DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
            oNewDevice.FWVersion = _Device.FWVersion
            oNewDevice.HostAddress = _Device.HostAddress
            oNewDevice.MacAddress = _Device.MacAddress
            oNewDevice.ModelName = _Device.ModelName
            oNewDevice.SysName = _Device.SysName

            Return oNewDevice
        End Function
        ''' <summary>
        ''' convert device data to new version
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Shared Function DataDatatoV65(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData
            Dim NewDataData As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' The v2-to-v2.3 step runs first, then v2.3 to v3.0, which gives the v3.0 object the
            ' final step needs.
            NewDataData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.CConvertDevice.DataDatatoV65(NewDataData, oAppOption, IsMonochrome)
        End Function

    End Class

End Namespace
