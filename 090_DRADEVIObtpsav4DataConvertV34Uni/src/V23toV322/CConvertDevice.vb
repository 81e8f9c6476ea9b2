' Converts a whole device and its device data from V23 to V322 by forwarding each call unchanged
' to the UnityToUnity converter.
Namespace V23toV322
  Public Class CConvertDevice

    Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
      ' The Global prefix makes the name resolve from the root namespace, not relative to this
      ' namespace.
      Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DeviceToV322(_Device)
    End Function

    Public Shared Function DataDataToV322(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
      Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DataDataToV322(source)
    End Function
  End Class

End Namespace
