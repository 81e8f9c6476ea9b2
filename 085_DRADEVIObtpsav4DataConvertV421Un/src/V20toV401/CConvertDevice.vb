Imports DRADEVIO.bt.psa.v2

Namespace V20toV401

    ''' <summary>
    ''' Thin entry point that forwards to the converter of the same name in DataConvertV401.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert to V4.01
        ''' </summary>
        ''' <param name="_Device">Version 2.0</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function DeviceToV401(ByVal _Device As DataObject.CDevice) As DataObjectV401.CDevice
            ' The whole conversion, including what happens on Nothing, is left to the forwarded
            ' call.
            DeviceToV401 = DataConvertV401.UnityToUnity.V20toV401.CConvertDevice.DeviceToV401(_Device)
        End Function

        ''' <summary>
        ''' Convert to V4.01
        ''' </summary>
        ''' <param name="source">Version 2.0</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function DataDataToV401(ByVal source As DataObject.Device.CDeviceData) As DataObjectV401.Device.CDeviceData
            ' The source is passed on unchanged; this wrapper adds no checks.
            DataDataToV401 = DataConvertV401.UnityToUnity.V20toV401.CConvertDevice.DataDataToV401(source)
        End Function

    End Class

End Namespace
