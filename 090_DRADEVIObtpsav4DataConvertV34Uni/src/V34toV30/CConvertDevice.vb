
' Converts a whole V3.4 device, or only its device data, down to V30 in two nested calls.
' DataConvertV34 produces the V4.0 form, which DataConvertV40 then turns into V30. Neither method
' takes a destination, so each returns an object built by the second step.
Namespace V34toV30
    ''' <summary>
    ''' V3.4 data reaches V30 through V4.0: this part's V34toV40 step, then the V40toV30 step.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.CConvertDevice.DeviceToV30(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(source))
        End Function
    End Class
End Namespace
