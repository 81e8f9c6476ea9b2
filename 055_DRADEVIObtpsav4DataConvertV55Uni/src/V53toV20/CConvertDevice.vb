' Turns V53 device objects into V20 ones: DeviceToV20 copies six identity fields straight across,
' while DataDataToV20 runs device data through the V53 to V30, V30 to V23 and V23 to V20
' converters in turn.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V53toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As v4.DataObjectV53.CDevice _
                                           ) As v2.DataObject.CDevice
            ' A new V20 device is built on each call; any V20 fields not copied below stay as the
            ' new object has them.
            Dim rtn As New v2.DataObject.CDevice
            rtn.FWVersion = _Device.FWVersion
            rtn.HostAddress = _Device.HostAddress
            rtn.MacAddress = _Device.MacAddress
            rtn.ModelName = _Device.ModelName
            rtn.SysName = _Device.SysName
            rtn.SysObjectId = _Device.SysObjectId
            Return rtn
        End Function
        Public Shared Function DataDataToV20(ByVal source As v4.DataObjectV53.Device.CDeviceData, _
                                             ByVal oAppOption As CAppOption _
                                             ) As v2.DataObject.Device.CDeviceData
            Dim d As v2.DataObjectV23.Device.CDeviceData = Nothing
            ' The application option reaches only the first, V53 to V30, stage; the later hops
            ' take just the data.
            d = v4.DataConvertV55.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23( _
                v4.DataConvertV55.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(d)
        End Function
    End Class
End Namespace
