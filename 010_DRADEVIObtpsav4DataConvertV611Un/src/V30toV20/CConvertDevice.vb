' Converts a whole V30 device, or only its device data, to V20 by delegating straight to the
' V30toV20 converter in the V30 conversion library. Unlike the other V30toV20 classes here, there
' is no V23 hop.
Namespace V30toV20
    Public Class CConvertDevice
        ''' <summary>
        ''' The result is whatever the delegated DeviceToV20 returns for _Device.
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
        End Function

        ''' <summary>
        ''' DeviceDataをDataObjectV30からDataObjectV20へ変換(V30->V20)
        ''' </summary>
        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' Passes source through unchanged to the delegated DataDataToV20 and returns its
            ' result.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
        End Function
    End Class
End Namespace
