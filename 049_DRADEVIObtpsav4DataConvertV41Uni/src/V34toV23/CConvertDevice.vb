Option Strict On

Imports Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity

Namespace V34toV23
''' <summary>
''' Both methods delegate to the same-named class in DataConvertV34 through the Convert alias. The
''' alias points there, not at this class.
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' Unity Object to Unity Object(Set parameter of Device object to v23 object.)
    ''' </summary>
    Public Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV34.CDevice) As v2.DataObjectV23.CDevice
        'Unity To Unity:V34toV23
        DeviceToV23 = Convert.V34toV23.CConvertDevice.DeviceToV23(_Device)
    End Function

    ''' <summary>
    ''' CDeviceData to DeviceData v23
    ''' </summary>
    Public Shared Function DataDataToV23(ByVal source As v4.DataObjectV34.Device.CDeviceData) As v2.DataObjectV23.Device.CDeviceData
        'Unity To Unity:V34toV23
        DataDataToV23 = Convert.V34toV23.CConvertDevice.DataDataToV23(source)
    End Function

End Class
End Namespace
