' Turns V5.0 device objects into V2.0 ones in two ways. DeviceToV20 builds the V2.0 object itself
' by copying six identity fields across. DataDataToV20 instead passes device data through three
' chained converters (V5.0 to V3.0, V3.0 to V2.3, V2.3 to V2.0), so it has no field mapping of its
' own.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device

Imports PlugInInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V50toV20
Public Class CConvertDevice

#Region "<< Declare >>"
#Region "From V5.0"
    ''' <summary>
    ''' V2.0 デバイスクラスへの変換
    ''' </summary>
    ''' <param name="_Device">デバイスクラス</param>
    ''' <returns>V2.0 デバイスクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

        ' A fresh V2.0 object is made on every call, so the result is never the source object
        ' itself.
        Dim oDevice As New DRADEVIO.bt.psa.v2.DataObject.CDevice

        With oDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return oDevice
    End Function

    ''' <summary>
    ''' デバイス情報 変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, _
                                         ByVal oAppOption As PlugInInterface.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
        '↓ 2014/12 統合運用対応
        Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption))

        ' The app option only reaches the V5.0 to V3.0 step. The later steps see just that step's
        ' output, and the returned object is whatever the last stage produces.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V23)
        '↑ 2014/12 統合運用対応
    End Function

#End Region
#End Region

End Class
End Namespace
