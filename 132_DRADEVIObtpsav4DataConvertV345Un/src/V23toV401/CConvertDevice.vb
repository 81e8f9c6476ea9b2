' Converts a whole V23 device, or its data part, to the V401 format. Unlike the per-item classes,
' this does not chain through V30 here: it calls the DataConvertV401 V23toV401 converter directly
' and returns its result.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23toV401
''' <summary>
''' JOB機器管理情報の現行形式変換クラス
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' V4.01形式へ変換
    ''' </summary>
    Public Shared Function DeviceToV401(ByVal _Device As DataObjectV23.CDevice) As DataObjectV401.CDevice

        Dim _V401 As DataObjectV401.CDevice = DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DeviceToV401(_Device)

        Return (_V401)

    End Function

    Public Shared Function DataDataToV401(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV401.Device.CDeviceData

        Dim _V401 As DataObjectV401.Device.CDeviceData = DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DataDataToV401(source)

        Return (_V401)

    End Function

End Class
End Namespace
