' Converts V34 device objects to V20 by handing each call unchanged to the same-named function of
' the CConvertDevice class under DataConvertV34.UnityToUnity.V34toV20 and returning its result as
' is, keeping no state of its own.
Imports DRADEVIO.bt.psa.v4
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject

Namespace V34toV20
    Public Class CConvertDevice

#Region "DeviceToV20"
        ''' <summary>
        ''' convert CDevice(V34) to CDevice(V20)
        ''' </summary>
        ''' <param name="_Device">the source device</param>
        ''' <returns>the target device</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV34.CDevice) As DataObjectV2.CDevice
            Dim Device As DataObjectV2.CDevice
            ' The whole conversion happens in the delegated call; nothing here checks or adjusts
            ' the source or the result.
            Device = DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.DeviceToV20(_Device)
            Return Device
        End Function
#End Region

#Region "Device::DataDataToV20"
        Public Shared Function DataDataToV20(ByVal source As DataObjectV34.Device.CDeviceData) As DataObjectV2.Device.CDeviceData
            Dim result As DataObjectV2.Device.CDeviceData
            result = DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.DataDataToV20(source)
            Return result
        End Function
#End Region
    End Class
End Namespace
