' Builds V71 device objects from v2 ones. The device header is made by copying fields directly.
' The device data is run through the V20toV23, V23toV30 and V30toV71 converters in turn.
Namespace V20toV71

    ''' <summary>
    ''' CConvertDevice の概要の説明です
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報を V71オブジェクトに変換します
        ''' </summary>
        ''' <param name="_Device">変換を行うデバイス情報</param>
        ''' <returns>変換されたデバイス情報</returns>
        Public Shared Function DevicetoV71(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV71.CDevice
            ' Only these five fields are carried over; every other property of the new V71 device
            ' keeps its default value.
            Return New v4.DataObjectV71.CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName}
        End Function

        ''' <summary>
        ''' プロパティ情報を V71オブジェクトに変換します
        ''' </summary>
        ''' <param name="source">変換元のデバイスプロパティ</param>
        ''' <param name="oAppOption">App情報</param>
        ''' <returns>変換されたデバイスデータ</returns>
        Public Shared Function DataDatatoV71(ByVal source As v2.DataObject.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV71.Device.CDeviceData
            Dim dest As New v3.DataObjectV30.Device.CDeviceData
            ' The app options and monochrome flag are used only by the final V30toV71 stage; the
            ' earlier stages see just the device data.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.CConvertDevice.DataDatatoV71(v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption, IsMonochrome)
        End Function

    End Class

End Namespace
