Namespace V521toV42
    ''' <summary>
    ''' V5.2.1のデバイス情報をV4.2へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報を変換する
        ''' </summary>
        Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            ' The V5.3 device built by the first stage is handed directly to the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV42.CConvertDevice.DeviceToV42(V521toV53.CConvertDevice.DeviceToV53(_Device))
        End Function

        ''' <summary>
        ''' デバイスデータを変換する
        ''' </summary>
        Public Shared Function DataDataToV42(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            ' _AppOption is passed to both stages. The first stage also receives a fixed False as
            ' its third argument.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV42.CConvertDevice.DataDataToV42(V521toV53.CConvertDevice.DataDataToV53(_DeviceData, _AppOption, False), _AppOption)
        End Function

    End Class
End Namespace
