' Converts v20 device objects to v72. DevicetoV72 copies the identifying fields directly, while
' DataDatatoV72 sends the device data through the v20-to-v23 and v23-to-v30 converters before the
' final v30-to-v72 step.
Imports DRADEVIO.bt.psa.v4

Namespace V20toV72

    ''' <summary>
    ''' V20 To V72 の変換を行うクラス※V20を直接操作する場合はこちらを使用する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV72(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice

            ' Builds a new v72 device and copies exactly five fields: firmware version, host
            ' address, MAC address, model name and system name. Any other v72 field keeps the
            ' value its constructor gives it, and a Nothing argument raises a
            ' NullReferenceException when the first field is read.
            Return New DRADEVIO.bt.psa.v4.DataObjectV72.CDevice With {.FWVersion = _Device.FWVersion, _
                                                                           .HostAddress = _Device.HostAddress, _
                                                                           .MacAddress = _Device.MacAddress, _
                                                                           .ModelName = _Device.ModelName, _
                                                                           .SysName = _Device.SysName}
        End Function

        ''' <summary>
        ''' DeviceDataの変換
        ''' </summary>
        ''' <param name="source">変換元 ※V30以降は nothingをいれる</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">単色対応機か否か</param>
        ''' <returns></returns>
        ''' <remarks>変換元の情報を初期値として変換しつつ、変換した結果を返す</remarks>
        Public Shared Function DataDatatoV72(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData

            ' The innermost call runs first; oAppOption and IsMonochrome are not given to the v23
            ' or v30 stages and reach only the final v30-to-v72 conversion.
            Return V30toV72.CConvertDevice.DataDatatoV72(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(
                 DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)
                ), oAppOption, IsMonochrome)
        End Function

    End Class

End Namespace
