' Converts device records from the v422 data model to the v23 model. DeviceToV23 builds the v23
' object itself from six identity fields. DataDataToV23 copies nothing directly: it chains the
' v422-to-v30 converter with the v30-to-v23 converter, so its result depends on both of those
' steps.
Namespace V422toV23
Public Class CConvertDevice

    ''' <summary>
    ''' デバイス情報を変換する
    ''' </summary>
    ''' <param name="_Device">変換元デバイス情報(v422)</param>
    ''' <returns>変換先デバイス情報(v23)</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV422.CDevice) As v2.DataObjectV23.CDevice

        ' A new object is returned on every call, and the source is only read from.
        Dim newDevice As New v2.DataObjectV23.CDevice

        newDevice.FWVersion = _Device.FWVersion
        newDevice.HostAddress = _Device.HostAddress
        newDevice.MacAddress = _Device.MacAddress
        newDevice.ModelName = _Device.ModelName
        newDevice.SysName = _Device.SysName
        newDevice.SysObjectId = _Device.SysObjectId

        Return newDevice

    End Function
    ''' <summary>
    ''' デバイスデータを変換する
    ''' </summary>
    ''' <param name="source">変換元デバイスデータ(v422)</param>
    ''' <returns>変換先デバイスデータ(v23)</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV23(ByVal source As v4.DataObjectV422.Device.CDeviceData) As v2.DataObjectV23.Device.CDeviceData

        ' The v30 object exists only to carry the data between the two conversion steps.
        Dim newInfoV30 As v3.DataObjectV30.Device.CDeviceData = v4.DataConvertV422.UnityToUnity.V422toV30.CConvertDevice.DataDataToV30(source)

        Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(newInfoV30)

    End Function

End Class
End Namespace
