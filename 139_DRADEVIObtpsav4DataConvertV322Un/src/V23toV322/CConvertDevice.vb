' Converts device identity and device data from the V23 object model to the V322 model.
' DeviceToV322 copies fields directly, while DataDataToV322 goes through a V40 intermediate.
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV40
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322

Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V23toV322

''' <summary>
''' デバイスの変換
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    ''' <summary>
    ''' デバイス
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DataObjectV322.CDevice

        ' Only these six identity fields are copied; a Nothing _Device throws
        ' NullReferenceException on the first read.
        Dim objDevice As New DataObjectV322.CDevice
        With objDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        DeviceToV322 = objDevice

    End Function

    ''' <summary>
    ''' デバイスデータ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV322(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
        Dim objDeviceData As New DataObjectV40.Device.CDeviceData
        ' The V23-to-V40 step comes from the DataConvertV40 library, and its result replaces the
        ' object created above.
        objDeviceData = v4.DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DataDataToV40(source)
        Return V40toV322.CConvertDevice.DataDataToV322(objDeviceData)
    End Function

End Class
End Namespace
