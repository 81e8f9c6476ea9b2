
' Converts a whole v3 DataObjectV30 device, or its device data alone, into v4 DataObjectV34 form.
' It does this by delegating to DataConvertV34's V30toV34.CConvertDevice.
Namespace V30toV34
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' The full CDevice is handed over as is, and the DataObjectV34 CDevice built by the target
        ''' is returned.
        ''' </summary>
        Public Shared Function DeviceToV34(ByVal _Device As Global.DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.CConvertDevice.DeviceToV34(_Device)
        End Function

        ''' <summary>
        ''' Only the CDeviceData part is converted here.
        ''' </summary>
        Public Shared Function DataDataToV34(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.CConvertDevice.DataDataToV34(source)
        End Function

    End Class
End Namespace
