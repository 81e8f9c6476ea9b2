' Converts V23 device records to V53. DevicetoV53 copies the identifying properties directly,
' while DataDatatoV53 goes through V30 first and gives the app options and monochrome flag only to
' the V30toV53 step.
Namespace V23toV53
''' <summary>
''' デバイス情報
''' </summary>
Public Class CConvertDevice

#Region "変換処理"

    Public Shared Function DevicetoV53(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV53.CDevice
        ' Only the six identity properties below are copied; every other V53 CDevice property
        ' keeps the value a new instance has.
        Dim dtmp As New v4.DataObjectV53.CDevice
        dtmp.FWVersion = _Device.FWVersion
        dtmp.HostAddress = _Device.HostAddress
        dtmp.MacAddress = _Device.MacAddress
        dtmp.ModelName = _Device.ModelName
        dtmp.SysName = _Device.SysName
        dtmp.SysObjectId = _Device.SysObjectId


        Return dtmp
    End Function

    Public Shared Function DataDatatoV53(ByVal source As v2.DataObjectV23.Device.CDeviceData _
                                     , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                     , ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData

        Dim _DeviseDatav30 As New v3.DataObjectV30.Device.CDeviceData

        _DeviseDatav30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        ' oAppOption and IsMonochrome are used only by this V30-to-V53 step, since the V23-to-V30
        ' step takes no such arguments.
        Return V30toV53.CConvertDevice.DataDatatoV53(_DeviseDatav30, oAppOption, IsMonochrome)


    End Function

#End Region

End Class
End Namespace
