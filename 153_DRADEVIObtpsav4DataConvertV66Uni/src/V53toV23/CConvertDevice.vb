' Converts V53 device data to V23 form. DeviceToV23 copies six device identification fields
' straight into a new V23 device, with no intermediate version. DataDataToV23 converts to V30
' first and then applies the existing V30-to-V23 converter. The front and back V23 aliases name
' the same namespace, as do the two V53 aliases.
Imports kmBackV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports kmFrontV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports kmBackV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports kmBackV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports kmFrontV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports kmAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports CnvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Namespace V53toV23
    ''' <summary>
    ''' デバイス情報を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイス情報を変換する
        ''' </summary>
        ''' <param name="_Device">変換元のデバイス情報 </param>
        ''' <returns>変換先のデバイス情報 </returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV23(ByVal _Device As kmFrontV53.CDevice) As kmFrontV23.CDevice

            ' A new object is returned on every call; fields not assigned below keep whatever the
            ' V23 device class gives them.
            Dim _DeviceV23 As New kmFrontV23.CDevice



            _DeviceV23.FWVersion = _Device.FWVersion
            _DeviceV23.HostAddress = _Device.HostAddress
            _DeviceV23.MacAddress = _Device.MacAddress
            _DeviceV23.ModelName = _Device.ModelName
            _DeviceV23.SysName = _Device.SysName
            _DeviceV23.SysObjectId = _Device.SysObjectId

            Return _DeviceV23

        End Function
        ''' <summary>
        ''' デバイスデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のデバイスデータ</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換先のデバイスデータ </returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV23(ByVal source As kmBackV53.Device.CDeviceData, ByVal oAppOption As kmAppOption.CAppOption) As kmBackV23.Device.CDeviceData
            ' oAppOption is used only in the V53-to-V30 step; the V30-to-V23 converter receives
            ' the V30 data alone.
            Dim objV30 As kmBackV30.Device.CDeviceData = V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            ' The V30 result is converted to V23 and returned.
            Return CnvV30toV23.CConvertDevice.DataDataToV23(objV30)
        End Function

    End Class
End Namespace
