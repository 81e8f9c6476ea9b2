' Exposes V30-to-V20 conversion of a whole device and of its device data by calling
' DataConvertV30's V30toV20 CConvertDevice directly. This is a single step with no V23
' intermediate, unlike the other V30toV20 classes here. Both functions return the delegated result
' unaltered.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V30toV20
    Public Class CConvertDevice

        ''' <summary>
        '''  CDevice データの変換 (V30toV20)
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>DataObject.V20.CDevice</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV30.CDevice) As DataObject.CDevice
            Return DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
        End Function

        ''' <summary>
        '''  CDeviceData データの変換 (V30toV20)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>DataObject.V20.CDeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV30.Device.CDeviceData) As DataObject.Device.CDeviceData
            Return DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
        End Function

    End Class
End Namespace
