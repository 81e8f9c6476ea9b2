' Converts a whole V23 CDevice, or just its CDeviceData, to V41 by delegating to the V23-to-V41
' CConvertDevice converter in DataConvertV41.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Namespace V23toV41
    Public Class CConvertDevice
        ''' <summary>
        ''' 新しい構成に変換する
        ''' </summary>
        Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
            'V23→V41
            Dim DataTmp1 As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice = DataConvertV41.UnityToUnity.V23toV41.CConvertDevice.DeviceToV41(_Device)
            ' The V41 CDevice returned by that converter is passed back directly.
            Return DataTmp1
        End Function

        ''' <summary>
        ''' デバイス情報のコンバート
        ''' </summary>
        Public Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
            'V23→V41
            Dim DataTmp1 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData = DataConvertV41.UnityToUnity.V23toV41.CConvertDevice.DataDataToV41(source)
            ' DataDataToV41 does the same for the device data part alone, returning the
            ' converter's result as is.
            Return DataTmp1
        End Function

    End Class
End Namespace
