' Converts device data from V23 to V40. Basic device identity is copied field by field, while the
' device data object is passed through the V23-to-V30 converter and then the V30-to-V40 converter.
Option Strict On
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV40
Public Class CConvertDevice

    ''' <summary>
    ''' Deviceデータを変換する
    ''' </summary>
    ''' <param name="_Device">変換元のDeviceデータ</param>
    ''' <returns>変換後のDeviceデータ</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function DeviceToV40(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV40.CDevice
        Dim data As New v4.DataObjectV40.CDevice

        ' Six identity properties are copied directly with no V30 step. A Nothing _Device makes
        ' this first access throw a NullReferenceException.
        data.FWVersion = _Device.FWVersion
        data.HostAddress = _Device.HostAddress
        data.MacAddress = _Device.MacAddress
        data.ModelName = _Device.ModelName
        data.SysName = _Device.SysName
        data.SysObjectId = _Device.SysObjectId

        Return data
    End Function


    ''' <summary>
    ''' デバイスデータを変換する
    ''' </summary>
    ''' <param name="source">入力 デバイスデータ</param>
    ''' <returns>デバイスデータ変換結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Shared Function DataDataToV40(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v4.DataObjectV40.Device.CDeviceData

        Dim returnValue As New v3.DataObjectV30.Device.CDeviceData

        ' The first stage comes from the v3.DataConvertV30 converters, and its V30 result is the
        ' only input to the V40 stage whose output is returned.
        returnValue = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        Return v4.DataConvertV40.UnityToUnity.V30toV40.CConvertDevice.DataDataToV40(returnValue)

    End Function

End Class
End Namespace
