' Converts V322 device objects to V23. DeviceToV23 copies identifying fields directly, while
' DataDataToV23 sends device data through an intermediate V40 form.
Imports fromV22 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports fromV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V322toV23
Public Class CConvertDevice
    ''' <summary>
    ''' device情報を孫にコンバートする
    ''' </summary>
    ''' <param name="_Device">コンバート前インスタンス</param>
    ''' <returns>コンバート後インスタンス</returns>
    ''' <history>2010/09/27 V22 変換対応</history>
    Public Shared Function DeviceToV23(ByVal _Device As fromV322.CDevice) As fromV22.CDevice
        ' A fresh V23 device is built and only these six fields are copied, so any other V23
        ' members keep their constructor defaults. A Nothing _Device fails on the first property
        ' read.
        Dim _v23Device As New fromV22.CDevice
        _v23Device.FWVersion = _Device.FWVersion
        _v23Device.HostAddress = _Device.HostAddress
        _v23Device.MacAddress = _Device.MacAddress
        _v23Device.ModelName = _Device.ModelName
        _v23Device.SysName = _Device.SysName
        _v23Device.SysObjectId = _Device.SysObjectId
        Return _v23Device
    End Function
    ''' <summary>
    ''' データデータをv23にコンバートする。
    ''' </summary>
    ''' <param name="source">コンバート元データ</param>
    ''' <returns>コンバート先データ</returns>
    ''' <history>2012/01/05 v22 変換作成</history>
    Public Shared Function DataDataToV23(ByVal source As fromV322.Device.CDeviceData) As fromV22.Device.CDeviceData
        ' The V322toV40 step builds V40 device data first, and its result feeds the fully
        ' qualified V40toV23 converter.
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.CConvertDevice.DataDataToV23(V322toV40.CConvertDevice.DataDataToV40(source))
    End Function

End Class
End Namespace
