' Converts a V23 device and its device data to the V30 model by forwarding each call to the
' same-named method of v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice. Nothing is kept
' between calls.
Namespace V23toV30
Public Class CConvertDevice

    ''' <summary>
    ''' V23DataObjectからV30DataObjectへの変換
    ''' </summary>
    Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice
        ' The result is returned as produced, so all field-copy rules are decided in the delegated
        ' converter.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
    End Function

    ''' <summary>
    ''' V23DataDataObjectからV30DataDataObjectへの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns>変換データ</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
        Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
    End Function

End Class
End Namespace
