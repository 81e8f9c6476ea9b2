' Converts a whole V42 device, or only its device-data part, into the V322 form by forwarding to
' the same-named conversion member and returning its result unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V42toV322
    Public Class CConvertDevice

#Region "'Protected Methods"
        Public Shared Function DeviceToV322(ByVal _Device As DataObjectV42.CDevice) As DataObjectV322.CDevice

            Return DataConvertV42.UnityToUnity.V42toV322.CConvertDevice.DeviceToV322(_Device)

        End Function

        Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV42.Device.CDeviceData) As DataObjectV322.Device.CDeviceData

            Return DataConvertV42.UnityToUnity.V42toV322.CConvertDevice.DataDataToV322(_DeviceData)

        End Function

#End Region


    End Class
End Namespace
