Namespace V401toV41
''' <summary>
''' Class Name : CConvertDevice
''' Class Outline : Device情報変換クラス
''' Create Date : 20100525
''' Update Date : 
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' DataObjectV41のDevice情報に変換する
    ''' </summary>
    Public Shared Function DeviceToV41(ByVal _Device As DataObjectV401.CDevice) As DataObjectV41.CDevice

        ' This converts the whole device. The DataConvertV41 converter does the work, and its
        ' result is returned unchanged.
        DeviceToV41 = DataConvertV41.UnityToUnity.V401toV41.CConvertDevice.DeviceToV41(_Device)

    End Function

    ''' <summary>
    ''' DataObjectV41のDeviceData情報に変換する
    ''' </summary>
    ''' <param name="_DeviceData">Public_Address</param>
    Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV401.Device.CDeviceData) As DataObjectV41.Device.CDeviceData

        ' This converts only the device data part, not the whole device.
        DataDataToV41 = DataConvertV41.UnityToUnity.V401toV41.CConvertDevice.DataDataToV41(_DeviceData)

    End Function

End Class
End Namespace
