Namespace V23toV30
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert CDevice V23 to V30
        ''' </summary>
        ''' <param name="_Device">object data</param>
        ''' <returns>Converted result</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice
            ' Unlike DevicetoV53, this copies no fields itself. All mapping happens in the
            ' existing V30 converter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
        End Function
        ''' <summary>
        ''' Convert CDeviceData V23 to V30
        ''' </summary>
        ''' <param name="source">object data</param>
        ''' <returns>Converted result</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
            ' Takes no app option or monochrome flag. Those enter only at the V30 to V53 step.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class

End Namespace
