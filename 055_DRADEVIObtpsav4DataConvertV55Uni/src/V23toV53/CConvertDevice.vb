' Converts device data from V23 to V53. The device header is copied field by field here without
' passing through V30. The device data part is converted to V30 first, then to V53 together with
' the application option and the monochrome flag.
Namespace V23toV53
Public Class CConvertDevice

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  デバイスデータ V23 から V53 に変換する.
    ''' </summary>
    ''' <param name="_Device">デバイスデータクラス V23</param>
    ''' <returns>デバイスデータクラス V53</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
        ' Only the six values below are copied, and every other member of the new V53 device keeps
        ' its default. A Nothing _Device throws NullReferenceException at the first copy.
        Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice()
        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId
        Return objDevice
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  デバイスデータ　データ部クラス　V23 から V53 に変換する.
    ''' </summary>
    ''' <param name="source">デバイスデータ　データ部クラス V23</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <param name="IsMonochrome">モノクロ機の場合 True</param>
    ''' <returns>デバイスデータ　データ部クラス V53</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
        Dim objV30Data As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData()
        ' The V23-to-V30 step takes only the source data and yields the V30 intermediate used
        ' below.
        objV30Data = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        ' oAppOption and IsMonochrome are needed only by the V30-to-V53 stage, so they are passed
        ' there and not to the first stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(objV30Data, oAppOption, IsMonochrome)
    End Function

End Class
End Namespace
