' Converts a whole device, or only its device data, from the v3 V30 object model back to the v2
' model. Each call is passed to V30toV20 CConvertDevice in v3 DataConvertV30 UnityToUnity.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV20
    Public Class CConvertDevice

#Region " Device "

        ''' <summary>
        ''' CDevice -> CDevice
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks>CDevice</remarks>
        Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObject.CDevice
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
        End Function

        ''' <summary>
        ''' Device data convert
        ''' </summary>
        ''' <param name="source">CDeviceData(V30)</param>
        ''' <returns>CDeviceData(V20)</returns>
        ''' <remarks>CDeviceData</remarks>
        Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
            ' Use this when only the device data needs converting; the v3 source is forwarded as
            ' is and the v2 result is returned.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
        End Function

#End Region
    End Class
End Namespace
