' Converts a V53 device and its device data to the V23 model. The device header is copied property
' by property, while device data goes through the V53-to-V30 converter and then the v3 library's
' V30-to-V23 converter.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV23
Public Class CConvertDevice

    ''' <summary>
    ''' Only six identification properties are read from the source; a Nothing argument fails on the
    ''' first read.
    ''' </summary>
    Public Shared Function DeviceToV23(_Device As V53.CDevice) As V23.CDevice
        Dim intermediaDevice As V23.CDevice = New V23.CDevice()

		intermediaDevice.FWVersion = _Device.FWVersion
		intermediaDevice.HostAddress = _Device.HostAddress
		intermediaDevice.MacAddress = _Device.MacAddress
		intermediaDevice.ModelName = _Device.ModelName
		intermediaDevice.SysName = _Device.SysName
		intermediaDevice.SysObjectId = _Device.SysObjectId

        Return intermediaDevice
    End Function

    Public Shared Function DataDataToV23(source As V53.Device.CDeviceData, _
                                  oAppOption As CAppOption) As V23.Device.CDeviceData
        Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23( _
            V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
    End Function

End Class
End Namespace
