' Turns v2.0 device objects into v5.1 ones. DeviceTov51 copies identifying properties into a new
' v5.1 device. DataDataTov51 runs device data through the v2.3 and v3.0 converters before the v5.1
' one, and only the v5.1 one receives the application options.
Namespace V20tov51
Public Class CConvertDevice

#Region "Converter"

    ''' <summary>
    ''' v2.0のデバイスクラスをv5.1のデバイスクラスに変換する。
    ''' </summary>
    ''' <param name="_Device">v2.0のデバイスクラス</param>
    ''' <returns>v5.1のデバイスクラス</returns>
    Public Shared Function DeviceTov51(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice

        'V5.1のデバイスオブジェクトを生成
        DeviceTov51 = New DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
        'プロパティの設定
        DeviceTov51.FWVersion = _Device.FWVersion
        ' Along with FWVersion, only these four fields are copied. Every other property of the new
        ' v5.1 device keeps the value its constructor gives.
        DeviceTov51.HostAddress = _Device.HostAddress
        DeviceTov51.MacAddress = _Device.MacAddress
        DeviceTov51.ModelName = _Device.ModelName
        DeviceTov51.SysName = _Device.SysName

    End Function

    ''' <summary>
    ''' デバイスデータクラスをV20からV23,V30経由でV51に変換
    ''' </summary>
    ''' <param name="source">変換元v2.0のデバイスデータクラス。</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換後v5.1のデバイスデータクラス。</returns>
    Public Shared Function DataDataTov51( _
                                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, _
                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData
        ' The v2.0 data goes to v2.3, then to v3.0, and the v3.0 result held in dest is what the
        ' final stage converts.
        Dim dest As New v3.DataObjectV30.Device.CDeviceData
        dest = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                    v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
        Return v4.DataConvertV51.UnityToUnity.V30tov51.CConvertDevice.DataDataTov51(dest, oAppOption)
    End Function

#End Region

End Class
End Namespace
