Namespace V421toV30
    ''' <summary>
    ''' V4.2.1 data to V3.0 through V4.0: V421toV40, then the V4.0 converter's V40toV30.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV421.CDevice) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.CConvertDevice.DeviceToV30(V421toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV30(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.CConvertDevice.DataDataToV30(V421toV40.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
