' Converts device data from v2.0 to v3.2 by forwarding each call to the class of the same name in
' DataConvertV32.UnityToUnity.V20toV32, and adds no logic of its own.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV32

#Region " CConvertDevice"
    ''' <summary>デバイス一覧変換クラス</summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' 個別要素変換
        ''' </summary>
        Public Shared Function DeviceToV32(ByVal _Device As DataObject.CDevice) As DataObjectV32.CDevice

            ' The input and the result are passed through as they are.
            Return DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DeviceToV32(_Device)

        End Function

        ''' <summary>
        ''' 個別要素変換
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal source As DataObject.Device.CDeviceData) As DataObjectV32.Device.CDeviceData

            Return DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DataDataToV32(source)

        End Function

    End Class
#End Region

End Namespace
