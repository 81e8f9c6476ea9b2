' Converts device data from the 4.1 object model to the 2.3 model in two ways. The
' collection-level device is copied field by field into a fresh 2.3 object, while device data goes
' through the 3.0 model: first 4.1 to 3.0, then 3.0 to 2.3. Neither method keeps state, so they
' can be called in any order.
Imports CObject41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports CObject23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CDevice41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports CDevice30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports CDevice23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports CConv41to30 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30
Imports CConv30to23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V41toV23
    ''' <summary>
    ''' デバイスコレクション・デバイス転送(4.1→2.3)
    ''' </summary>
    Public Class CConvertDevice

        ' コレクション・デバイス
        Public Overloads Shared Function DeviceToV23(ByVal _Device As CObject41.CDevice) As CObject23.CDevice
            ' コレクション・デバイス代行取得
            Dim chkDestDeviceList As New CObject23.CDevice()

            ' Only these six properties are copied; every other property of the new 2.3 object
            ' stays as its constructor left it.
            With chkDestDeviceList
                ' デバイスコレクション
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return chkDestDeviceList
        End Function

        ''' <summary>
        ''' デバイスコレクション・デバイス転送(4.1→2.3)
        ''' </summary>
        ''' <param name="source">転送元デバイス</param>
        Public Overloads Shared Function DataDataToV23(ByVal source As CDevice41.CDeviceData) As CDevice23.CDeviceData

            ' V30を介して2.3へ変換する
            Dim serviceDataV30 As CDevice30.CDeviceData = CConv41to30.CConvertDevice.DataDataToV30(source)
            Return CConv30to23.CConvertDevice.DataDataToV23(serviceDataV30)

        End Function

    End Class
End Namespace
