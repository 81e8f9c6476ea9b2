' Converts device records to the V61 model. One method copies identity fields directly, and the
' other routes device data through the v2-to-V23 and V23-to-V30 converters before the V30-to-V61
' step.
Option Strict On

Namespace V20toV61

    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス変換
        ''' </summary>
        ''' <param name="_Device">デバイス</param>
        ''' <returns>物理デバイス_FW込み</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DevicetoV61(ByVal _Device As psa.v2.DataObject.CDevice) As DataObjectV61.CDevice

            ' A fresh object is created on every call, and only the five fields below are copied,
            ' so every other V61 property keeps its default. A Nothing _Device fails on the first
            ' read.
            Dim _Cal As New DataObjectV61.CDevice
            _Cal.FWVersion = _Device.FWVersion
            _Cal.HostAddress = _Device.HostAddress
            _Cal.MacAddress = _Device.MacAddress
            _Cal.ModelName = _Device.ModelName
            _Cal.SysName = _Device.SysName

            Return _Cal

        End Function

        ''' <summary>
        ''' Deviceを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="oAppOption">アプリ情報</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDatatoV61(ByVal source As psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.CDeviceData
            Dim dataout As psa.v3.DataObjectV30.Device.CDeviceData = New psa.v3.DataObjectV30.Device.CDeviceData
            ' The inner call runs first, converting v2 to V23, and its result is then converted
            ' from V23 to V30.
            dataout = psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' The app options and the monochrome flag are needed only by this last stage.
            Return V30toV61.CConvertDevice.DataDatatoV61(dataout, oAppOption, IsMonochrome)
        End Function
    End Class
End Namespace
