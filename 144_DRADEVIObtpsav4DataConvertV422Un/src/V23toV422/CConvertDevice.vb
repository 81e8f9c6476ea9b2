' Converts V2.3 device objects to V4.2.2. DeviceToV422 copies six identifying properties directly
' without any V3.0 step. DataDataToV422 runs device data through the V23toV30 converter and then
' the V30toV422 converter.
Namespace V23toV422
''' <summary>
''' UntiyV2.3のデバイスクラスからUnityV4.2.2デバイスクラスへのデータ変換を管理するクラス
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    ''' <summary>
    ''' VxのCDeviceをV4.2.2.のCDeviceにデータ変換
    ''' </summary>
    ''' <param name="_Device">UnityV2.3のCDevice</param>
    ''' <returns>UnityV4.2.2のCDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV422(ByVal _Device As V2.DataObjectV23.CDevice) As V4.DataObjectV422.CDevice

        ' A new V4.2.2 device is filled field by field; any property not copied below keeps the
        ' default set by the V4.2.2 constructor, and a Nothing _Device throws on the first
        ' property read.
        Dim objCDevice As New V4.DataObjectV422.CDevice
        objCDevice.FWVersion = _Device.FWVersion
        objCDevice.HostAddress = _Device.HostAddress
        objCDevice.MacAddress = _Device.MacAddress
        objCDevice.ModelName = _Device.ModelName
        objCDevice.SysName = _Device.SysName
        objCDevice.SysObjectId = _Device.SysObjectId
        Return objCDevice
    End Function

    ''' <summary>
    ''' VxのCDeviceDataをV4.2.2のCDeviceDataにデータ変換
    ''' </summary>
    ''' <param name="source">UnityV2.3のCDeviceData</param>
    ''' <returns>UnityV4.2.2のCDeviceData</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV422(ByVal source As V2.DataObjectV23.Device.CDeviceData) As V4.DataObjectV422.Device.CDeviceData
        ' The V3.0 object held here is replaced by stage one's return value before stage two uses
        ' it.
        Dim dest As New V3.DataObjectV30.Device.CDeviceData
        Dim objCDeviceData As V4.DataObjectV422.Device.CDeviceData

        'V23toV30
        dest = V3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        'V30toV422
        objCDeviceData = V4.DataConvertV422.UnityToUnity.V30toV422.CConvertDevice.DataDataToV422(dest)

        ' The result comes from the V30toV422 stage, so any field handling for device data lives
        ' in the two stage converters.
        Return objCDeviceData
    End Function


End Class
End Namespace
