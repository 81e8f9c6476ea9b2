Namespace V521toV34
    ''' <summary>
    ''' V5.2.1のデバイス情報をV3.4へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報を変換する
        ''' </summary>
        Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
            ' The V5.3 device built by the first stage is handed directly to the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV34.CConvertDevice.DeviceToV34(V521toV53.CConvertDevice.DeviceToV53(_Device))
        End Function

        ''' <summary>
        ''' デバイスデータを変換する
        ''' </summary>
        Public Shared Function DataDataToV34(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
            ' _AppOption is passed to both stages. The first stage also receives a fixed False as
            ' its third argument.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV34.CConvertDevice.DataDataToV34(V521toV53.CConvertDevice.DataDataToV53(_DeviceData, _AppOption, False), _AppOption)
        End Function

    End Class
End Namespace
