' Forwards device and device-data conversion from V40 objects to V23 objects; each method returns
' exactly what the matching UnityToUnity V40toV23 CConvertDevice method returns for the same
' argument.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23


Namespace V40toV23
Public Class CConvertDevice

    Public Shared Function DeviceToV23(ByVal _Device As DataObjectV40.CDevice) _
                        As DataObjectV23.CDevice

        Return DataConvertV40.UnityToUnity.V40toV23.CConvertDevice.DeviceToV23(_Device)

    End Function

    Public Shared Function DataDataToV23(ByVal source As CDeviceData) As DataObjectV23.Device.CDeviceData

        Return DataConvertV40.UnityToUnity.V40toV23.CConvertDevice.DataDataToV23(source)

    End Function

End Class
End Namespace
