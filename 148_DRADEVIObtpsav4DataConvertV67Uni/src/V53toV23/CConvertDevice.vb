' Converts v5.3 device objects to v2.3. DeviceToV23 builds a new v2.3 device header by copying six
' identity fields. DataDataToV23 converts the full device data by way of v3.0 and applies the
' application options only in the v5.3-to-v3.0 step.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports ObjV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports ConvV53toV30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30
Imports ConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V53toV23
Public Class CConvertDevice

    ''' <summary>
    ''' 基本情報を変換する
    ''' </summary>
    ''' <param name="_Device">変換元装置情報</param>
    ''' <returns>変換後装置情報</returns>
    Public Overloads Shared Function DeviceToV23(ByVal _Device As ObjV53.CDevice) As ObjV23.CDevice

        ' Only the six fields below are copied, so other v2.3 members keep their constructor
        ' defaults.
        Dim oDevice As New ObjV23.CDevice

        ' FWバージョンは格納する
        oDevice.FWVersion = _Device.FWVersion

        'IP は格納する
        oDevice.HostAddress = _Device.HostAddress

        'MAC は格納する
        oDevice.MacAddress = _Device.MacAddress

        ' 型番は格納する
        oDevice.ModelName = _Device.ModelName

        ' SysName は格納する
        oDevice.SysName = _Device.SysName

        ' SysObjectId は格納する
        oDevice.SysObjectId = _Device.SysObjectId

        Return oDevice

    End Function

    ''' <summary>
    ''' 装置データをV2.3のデータオブジェクトに変換する
    ''' </summary>
    ''' <param name="source">変換元データオブジェクト</param>
    ''' <param name="oAppOption">アプリケーションオプションクラス</param>
    ''' <returns>変換後装置データオブジェクト</returns>
    Public Overloads Shared Function DataDataToV23(ByVal source As ObjV53.Device.CDeviceData _
                                                , ByVal oAppOption As CAppOption) As ObjV23.Device.CDeviceData

        'V3.0の装置データオブジェクト
        Dim oWork As ObjV30.Device.CDeviceData = ConvV53toV30.CConvertDevice.DataDataToV30(source, oAppOption)

        ' The v3.0 data goes to the v3 library's V30toV23 converter, which is given no options
        ' object.
        Return ConvV30toV23.CConvertDevice.DataDataToV23(oWork)

    End Function

End Class
End Namespace
