' Converts V40 device objects to the V20 model. DeviceToV20 copies six identity fields straight
' onto a new V20 object. DataDataToV20 chains the existing converters V40 to V30, V30 to V23, then
' V23 to V20, so each stage's output feeds the next.
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V40toV20
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six fields are carried over; any other V20 device property keeps whatever
        ''' value a new v2 CDevice starts with.
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV40.CDevice) As v2.DataObject.CDevice
            Dim dev As New v2.DataObject.CDevice
            dev.FWVersion = _Device.FWVersion
            dev.HostAddress = _Device.HostAddress
            dev.MacAddress = _Device.MacAddress
            dev.ModelName = _Device.ModelName
            dev.SysName = _Device.SysName
            dev.SysObjectId = _Device.SysObjectId

            Return dev

        End Function
        Public Shared Function DataDataToV20(ByVal source As DataObjectV40.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
            Dim source30 As v3.DataObjectV30.Device.CDeviceData = V40toV30.CConvertDevice.DataDataToV30(source)
            Dim source23 As v2.DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(source30)
            ' The last stage's result is returned as is, with no further mapping here.
            Return V23toV20.CConvertDevice.DataDataToV23(source23)
        End Function
    End Class
End Namespace
