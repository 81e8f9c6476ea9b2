' Turns V20 device records into V53 device objects: the device identity is copied field by field,
' while the device data is passed through the V23 and V30 conversions and finished by the
' V30-to-V53 converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V20toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only firmware version, host address, MAC address, model name and system name into
        ''' a new V53 device; no other fields are set by this method.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As CDevice
            'V53クラスインスタンス化
            Dim objDevice As New CDevice

            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName

            Return objDevice

        End Function
        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData _
                                 , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                 , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            '90M
            Dim obj As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            ' oAppOption and IsMonochrome are used only by the final V30-to-V53 step; the V23 and
            ' V30 steps take just the device data.
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(obj, oAppOption, IsMonochrome)

        End Function

   
    End Class
End Namespace
