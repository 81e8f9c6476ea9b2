' Turns V5.3 device data into V2.0 data objects. DeviceToV20 copies the device identity values
' straight across. DataDataToV20 gets there in three steps: V5.3 to V3.0, then V3.0 to V2.3, then
' V2.3 to V2.0, with each step done by its own converter and each result fed into the next.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports v2Device = DRADEVIO.bt.psa.v2.DataObject.CDevice
''' <summary>
''' クラスオブジェクト【Device】の変換処理
''' </summary>
''' <remarks></remarks>
Namespace V53toV20
Public Class CConvertDevice
    ''' <summary>
    '''  Deviceオブジェクトを据変換
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV20(ByVal _Device As DataObjectV53.CDevice) As v2Device
        'ターゲットオブジェクトを定義
        Dim Target As New v2Device
        ' The six identity values are assigned one to one with no checks, so each target field
        ' holds exactly what the source field held; a Nothing _Device throws on the first of these
        ' reads.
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
    ''' Deviceデータのすべてをを据変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData,
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
        ' oAppOption is used only by the V5.3-to-V3.0 step; its V3.0 result goes straight into the
        ' V3.0-to-V2.3 converter, and neither later step gets the option.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
        ' The last step's result is returned unchanged, so any Nothing or empty parts it leaves
        ' reach the caller as they are.
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(sourceAsV23))

    End Function

End Class
End Namespace
