' Converts a whole device object, or just its device data, from v4.0 to v3.1. Each method forwards
' to the same-named DataConvertV40 V40toV31 CConvertDevice method and returns the result
' unchanged.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31
    Public Class CConvertDevice

#Region "デバイス情報クラスを変換 v4.0 → v3.1"

        ''' <summary> v4.0 → v3.1 </summary>
        Public Shared Function DeviceToV31(ByVal _Device As DataObjectV40.CDevice) As DataObjectV31.CDevice

            Dim dest As DataObjectV31.CDevice = DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DeviceToV31(_Device)

            ' 作成した出力先を返す
            Return dest

        End Function

        ''' <summary>
        ''' This is the narrower entry point: it converts only the CDeviceData part, using the same
        ''' delegate class that DeviceToV31 uses.
        ''' </summary>
        Public Shared Function DataDataToV31(ByVal _DeviceData As DataObjectV40.Device.CDeviceData) As DataObjectV31.Device.CDeviceData

            Dim dest As DataObjectV31.Device.CDeviceData = DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DataDataToV31(_DeviceData)

            ' 作成した出力先を返す
            Return dest

        End Function

#End Region


    End Class
End Namespace
