' Converts device data from the V4.2 object model to the V2.0 model in two ways. DeviceToV20
' copies six identity fields straight into a new V2.0 object. DataDataToV20 instead chains three
' existing converters, V4.2 to V3.0, V3.0 to V2.3, then V2.3 to V2.0, building each intermediate
' model in turn.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V42toV20
Public Class CConvertDevice

#Region "変換関数（DeviceCrawley 結果表示用）"
    '******************************************************
    'ＤｅｖｉｃｅのV4.1-V2.0変換処理
    '******************************************************
    ''' <summary>
    ''' Deviceデータをコピーする
    ''' </summary>
    ''' <param name="_Device">コピー元Device</param>
    ''' <returns>コピーしたDevice</returns>
    ''' <remarks>
    ''' ①変換元の要素を変換先にコピーする
    ''' ②コピーしたＤｅｖｉｃｅインスタンスを返す
    ''' </remarks>
    Public Shared Function DeviceToV20(ByVal _Device As DataObjectV42.CDevice) As DataObjectV2.CDevice

        ' A new V2.0 object is created for every call, so the source is only read; a Nothing
        ' _Device throws at the first property read below.
        Dim _retDevice As New DataObjectV2.CDevice

        _retDevice.FWVersion = _Device.FWVersion
        _retDevice.HostAddress = _Device.HostAddress
        _retDevice.MacAddress = _Device.MacAddress
        _retDevice.ModelName = _Device.ModelName
        _retDevice.SysName = _Device.SysName
        _retDevice.SysObjectId = _Device.SysObjectId

        Return _retDevice

    End Function

    Public Shared Function DataDataToV20(ByVal source As DataObjectV42.Device.CDeviceData) As DataObjectV2.Device.CDeviceData

        ' The nested calls run inside out: V4.2 to V3.0 first, then V3.0 to V2.3.
        Dim destV23 As DataObjectV23.Device.CDeviceData = DataConvertV42.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DataConvertV42.UnityToUnity.V42toV30.CConvertDevice.DataDataToV30(source))
        ' The final stage is the method named DataDataToV23 under V23toV20, and its result is
        ' returned unchanged.
        Return DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(destV23)

    End Function

#End Region

End Class

End Namespace
