Namespace V401toV40
''' <summary>
''' Class Name : CConvertDevice
''' Class Outline : Device情報変換クラス
''' Create Date : 20091102
''' Update Date : 
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' DataObjectV40のDevice情報に変換する
    ''' </summary>
    Public Shared Function DeviceToV40(ByVal _Device As DataObjectV401.CDevice) As DataObjectV40.CDevice

        ' This converts the whole device. The DataConvertV401 converter does the work, and its
        ' result is returned unchanged.
        DeviceToV40 = DataConvertV401.UnityToUnity.V401toV40.CConvertDevice.DeviceToV40(_Device)

    End Function

    ''' <summary>
    ''' DataObjectV40のDeviceData情報に変換する
    ''' </summary>
    ''' <param name="_DeviceData">Public_Address</param>
    Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV401.Device.CDeviceData) As DataObjectV40.Device.CDeviceData

        ' This converts only the device data part, not the whole device.
        DataDataToV40 = DataConvertV401.UnityToUnity.V401toV40.CConvertDevice.DataDataToV40(_DeviceData)

    End Function

End Class
End Namespace
