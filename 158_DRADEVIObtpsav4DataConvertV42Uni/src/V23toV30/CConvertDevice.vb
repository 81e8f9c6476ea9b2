' Converts a whole v2.3 device object, or only its device data, to the v3.0 model by forwarding to
' the CConvertDevice converter in DataConvertV30's V23toV30 namespace. The class adds no logic of
' its own.
Option Strict On
Option Explicit On
Option Infer Off


Namespace V23toV30
Public Class CConvertDevice


    ''' <summary>
    ''' デバイス情報をバックアップデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="_Device">移し変え元オプション情報</param>
    ''' <returns>変換後のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

        ' Delegates the full device conversion and returns the delegate's v3.0 device unchanged.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
    End Function

    ''' <summary>
    ''' デバイス情報をバックアップデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元オプション情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

        ' Converts only the device-data part, with no caller-supplied destination.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
    End Function


End Class
End Namespace
