Imports DRADEVIO.bt.psa.v3

Namespace V31toV30
''' <summary>
''' デバイス情報のバージョン変換を行うためのメソッドを集約する。
'''
''' 3.0 2011.12.26
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice


    ''' <summary>
    ''' CDeviceをV3.0のオブジェクトに変換する
    ''' </summary>
    ''' <param name="_Device">変換元CDevice</param>
    ''' <returns>変換先CDevice（V3.0）</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV30(ByVal _Device As DataObjectV31.CDevice) As DataObjectV30.CDevice
        ' Whole-device conversion to V3.0 is forwarded to the v3 converter, and nothing is added
        ' to its result here.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)
    End Function

    ''' <summary>
    ''' Data/CDeviceDataをV3.0に変換する
    ''' </summary>
    ''' <param name="source">変換元 Data/CDeviceData</param>
    ''' <returns>変換先 Data/CDeviceData(V3.0)</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV30(ByVal source As DataObjectV31.Device.CDeviceData) As DataObjectV30.Device.CDeviceData
        ' Only the device data part, forwarded the same way.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)
    End Function
End Class
End Namespace
