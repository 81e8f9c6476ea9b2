' Converts a complete v4.1 device, or only its device-data part, to the v3.2.2 objects by
' forwarding to UnityToUnity.V41toV322.CConvertDevice. Both methods return the delegated result
' unchanged.
Imports v2 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports v2dat = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports v2Bs = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Imports v4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v4dat = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports v4bs = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V41toV322
Public Class CConvertDevice
    
    Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.CConvertDevice.DeviceToV322(_Device)
    End Function


    ''' <summary>
    ''' Only the CDeviceData part is converted here, for callers that do not hold the enclosing
    ''' CDevice.
    ''' </summary>
    Public Shared Function DataDataToV322(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.CConvertDevice.DataDataToV322(_DeviceData)
    End Function

End Class
End Namespace
