' Converts a whole device record from V2 to V53. DevicetoV53 copies five identifying fields
' straight across, with no intermediate models. DataDatatoV53 sends the device data through the
' V20-to-V23 and V23-to-V30 converters, then hands the V30 result, the application options and the
' monochrome flag to the V30-to-V53 converter. The imported AppOption namespace provides
' CAppOption.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV53
Public Class CConvertDevice

#Region "Convertメソッド"
    ''' <summary>
    ''' CDeviceのV20 -> V53データコピー
    ''' </summary>
    ''' <param name="_Device">変換元のデータオブジェクト</param>
    ''' <returns>変換後のデータオブジェクト</returns>
    ''' <remarks>V2とV30のDataObjectパラメータ振り分け処理を呼び出す</remarks>
    Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

        '変換後のオブジェクトを生成
        Dim _v4Device As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

        ' Only these five fields are set. Every other member of the new V53 CDevice keeps whatever
        ' its constructor gives it.
        With _v4Device
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
        End With

        Return _v4Device
    End Function


    ''' <summary>
    ''' CDeviceDataのV20 -> V53データコピー
    ''' </summary>
    ''' <param name="source">変換元のデータオブジェクト</param>
    ''' <returns>変換後のデータオブジェクト</returns>
    ''' <remarks>V2とV30のDataObjectパラメータ振り分け処理を呼び出す</remarks>
    Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
        Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        ' DataDataToV23 runs first, and its result feeds DataDataToV30. oAppOption and
        ' IsMonochrome are not seen by either of these stages, only by the final call.
        dest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(dest, oAppOption, IsMonochrome)
    End Function
#End Region

End Class
End Namespace
