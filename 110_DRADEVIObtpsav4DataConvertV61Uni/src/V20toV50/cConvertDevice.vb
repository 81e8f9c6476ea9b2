' Converts v2 device objects into their v5.0 forms. One method copies five identification fields
' directly. The other runs the device data through the V20toV23, V23toV30 and V30toV50 converters
' and supplies the app option to the last step.
Namespace V20toV50
    Public Class CConvertDevice
        Public Shared Function DeviceToV50(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV50.CDevice

            ' Fields not copied below keep whatever values the v5.0 CDevice constructor gives
            ' them.
            Dim _DeviceV50 As New DataObjectV50.CDevice
            _DeviceV50.FWVersion = _Device.FWVersion
            _DeviceV50.HostAddress = _Device.HostAddress
            _DeviceV50.MacAddress = _Device.MacAddress
            _DeviceV50.ModelName = _Device.ModelName
            _DeviceV50.SysName = _Device.SysName

            Return _DeviceV50

        End Function

        ''' <summary>
        ''' CDeviceDataをv4に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>Appに対象アプリが載っていない場合
        ''' 機器情報にアプリ情報を追加し、変換する</remarks>
        Public Shared Function DataDataToV50(ByVal source As v2.DataObject.Device.CDeviceData, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.CDeviceData
            Dim cData As New v3.DataObjectV30.Device.CDeviceData
            ' The nested calls run from the inside out: V20toV23 first, then V23toV30. oAppOption
            ' is not used by these first two stages; it reaches only the V30toV50 step.
            cData = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            Return v4.DataConvertV61.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(cData, oAppOption)
        End Function
    End Class
End Namespace
