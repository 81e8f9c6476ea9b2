' Builds 5.0 device objects from 2.0 ones. The device identity is copied field by field, while
' device data passes through the 2.0→2.3→3.0→5.0 converter chain, with the application options
' used only at the final 3.0→5.0 step.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectDevice = DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V20toV50
    ''' <summary>
    ''' Deviceクラスの汎用データ生成クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' e-BR、e-Next不要　2.0形式のオブジェクトから5.0形式のオブジェクトへの変換
        ''' </summary>
        ''' <param name="_Device">[in]2.0オブジェクト</param>
        ''' <returns>5.0汎用データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV50( _
            ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice _
        ) As DataObject.CDevice
            Dim devDevice As New DataObject.CDevice()

            ' Only these five identity values are carried over, so every other member of the new
            ' 5.0 device keeps its default; a Nothing _Device throws NullReferenceException here.
            devDevice.FWVersion = _Device.FWVersion
            devDevice.HostAddress = _Device.HostAddress
            devDevice.MacAddress = _Device.MacAddress
            devDevice.ModelName = _Device.ModelName
            devDevice.SysName = _Device.SysName

            Return devDevice
        End Function

        ''' <summary>
        ''' e-BR、e-Next不要　2.0形式のオブジェクトから5.0形式のオブジェクトへの変換
        ''' </summary>
        ''' <param name="source">[in]2.0データオブジェクト</param>
        ''' <param name="oAppOption">[in]アプリケーション情報</param>
        ''' <returns>5.0汎用データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData _
            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
            As DataObjectDevice.CDeviceData
            Dim targetV30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData()
            ' The inner call runs first, turning the 2.0 data into 2.3, and its result feeds the
            ' 2.3→3.0 converter; the order is fixed because each stage accepts only the previous
            ' stage's type.
            targetV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(targetV30, oAppOption)

        End Function

    End Class

End Namespace
