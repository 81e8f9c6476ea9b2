' Converts a V23 device and its device data to V53. The device identity is copied field by field
' directly, while the device data goes through the V30 model in two stages.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V23toV53

    ''' <summary>
    ''' Convert device
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six identity properties below are copied onto a fresh v4 CDevice; any other
        ''' property keeps the new object's default. A Nothing _Device throws NullReferenceException
        ''' on the first read.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV53.CDevice
            Dim _NewDevice As v4.DataObjectV53.CDevice = New v4.DataObjectV53.CDevice

            _NewDevice.FWVersion = _Device.FWVersion
            _NewDevice.HostAddress = _Device.HostAddress
            _NewDevice.MacAddress = _Device.MacAddress
            _NewDevice.ModelName = _Device.ModelName
            _NewDevice.SysName = _Device.SysName
            _NewDevice.SysObjectId = _Device.SysObjectId

            Return _NewDevice

        End Function

        Public Shared Function DataDatatoV53(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData

            Dim obj As v3.DataObjectV30.Device.CDeviceData = New v3.DataObjectV30.Device.CDeviceData
            ' The v3 data comes entirely from DataDataToV30, while oAppOption and IsMonochrome
            ' reach only the v3-to-v4 stage.
            obj = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

            Return v4.DataConvertV69.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(obj, oAppOption, IsMonochrome)

        End Function

    End Class
End Namespace
