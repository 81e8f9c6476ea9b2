' Converts a whole V23 device, or just its device data, to V401 by forwarding it to the V401
' converter library.
Namespace V23toV401

Public Class CConvertDevice


#Region " DeviceToV401 "
    Public Shared Function DeviceToV401(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice

        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DeviceToV401(_Device)

    End Function
#End Region

#Region " DataDataToV401 "

    Public Shared Function DataDataToV401(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData

        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DataDataToV401(source)

    End Function
#End Region

End Class


End Namespace
