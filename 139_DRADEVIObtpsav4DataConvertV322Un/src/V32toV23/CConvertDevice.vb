' Converts a V3.2 device, or only its device data, into V2.3 objects by forwarding to
' DataConvertV32.UnityToUnity.V32toV23.CConvertDevice. Under Option Strict On, each delegate
' result must already be of the declared V2.3 type.
Option Strict On

Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports ConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23
Namespace V32toV23

Public Class CConvertDevice

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    ''' <param name="_Device">変換元の内容</param>
    ''' <returns>変換した内容を返す</returns>
    Public Shared Function DeviceToV23(ByVal _Device As DataObjectV32.CDevice) As DataObjectV23.CDevice

        ' The whole device object is handed over in one call; this class does no work of its own
        ' on it.
        Return ConvertV32.CConvertDevice.DeviceToV23(_Device)

    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    ''' <param name="source">変換元のCDeviceDataオブジェクト</param>
    ''' <returns>V23に変換したCDeviceDataオブジェクトを返す</returns>
    Public Shared Function DataDataToV23(ByVal source As DataObjectV32.Device.CDeviceData) As DataObjectV23.Device.CDeviceData
        ' source is passed on untouched, and the returned object is the delegate's.
        Return ConvertV32.CConvertDevice.DataDataToV23(source)

    End Function

End Class
End Namespace
