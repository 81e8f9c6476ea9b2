Imports DRADEVIO.bt.psa.v2

Namespace V20toV40

    ''' <summary>
    ''' Thin entry point that forwards to the converter of the same name in DataConvertV40. Results
    ''' and null handling are the ones of that converter.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert to version current
        ''' </summary>
        ''' <param name="_Device">Version 2.0</param>
        ''' <returns>Version mới nhất</returns>
        Public Shared Function DeviceToV40(ByVal _Device As DataObject.CDevice) As DataObjectV40.CDevice
            ' No checks are added here; whatever the forwarded call returns for _Device is
            ' returned as is.
            DeviceToV40 = DataConvertV40.UnityToUnity.V20toV40.CConvertDevice.DeviceToV40(_Device)
        End Function

        ''' <summary>
        ''' Convert to V4.0
        ''' </summary>
        ''' <param name="source">Version 2.0</param>
        ''' <returns>Version 4.0</returns>
        Public Shared Function DataDataToV40(ByVal source As DataObject.Device.CDeviceData) As DataObjectV40.Device.CDeviceData
            ' The source is passed on unchanged and the forwarded result is returned as is.
            DataDataToV40 = DataConvertV40.UnityToUnity.V20toV40.CConvertDevice.DataDataToV40(source)
        End Function

    End Class

End Namespace
