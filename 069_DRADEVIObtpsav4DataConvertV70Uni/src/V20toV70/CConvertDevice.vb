' Builds V70 device objects from V20 ones: DevicetoV70 copies identity fields by hand, while
' DataDatatoV70 runs the device data through the V20toV23, V23toV30 and V30toV70 converters in
' turn.
Namespace V20toV70
    Public Class CConvertDevice

        ''' <summary>
        ''' Device設定変換
        ''' </summary>
        Public Shared Function DevicetoV70(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV70.CDevice
            Dim _deviceV70 As New v4.DataObjectV70.CDevice
            With _deviceV70
                ' Only these five identity fields are copied; anything else on the new V70 device
                ' keeps its constructor default.
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
            End With
            Return _deviceV70
        End Function


        ''' <summary>
        ''' Deviceデータ変換
        ''' </summary>
        ''' <param name="oAppOption">FunctionLimitの値設定のために読み込みます 呼び出し元で読み込み必須</param>
        Public Shared Function DataDatatoV70(ByVal source As v2.DataObject.Device.CDeviceData, _
                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                ByVal IsMonochrome As Boolean _
                ) As v4.DataObjectV70.Device.CDeviceData
            Dim dest As New v3.DataObjectV30.Device.CDeviceData

            ' oAppOption and IsMonochrome are used only by the last stage, after the data has
            ' already reached V30 form.
            Return V30toV70.CConvertDevice.DataDatatoV70(v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption, IsMonochrome)
        End Function
    End Class
End Namespace
