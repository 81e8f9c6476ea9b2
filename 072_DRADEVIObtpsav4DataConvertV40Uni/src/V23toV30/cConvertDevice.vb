' Converts device descriptions and device data from V23 to V30. The device identity is copied
' field by field here, while device data is handed to the V30 library's converter.
Namespace V23toV30

''' <summary>
''' デバイス情報の変換クラス
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' デバイス情報(V23)をV30のデバイス情報に変換する
    ''' </summary>
    ''' <param name="_Device">変換元データ(V23)</param>
    ''' <returns>変換先データ(V30)</returns>
    Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice
        Dim ret As v3.DataObjectV30.CDevice
        ' Only the six identity fields below are copied; every other member of the new V30 device
        ' keeps its constructor value, and a Nothing _Device raises NullReferenceException on the
        ' next line.
        Dim newDevice As New v3.DataObjectV30.CDevice()
        newDevice.FWVersion = _Device.FWVersion
        newDevice.HostAddress = _Device.HostAddress
        newDevice.MacAddress = _Device.MacAddress
        newDevice.ModelName = _Device.ModelName
        newDevice.SysName = _Device.SysName
        newDevice.SysObjectId = _Device.SysObjectId
        ret = newDevice
        Return ret
    End Function

    ''' <summary>
    ''' デバイスデータ(V23)をV30のデバイスデータに変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V23)</param>
    ''' <returns>変換先データ(V30)</returns>
    Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
        ' Device data is delegated unchanged, so nothing here adds to or checks the converted
        ' data.
        Dim ret As v3.DataObjectV30.Device.CDeviceData = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        Return ret
    End Function
End Class
End Namespace
