' Converts device-level data from 2.0 to 5.0 in two ways. DeviceToV50 copies the identifying
' header fields directly. DataDataToV50 chains the 2.0-to-2.3, 2.3-to-3.0 and 3.0-to-5.0
' device-data converters. The class holds no state, and the application option is consulted only
' by the final stage.
Option Strict On
Option Explicit On
Imports Microsoft.VisualBasic
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV50
    ''' <summary>
    ''' V2.0からV5.0 Device情報を変換する為のクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
#Region "Public Method"
        ''' <summary>
        ''' V2.0からV5.0へコンバート
        ''' </summary>
        ''' <param name="_Device">コンバート元データ</param>
        ''' <returns>コンバート後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV50(ByVal _Device As DataObject.CDevice) _
        As DataObjectV50.CDevice
            '変数定義
            Dim device As New DataObjectV50.CDevice
            'データのコピー
            ''戻り値
            device.FWVersion = _Device.FWVersion
            device.HostAddress = _Device.HostAddress
            device.MacAddress = _Device.MacAddress
            device.ModelName = _Device.ModelName
            device.SysName = _Device.SysName
            ' Only the five properties set above are carried over. Every other property of the new
            ' 5.0 device keeps its constructor value, and a Nothing source fails at the first
            ' property read.
            Return device
        End Function
        ''' <summary>
        ''' 2.0から5.0へDeviceDataの変換
        ''' </summary>
        ''' <param name="source">変換前データ</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV50(ByVal source As DataObjectV2.Device.CDeviceData, _
        ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.CDeviceData
            '2.0から3.0へ変換
            Dim destV30 As New DataObjectV30.Device.CDeviceData
            ' The 2.0-to-2.3 result is passed straight into the 2.3-to-3.0 converter without a
            ' named intermediate. The 3.0 object this returns is what the final stage receives
            ' along with oAppOption.
            destV30 = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
            DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            '3.0から5.0へ変換
            Return DataConvertV50.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(destV30, oAppOption)
        End Function
#End Region
    End Class
End Namespace
