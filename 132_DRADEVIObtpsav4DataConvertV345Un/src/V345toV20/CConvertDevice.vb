' Converts V345 device data objects down to the V20 data object types used by the v2 layer.
' DeviceToV20 builds the V20 device by copying fields one by one. DataDataToV20 reaches V20 in
' steps: it passes the value through the V30 converter, then the V23 converter, then the V23toV20
' converter, and each step's output feeds the next.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV20
    Public Class CConvertDevice


#Region " DeviceToV20 "        
        ''' <summary>
        ''' CDeviceブレッド層で使用しているDeviceをDeviceV20に変換
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>[Desc]DataObject.CDevice[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV345.CDevice) As DataObject.CDevice
            ' A fresh V20 object is built on every call, so the result never shares an instance
            ' with the source. Any member not copied below keeps whatever value the constructor
            ' gives it, and reading _Device's properties throws if _Device is Nothing.
            Dim tmpDeviceV3 As New DataObject.CDevice

            tmpDeviceV3.FWVersion = _Device.FWVersion
            tmpDeviceV3.HostAddress = _Device.HostAddress
            tmpDeviceV3.MacAddress = _Device.MacAddress
            tmpDeviceV3.ModelName = _Device.ModelName
            tmpDeviceV3.SysName = _Device.SysName
            tmpDeviceV3.SysObjectId = _Device.SysObjectId

            Return tmpDeviceV3
        End Function

#End Region

#Region " DataDataToV20 "
        ''' <summary>
        ''' Device.CDevice(デバイス機種を含むデータを取得/設定するためのクラス)をDeviceV20形式へ変換する
        ''' </summary>
        ''' <param name="source">[Desc.Device.CDeviceData][Para]変換元インスタンス[/Para][/Desc]</param>
        ''' <returns>[Desc.Device.DeviceData.CDevice][Para]変換先インスタンス(deviceV20)[/Para][/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV345.Device.CDeviceData) As DataObject.Device.CDeviceData
            ' The innermost call runs first, converting V345 to V30 and then V30 to V23; the V23
            ' result is then handed to the V23toV20 converter on the next line.
            Dim tmpDeviceV23 As v2.DataObjectV23.Device.CDeviceData = UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(UnityToUnity.V345toV30.CConvertDevice.DataDataToV30(source))
            Dim tmpDevice As DataObject.Device.CDeviceData = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(tmpDeviceV23)
            Return tmpDevice
        End Function
#End Region

    End Class
End Namespace
