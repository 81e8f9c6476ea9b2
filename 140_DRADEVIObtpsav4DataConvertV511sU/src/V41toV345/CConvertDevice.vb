' Converts a whole V4.1 device object, or only its device data part, to the V3.4.5 shape by
' forwarding each call to the same-named method in
' DataConvertV41.UnityToUnity.V41toV345.CConvertDevice and returning that result unchanged.
Option Explicit On 


Namespace V41toV345

    ''' <summary>
    ''' CBase部分に影響する処理を行うクラス()
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' CConvertBase情報に影響する処理を行う
        ''' </summary>
        ''' <param name="_Device">変換元インスタンス</param>
        ''' <returns>変換後共通部分情報インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV345(ByVal _Device As DataObjectV41.CDevice) As DataObjectV345.CDevice
            ' Whole-device entry point; the returned object is exactly what the delegate builds.
            Return DataConvertV41.UnityToUnity.V41toV345.CConvertDevice.DeviceToV345(_Device)
        End Function


        ''' <summary>
        ''' Device Data情報を作成する
        ''' </summary>
        ''' <param name="_DeviceData">Convert元インスタンス</param>
        ''' <returns>Convertされた共通部分情報クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV345(ByVal _DeviceData As DataObjectV41.Device.CDeviceData) _
                                            As DataObjectV345.Device.CDeviceData
            ' Converts only the CDeviceData part; the method name DataDataToV345 matches the
            ' delegate's, so callers use that spelling.
            Return DataConvertV41.UnityToUnity.V41toV345.CConvertDevice.DataDataToV345(_DeviceData)
        End Function

    End Class

End Namespace
