' Converts v5.3 device objects to their v2.0 form. DeviceToV20 builds a new v2.0 device header by
' copying six identity fields straight across. DataDataToV20 converts the full device data in
' three hops: the v5.3-to-v3.0 converter runs first, its output goes to the v3.0-to-v2.3
' converter, and that result goes to the v2.3-to-v2.0 converter. Both methods are Shared and keep
' no state between calls.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports ObjV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports ObjV20 = DRADEVIO.bt.psa.v2.DataObject
Imports ConvV53toV30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30
Imports ConvV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23
Imports ConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V53toV20
Public Class CConvertDevice

    ''' <summary>
    ''' 基本情報を変換する
    ''' </summary>
    ''' <param name="_Device">変換元装置情報</param>
    ''' <returns>変換後装置情報</returns>
    Public Overloads Shared Function DeviceToV20(ByVal _Device As ObjV53.CDevice) As ObjV20.CDevice

        ' Only the six identity fields copied below are set, so every other member of the v2.0
        ' device keeps the default its constructor gives.
        Dim oDevice As New ObjV20.CDevice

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
    ''' 装置データをV2.0のデータオブジェクトに変換する
    ''' </summary>
    ''' <param name="source">変換元データオブジェクト</param>
    ''' <param name="oAppOption">アプリケーションオプションクラス</param>
    ''' <returns>変換後装置データオブジェクト</returns>
    Public Overloads Shared Function DataDataToV20(ByVal source As ObjV53.Device.CDeviceData _
                                                , ByVal oAppOption As CAppOption) As ObjV20.Device.CDeviceData

        'V3.0を経由してV2.3の装置データオブジェクトに変換
        Dim oWork As ObjV23.Device.CDeviceData = ConvV30toV23.CConvertDevice.DataDataToV23(ConvV53toV30.CConvertDevice.DataDataToV30(source, oAppOption))

        ' The v2.3-to-v2.0 converter's DataDataToV23 turns the v2.3 data into the v2.0 object
        ' returned here. oAppOption reaches only the first, v5.3-to-v3.0 hop.
        Return ConvV23toV20.CConvertDevice.DataDataToV23(oWork)

    End Function

End Class
End Namespace
