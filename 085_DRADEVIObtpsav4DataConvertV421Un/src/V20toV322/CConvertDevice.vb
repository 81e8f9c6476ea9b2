' Forwards whole-device conversion from 2.0 to 3.2.2 unchanged to the same-named class in the
' DataConvertV322 converter, so results match that converter exactly.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace V20toV322
    Public Class CConvertDevice
        ''' <summary>
        ''' Unityのデータオブジェクト CDevice(V2.2.0) を  CDevice(V3.2.2) へ変換します.
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV322(ByVal _Device As v2.DataObject.CDevice) As DataObjectV322.CDevice
            Return v4.DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DeviceToV322(_Device)
        End Function

        ''' <summary>
        ''' Only the device data part is converted here, also by direct delegation.
        ''' </summary>
        Public Shared Function DataDataToV322(ByVal source As v2.DataObject.Device.CDeviceData) As v4.DataObjectV322.Device.CDeviceData
            Return v4.DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DataDataToV322(source)
        End Function
    End Class
End Namespace
