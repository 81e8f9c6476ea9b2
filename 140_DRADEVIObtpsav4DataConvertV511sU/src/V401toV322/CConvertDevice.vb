' Entry points for converting a whole V401 device, or only its device data, into V322 objects.
' Both forward to DataConvertV401.UnityToUnity.V401toV322.CConvertDevice.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V401toV322
    ''' <summary>
    ''' Versionに共通なオブジェクトの変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        Public Shared Function DeviceToV322(ByVal _Device As DataObjectV401.CDevice) As DataObjectV322.CDevice
            Return (DataConvertV401.UnityToUnity.V401toV322.CConvertDevice.DeviceToV322(_Device))
        End Function
        ''' <summary>
        ''' Takes only the CDeviceData part rather than a full CDevice. It forwards to the delegated
        ''' method of the same name.
        ''' </summary>
        Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV401.Device.CDeviceData) As DataObjectV322.Device.CDeviceData
            Return (DataConvertV401.UnityToUnity.V401toV322.CConvertDevice.DataDataToV322(_DeviceData))
        End Function
    End Class
End Namespace
