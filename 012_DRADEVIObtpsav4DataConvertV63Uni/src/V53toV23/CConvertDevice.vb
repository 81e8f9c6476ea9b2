' Turns V5.3 device data into V2.3 objects. DeviceToV23 copies six device identity values
' directly. DataDataToV23 converts the full device data in two steps, V5.3 to V3.0 and then V3.0
' to V2.3.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports v2Device = DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
Imports v3Device = DRADEVIO.bt.psa.v3.DataObjectV30
''' <summary>
''' v5.3 To v2.3の変換処理
''' </summary>
''' <remarks></remarks>
Namespace V53toV23
Public Class CConvertDevice

    ''' <summary>
    ''' Deviceオブジェクトを据変換
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV23(ByVal _Device As CDevice) As v2Device
        'ターゲットオブジェクトを定義
        Dim Target As New v2Device
        ' The identity values are copied one to one without checks, and a Nothing _Device throws
        ' on the first read.
        Target.FWVersion = _Device.FWVersion
        Target.HostAddress = _Device.HostAddress
        Target.MacAddress = _Device.MacAddress
        Target.ModelName = _Device.ModelName
        Target.SysName = _Device.SysName
        Target.SysObjectId = _Device.SysObjectId
        '変換処理
        Return (Target)
    End Function

    ''' <summary>
    ''' Deviceの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV23(ByVal source As Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
        ' oAppOption is used only by the V5.3-to-V3.0 step; the V3.0-to-V2.3 step does not get it.
        Dim sourceAsV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)
        ' The V2.3 device data from the last step is returned unchanged.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(sourceAsV30)
    End Function

End Class
End Namespace
