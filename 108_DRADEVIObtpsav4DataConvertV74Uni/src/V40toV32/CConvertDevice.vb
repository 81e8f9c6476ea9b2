' Converts a whole V40 device, or only its device data, into the V32 form by delegating to the
' same-named class in DataConvertV40.
Namespace V40toV32
Public Class CConvertDevice

#Region "Public Methods"

    ''' <summary>
    ''' Returns the V40 converter's result as is.
    ''' </summary>
    Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(_Device)
    End Function

    Public Shared Function DataDataToV32(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(_DeviceData)
    End Function

#End Region

End Class
End Namespace
