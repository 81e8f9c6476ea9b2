' Converts a whole Ver3.4 device, or only its device data, to Ver2.0 by delegating each call to
' DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.
Namespace V34toV20

    Public Class CConvertDevice

#Region " CDeviceのデータ変換 "

        Public Shared Function DeviceToV20( _
                                 ByVal _Device As DataObjectV34.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

            ' Assigning to the function name sets the return value, the same as a Return here.
            DeviceToV20 = DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.DeviceToV20(_Device)

        End Function
#End Region

        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34. _
                             Device.CDeviceData) As  _
                       DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

            Return (DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.DataDataToV20(source))

        End Function

    End Class

End Namespace
