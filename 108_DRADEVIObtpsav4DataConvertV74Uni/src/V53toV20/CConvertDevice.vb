' Converts V53 device objects to the V20 model. The device header is copied property by property,
' while device data goes V53 to V30, then V30 to V23, then V23 to V20 through existing stage
' converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV20
Public Class CConvertDevice

    ''' <summary>
    ''' Only six identification properties are read from the source; a Nothing argument fails on the
    ''' first read.
    ''' </summary>
    Public Shared Function DeviceToV20(_Device As V53.CDevice) As V20.CDevice
        Dim intermediaDevice As V20.CDevice = New V20.CDevice()

		intermediaDevice.FWVersion = _Device.FWVersion
		intermediaDevice.HostAddress = _Device.HostAddress
		intermediaDevice.MacAddress = _Device.MacAddress
		intermediaDevice.ModelName = _Device.ModelName
		intermediaDevice.SysName = _Device.SysName
		intermediaDevice.SysObjectId = _Device.SysObjectId

        Return intermediaDevice
    End Function

    Public Shared Function DataDataToV20(source As V53.Device.CDeviceData, _
                                  oAppOption As CAppOption) As V20.Device.CDeviceData
        Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23( _
                   V30toV23.CConvertDevice.DataDataToV23( _
            V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function

End Class
End Namespace
