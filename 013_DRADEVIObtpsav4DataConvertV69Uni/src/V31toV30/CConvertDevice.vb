' Converts V31 device data to V30 by delegating to the v3 DataConvertV31 library. DeviceToV30
' handles a complete device, and DataDataToV30 handles the device-data object built on the initial
' setup screen. Neither method adds logic beyond the call.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30
Imports V30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V31toV30
    Public Class CConvertDevice
        ''' <summary>
        ''' バージョンV31の装置情報をバージョンV30に変換する
        ''' </summary>
        ''' <param name="_Device">バージョンV31の装置情報</param>
        ''' <returns>バージョンV30の装置情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(_Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        ''' <summary>
        ''' イニシャルセットアップ画面で作成した設定情報をバージョンV30に変換する
        ''' </summary>
        ''' <param name="source">イニシャルセットアップ画面で作成した設定情報</param>
        ''' <returns>バージョンV30の設定情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' Works on a CDeviceData rather than a CDevice, converting the setup settings alone.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
