' Converts V4.0 device data to the V2.3 format. DeviceToV23 copies fields itself. DataDataToV23
' maps nothing directly: it sends the data through the V4.0-to-V3.0 converter and then through the
' V3.0-to-V2.3 converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV40

#Region " Namespace 本番用  "

#End Region

#Region " Namespace 前方互換用 "

#End Region

#Region " Namespace 両用  "
Namespace V40toV23
    ''' <summary>ConverterV2.3用デバイス変換クラス</summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        '---------------------------------------------------------------------------
        '   機能：DeviceデータをDataObjectV2.3のデータに変換する
        '   引数：Device       (IN)変換元データ
        '   戻値：変換後のデータ
        '---------------------------------------------------------------------------
        Public Overloads Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV40.CDevice) As v2.DataObjectV23.CDevice
            ' A new V2.3 object is built on each call and only the six fields below are copied, so
            ' every other member keeps whatever value the constructor gave it.
            Dim _retData As New v2.DataObjectV23.CDevice()

            ' DBテーブルの内容をコピー
            _retData.FWVersion = _Device.FWVersion
            _retData.HostAddress = _Device.HostAddress
            _retData.MacAddress = _Device.MacAddress
            _retData.ModelName = _Device.ModelName
            _retData.SysName = _Device.SysName
            _retData.SysObjectId = _Device.SysObjectId

            Return _retData

        End Function

        '---------------------------------------------------------------------------
        '   機能：Deviceデータテーブル(Device_data)をDataObjectV2.3のデータに変換する
        '   引数：[IN]source　   : 変換対象データ
        '   戻値：変換後のデータ
        '---------------------------------------------------------------------------
        Public Overloads Shared Function DataDataToV23(ByVal source As v4.DataObjectV40.Device.CDeviceData) As v2.DataObjectV23.Device.CDeviceData

            ' The inner call runs first and turns the V4.0 table into a V3.0 one. That result goes
            ' to the V3.0-to-V2.3 converter from the V3.0 library, so a change in either stage
            ' changes the output here.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV40.UnityToUnity.V40toV30.CConvertDevice.DataDataToV30(source))

        End Function


    End Class
End Namespace


#End Region
