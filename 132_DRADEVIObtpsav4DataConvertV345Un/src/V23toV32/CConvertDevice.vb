' Converts a whole 2.3 device, or its device data, to 3.2 by calling the 3.2 conversion library's
' V23toV32 converter directly. Unlike the sibling classes, it builds no 3.0 intermediate.
Namespace V23toV32

    ''' <summary>
    '''データオブジェクトバージョン2.3→3.2変換モジュールクラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイスデータバージョン2.3→3.2変換メソッドです
        ''' </summary>
        ''' <param name="_Device">変換元のデバイスデータを格納たオブジェクトをセットします</param>
        ''' <returns>変換先のデバイスデータオブジェクトが返ります</returns>
        Public Shared Function DeviceToV32(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV32.CDevice

            ' The result is assigned to the function name instead of being returned, and nothing
            ' runs after this assignment.
            DeviceToV32 = v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DeviceToV32(_Device)

        End Function

        ''' <summary>
        ''' デバイスデータバージョン2.3→3.2変換メソッドです
        ''' </summary>
        ''' <param name="source">変換元のデバイスデータを格納たオブジェクトをセットします</param>
        ''' <returns>変換先のデバイスデータオブジェクトが返ります</returns>
        Public Shared Function DataDataToV32(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV32.Device.CDeviceData

            ' This is a single delegated call, so no intermediate version of the device data is
            ' created here.
            DataDataToV32 = v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DataDataToV32(source)

        End Function


    End Class


End Namespace
