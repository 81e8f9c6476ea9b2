' Converts a whole V2.3 device, or only its device data, into V3.2 objects by returning what
' V3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice produces for the same argument.
Namespace V23toV32
''' <summary>デバイス情報の変換</summary>
''' <remarks></remarks>
Public Class CConvertDevice
    ''' <summary>デバイス情報(Ver.2.3→Ver3.2)</summary>
    ''' <param name="_Device">旧デバイス情報</param>
    ''' <returns>新デバイス情報</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV32(ByVal _Device As V2.DataObjectV23.CDevice) As V3.DataObjectV32.CDevice

        ' No destination object is taken, so the V3.2 device is always the one the delegate
        ' creates and returns.
        Return V3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DeviceToV32(_Device)

    End Function

    ''' <summary>デバイスデータ(Ver.2.3→Ver.3.2)</summary>
    ''' <param name="source">旧デバイスデータ</param>
    ''' <returns>新デバイスデータ</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function DataDataToV32(ByVal source As V2.DataObjectV23.Device.CDeviceData) As V3.DataObjectV32.Device.CDeviceData

        Return V3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DataDataToV32(source)

    End Function

End Class
End Namespace
