Option Strict On

Imports V4DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421


Imports V2DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V3DataObject = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V20toV421
    ''' <summary>
    ''' CDeviceの変換を行います
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceをV2からV4へ変換します
        ''' </summary>
        ''' <param name="_Device">V2CDevieオブジェクト</param>
        ''' <returns>V4CDeviceオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV421( _
                            ByVal _Device As V2DataObject.CDevice) _
                            As V4DataObjectV421.CDevice

            '-----------------------------------
            '基本情報/デバイス情報/CDeviceの変換を行う
            '-----------------------------------
            Dim interimV4Object As New V4DataObjectV421.CDevice
            ' V30から追加されたメンバはコメントのため、追加する必要なし
            ' インターフェースバージョンからシステムバージョンをコピー
            interimV4Object.FWVersion = _Device.FWVersion
            ' ホストアドレス(IPアドレス)のコピー
            interimV4Object.HostAddress = _Device.HostAddress
            ' MACアドレスのコピー
            interimV4Object.MacAddress = _Device.MacAddress
            ' 機種名のコピー
            interimV4Object.ModelName = _Device.ModelName
            ' デバイス名のコピー
            interimV4Object.SysName = _Device.SysName


            ' Members of the V4.2.1 CDevice other than the five copied above keep whatever values
            ' the constructor gives them.
            Return interimV4Object

        End Function

        Public Shared Function DataDataToV421( _
                            ByVal source As V2DataObject.Device.CDeviceData) _
                            As V4DataObjectV421.Device.CDeviceData

            Dim interimV3Object As New V3DataObject.Device.CDeviceData
            Dim interimV4Object As V4DataObjectV421.Device.CDeviceData

            ' The V2.3 conversion runs first and its result feeds the V3.0 conversion; the V3.0
            ' object returned is assigned over the one created at declaration.
            interimV3Object = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                              DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' The final V30toV421 stage produces the V4.2.1 device data that is returned to the
            ' caller.
            interimV4Object = V30toV421.CConvertDevice.DataDataToV421(interimV3Object)

            Return interimV4Object

        End Function

    End Class

End Namespace
