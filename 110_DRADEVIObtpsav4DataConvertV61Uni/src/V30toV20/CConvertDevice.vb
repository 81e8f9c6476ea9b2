' Exposes whole-device and device-data V30-to-V20 conversion by delegating each call straight to
' the V30-to-V20 CConvertDevice of DataConvertV30, without the V23 step used elsewhere here.
Imports DRADEVIO.bt.psa.v2
Namespace V30toV20
  Public Class CConvertDevice

#Region "DeviceToV20"


    Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObject.CDevice

      Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)

    End Function

    Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData

      Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)

    End Function
#End Region

  End Class

End Namespace
