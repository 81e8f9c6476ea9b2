' Forwards V2 device objects and device data to the V20-to-V34 converter in the V4.DataConvertV34
' library and returns its result without further change.
Namespace V20toV34
    ''' <summary>
    ''' 変換クラス
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' Delegates directly, with no V23 or V30 intermediate stage, unlike the chained converters
        ''' elsewhere.
        ''' </summary>
        Public Shared Function DeviceToV34(ByVal _Device As V2.DataObject.CDevice) As V4.DataObjectV34.CDevice

            Dim _V34Device As V4.DataObjectV34.CDevice = V4.DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DeviceToV34(_Device)
            Return _V34Device
        End Function

        Public Shared Function DataDataToV34(ByVal source As V2.DataObject.Device.CDeviceData) As V4.DataObjectV34.Device.CDeviceData

            Return V4.DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DataDataToV34(source)

        End Function

    End Class

End Namespace
