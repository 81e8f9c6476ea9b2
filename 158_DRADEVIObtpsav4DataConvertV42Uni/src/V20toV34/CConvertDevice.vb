' Converts a whole v2.0 device, or only its device data, to v3.4 by passing each call unchanged to
' the matching converter in the DataConvertV34 library. That library performs the entire version
' chain itself.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV34

    ''' <summary>
    ''' Convert For V2.00
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Device
        ''' </summary>
        Public Overloads Shared Function DeviceToV34(ByVal _Device As DataObjectV2.CDevice) As DataObjectV34.CDevice
            ' The fully qualified DataConvertV34 path selects the library's class of the same
            ' name, so this is a delegation, not a recursive call.
            Dim ItemNew As DataObjectV34.CDevice

            'strategy = {v2.0 -> v3.0 -> v3.4}
            ItemNew = DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DeviceToV34(_Device)
            '-------------------------------------------------

            Return ItemNew
        End Function

        ''' <summary>
        ''' Convert DataData
        ''' </summary>
        Public Overloads Shared Function DataDataToV34(ByVal source As DataObjectV2.Device.CDeviceData) As DataObjectV34.Device.CDeviceData
            ' Same single delegation for the device-data object; the source is passed as is and
            ' the result is returned without change.
            Dim ItemNew As DataObjectV34.Device.CDeviceData

            'strategy = {v2.0 -> v3.0 -> v3.4}
            ItemNew = DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DataDataToV34(source)
            '----------------------------------------------------------------------------------------------------------

            Return ItemNew
        End Function

    End Class

End Namespace
