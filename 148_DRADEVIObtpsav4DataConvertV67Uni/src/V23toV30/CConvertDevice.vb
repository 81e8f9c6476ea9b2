' Converts V23 device records to V30: DeviceToV30 handles the device identity object and
' DataDataToV30 its settings data, each by direct forwarding to the v3 library.
Namespace V23toV30
''' <summary>
''' デバイス情報
''' </summary>
Public Class CConvertDevice

#Region "変換処理"

    Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice
        Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
    End Function

    Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
        Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
    End Function

#End Region

End Class
End Namespace
