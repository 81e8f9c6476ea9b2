' Forwards whole-device conversions from V23 to V30 to the v3 library's V23toV30.CConvertDevice
' and returns its results unchanged.
Imports v2 = DRADEVIO.bt.psa.v2
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V23toV30
#Region " CConvertDevice "

    ''' <summary>
    ''' CConvertDeviceクラスコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice


        ''' <summary>
        ''' 指定されたCDeviceオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30 _
                            (ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice
            ' The full V23 device object goes straight to the library, and no pre- or
            ' post-processing happens here.
            DeviceToV30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

        End Function

        ''' <summary>
        ''' 指定されたCDeviceDataオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30 _
                            (ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
            ' Converts the device data part only; the result is whatever the library's
            ' DataDataToV30 returns.
            DataDataToV30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        End Function


    End Class

#End Region

End Namespace
