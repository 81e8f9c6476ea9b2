Namespace V30toV421
    ''' <summary>
    ''' V3.0 data to V4.2.1 through V4.0: the V4.0 converter's V30toV40, then V40toV421.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV421(ByVal _Device As Global.DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV421.CDevice
            Return V40toV421.CConvertDevice.DeviceToV421(Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV421(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData
            Return V40toV421.CConvertDevice.DataDataToV421(Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
