' Passes device and device-data conversion from v4.01 to v2.3 straight to the class of the same
' name in the DataConvertV401 library, adding no logic of its own.
Option Strict Off

Imports psa = DRADEVIO.bt.psa

Namespace V401toV23
Public Class CConvertDevice

    Public Shared Function DeviceToV23(ByVal _Device As psa.v4.DataObjectV401.CDevice) As psa.v2.DataObjectV23.CDevice

        Return psa.v4.DataConvertV401.UnityToUnity.V401toV23.CConvertDevice.DeviceToV23(_Device)

    End Function

    Public Shared Function DataDataToV23(ByVal source As psa.v4.DataObjectV401.Device.CDeviceData) As psa.v2.DataObjectV23.Device.CDeviceData

        Return psa.v4.DataConvertV401.UnityToUnity.V401toV23.CConvertDevice.DataDataToV23(source)

    End Function
End Class
End Namespace
