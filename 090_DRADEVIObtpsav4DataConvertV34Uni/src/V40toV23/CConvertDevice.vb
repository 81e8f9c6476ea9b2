' Forwards whole-device and device-data conversion from V4.0 to V2.3 to the same-named
' CConvertDevice class in the DataConvertV40 library, adding no logic of its own.
Namespace V40toV23

    Public Class CConvertDevice

#Region "変換："
#Region "【関数】V4.0 => V2.3"
        ''' <summary>
        ''' V4.0 => V2.3
        ''' </summary>
        ''' <param name="_Device">移送元</param>
        ''' <returns>移送先の型</returns>
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            ' The library's result is returned directly, so its handling of Nothing and its
            ' exceptions pass through unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.CConvertDevice.DeviceToV23(_Device)
        End Function

        ''' <summary>
        ''' Converts only a CDeviceData rather than a whole CDevice, through the same library class.
        ''' </summary>
        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.CConvertDevice.DataDataToV23(source)
        End Function
#End Region

#End Region


    End Class

End Namespace
