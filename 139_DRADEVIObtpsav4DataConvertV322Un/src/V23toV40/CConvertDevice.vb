' Converts a whole device, or only its device data, from the v2 V23 object model to the v4 V40
' model. Each method hands its argument to the same-named method of V23toV40 CConvertDevice in v4
' DataConvertV40 UnityToUnity.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace V23toV40
    Public Class CConvertDevice

#Region " Device "

        ''' <summary>
        ''' CDevice -> CDevice
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks>CDevice</remarks>
        Public Shared Function DeviceToV40(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV40.CDevice
            ' The v2 device is passed over unchanged, and the v4 device built by that call is
            ' returned as is.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DeviceToV40(_Device)
        End Function

        ''' <summary>
        ''' Device data convert
        ''' </summary>
        ''' <param name="source">CDeviceData(V20)</param>
        ''' <returns>CDeviceData(V30)</returns>
        ''' <remarks>CDeviceData</remarks>
        Public Shared Function DataDataToV40(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v4.DataObjectV40.Device.CDeviceData
            Return v4.DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DataDataToV40(source)
        End Function

#End Region

    End Class
End Namespace
