' Converts V2.3 device objects to V5.3: the device header is copied field by field here, while
' device data goes through its V3.0 form before reaching the V30toV53 converter.
Imports KM0 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KM = DRADEVIO.bt.psa.v4.DataObjectV53
Imports KOM = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KM2 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KOM2 = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV53

#Region "データ変換クラス"
    ''' <summary>
    ''' 測定器オブジェクト変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイスのコピー
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>条件に寄らず同じものを使う場合</remarks>
        Public Shared Function DevicetoV53(ByVal _Device As KOM.CDevice) As KM.CDevice
            ' Only the six identity properties below are copied into a fresh V5.3 device; a
            ' Nothing _Device fails at the first property read.
            Dim objValue As New KM.CDevice
            objValue.FWVersion = _Device.FWVersion
            objValue.HostAddress = _Device.HostAddress
            objValue.MacAddress = _Device.MacAddress
            objValue.ModelName = _Device.ModelName
            objValue.SysName = _Device.SysName
            objValue.SysObjectId = _Device.SysObjectId

            Return objValue
        End Function

        ''' <summary>
        ''' デバイスデータの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>V2.3から変更があるため、このように変換する</remarks>
        Public Shared Function DataDatatoV53(ByVal source As KOM.Device.CDeviceData, ByVal oAppOption As KOM2.CAppOption, ByVal IsMonochrome As Boolean) As KM.Device.CDeviceData

            Dim dest As New KM2.Device.CDeviceData()

            ' oAppOption and IsMonochrome are used only by the V3.0-to-V5.3 stage; the
            ' V2.3-to-V3.0 stage receives source alone.
            Return V30toV53.CConvertDevice.DataDatatoV53(v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source), oAppOption, IsMonochrome)

        End Function
    End Class

#End Region
End Namespace
