' Makes whole-device V3.0-to-V2.0 conversion available from this library by forwarding directly to
' the V30toV20 device converter in the V3.0 conversion library, with no V2.3 intermediate.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV60


Namespace V30toV20
Public Class CConvertDevice

#Region "Convert Device V30 to V20"
    Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObject.CDevice
        Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
    End Function

    Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
        Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
    End Function


#End Region

End Class
End Namespace
