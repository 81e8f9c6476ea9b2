' Builds v5.3 device objects from v2.0 ones. The device header is built by copying five
' identifying properties directly, and the device data by chaining the v2.0-to-v2.3, v2.3-to-v3.0
' and v3.0-to-v5.3 converters.
Namespace V20toV53

    ''' <summary>
    ''' 装置系クラス変換クラス
    ''' </summary>
    ''' <remarks>ある階層より上のクラスを変換する</remarks>
    Public Class CConvertDevice

#Region " 装置天板 "

        ''' <summary>
        ''' 装置変換
        ''' </summary>
        ''' <param name="_Device">旧装置</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

            ' A new v5.3 device is created, and only the firmware version, host address, MAC
            ' address, model name and system name are copied. Every other property keeps the value
            ' the constructor gives it, and _Device must not be Nothing.
            Dim v51Device As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            v51Device.FWVersion = _Device.FWVersion
            v51Device.HostAddress = _Device.HostAddress
            v51Device.MacAddress = _Device.MacAddress
            v51Device.ModelName = _Device.ModelName
            v51Device.SysName = _Device.SysName


            Return v51Device

        End Function

#End Region

#Region " DeviceData "

        ''' <summary>
        ''' DeviceDataをV5.3へ変換
        ''' </summary>
        ''' <param name="source">V2.0オブジェクト</param>
        ''' <param name="oAppOption">運用パラメータクラス</param>
        ''' <param name="IsMonochrome">判定フラグ(TRUE:白黒複合機 FALSE:カラー複合機)</param>
        ''' <returns>V5.3オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData


            Dim devicedatatemp30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            ' The inner call lifts the v2.0 data to v2.3 and the outer one lifts it to v3.0; the
            ' result replaces the instance created on the line above.
            devicedatatemp30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))


            ' The options and the monochrome flag reach only the last stage, so the earlier stages
            ' convert the same way for colour and monochrome devices.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(devicedatatemp30, oAppOption, IsMonochrome)

        End Function

#End Region

    End Class

End Namespace
