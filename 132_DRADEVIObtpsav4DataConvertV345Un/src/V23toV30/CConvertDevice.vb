' Converts a whole V23 device, or just its device data, to V30 by delegating to the V23toV30
' CConvertDevice methods in the v3 DataConvertV30 library.
Namespace V23toV30
''' <summary>
''' 構造体を変換するためのウィザードクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice
    ''' <summary>
    ''' CDeviceをV30に変換します。
    ''' </summary>
    ''' <param name="_Device">変換するCDevice</param>
    ''' <returns>保存した情報を含んだCDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice

        Dim v30Ret As v3.DataObjectV30.CDevice
        ' No destination is taken; the V30 device returned by the delegate is the result.
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

        Return v30Ret
    End Function

    Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData

        Dim v30Ret As v3.DataObjectV30.Device.CDeviceData
        ' Converts only the CDeviceData part, with source forwarded unchanged.
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        Return v30Ret
    End Function

End Class
End Namespace
