' Converts v2 device objects into their V74 form. DevicetoV74 builds the result directly by
' copying five fields. DataDatatoV74 instead pushes the device data through each format in turn:
' V20 to V23, V23 to V30, then V30 to V74.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3

Namespace V20toV74
    Public Class CConvertDevice

        ''' <summary>
        ''' convert CDevice
        ''' </summary>
        ''' <param name="_Device">Old Device</param>
        ''' <returns></returns>
        ''' <remarks>20061114</remarks>
        Public Shared Function DevicetoV74(ByVal _Device As psa.v2.DataObject.CDevice) As psa.v4.DataObjectV74.CDevice
            ' A new V74 object is created on every call. Only the five fields assigned below come
            ' from the v2 device.
            Dim Device As New psa.v4.DataObjectV74.CDevice
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Return Device
        End Function

        ''' <summary>
        ''' convert CDeviceData
        ''' </summary>
        ''' <param name="source">Old CDeviceData</param>
        ''' <returns>New CDeviceData</returns>
        ''' <remarks>20061114</remarks>
        Public Shared Function DataDatatoV74(ByVal source As psa.v2.DataObject.Device.CDeviceData _
                                              , ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                              , ByVal IsMonochrome As Boolean _
                                             ) As v4.DataObjectV74.Device.CDeviceData
            Dim objDesDeviceData As New psa.v3.DataObjectV30.Device.CDeviceData

            ' oAppOption and IsMonochrome are consumed only by the final V30 to V74 step. The two
            ' earlier steps receive just the device data.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.CConvertDevice.DataDatatoV74( _
                        psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                        psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), _
                        oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
