' Converts V5.2.1 device objects to V3.4.5 by feeding the V521toV53 converter into the
' V53-to-V3.4.5 one. Both methods follow this order, and neither keeps state between calls.
Namespace V521toV345
    ''' <summary>
    ''' V5.2.1のデバイス情報をV3.4.5へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報を変換する
        ''' </summary>
        Public Shared Function DeviceToV345(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
            ' The V5.3 device built by the first stage is handed directly to the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV345.CConvertDevice.DeviceToV345(V521toV53.CConvertDevice.DeviceToV53(_Device))
        End Function

        ''' <summary>
        ''' デバイスデータを変換する
        ''' </summary>
        Public Shared Function DataDataToV345(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData
            ' _AppOption is passed to both stages. The first stage also receives a fixed False as
            ' its third argument.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV345.CConvertDevice.DataDataToV345(V521toV53.CConvertDevice.DataDataToV53(_DeviceData, _AppOption, False), _AppOption)
        End Function

    End Class
End Namespace
