Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20

    ''' <summary>
    ''' Unlike the other V30toV20 converters here, both methods hand the data straight to the
    ''' DataConvertV30 converter, with no v2.3 step in this class.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' v3.0 Device object convert to v2.0 
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV30.CDevice) _
        As DataObject.CDevice
            Return DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
        End Function

        ''' <summary>
        ''' v3.0 DeviceData object convert to v2.0
        ''' </summary>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV30.Device.CDeviceData) As DataObject.Device.CDeviceData
            Return DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
        End Function
    End Class

End Namespace
