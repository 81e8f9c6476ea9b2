' Converts V63 device objects to V23. The device identity is copied directly, while the device
' data goes through the V63-to-V30 converter and then the V30-to-V23 converter.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V63toV23
    Public Class CConvertDevice
        ''' <summary>
        ''' Only the six identity fields set below are copied, and every other V23 device member
        ''' keeps its constructor default; _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV63.CDevice) As DataObjectV23.CDevice
            Dim stlrDevice As New DataObjectV23.CDevice

            ' 各クラスが共通に持つ項目をコピーする
            stlrDevice.FWVersion = _Device.FWVersion
            stlrDevice.HostAddress = _Device.HostAddress
            stlrDevice.MacAddress = _Device.MacAddress
            stlrDevice.ModelName = _Device.ModelName
            stlrDevice.SysName = _Device.SysName
            stlrDevice.SysObjectId = _Device.SysObjectId

            Return stlrDevice
        End Function

        Public Shared Function DataDataToV23(ByVal source As DataObjectV63.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.CDeviceData
            Dim v30stlr As DataObjectV30.Device.CDeviceData = DataConvertV63.UnityToUnity.V63toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            ' Only the first stage uses oAppOption; the V30-to-V23 step receives the intermediate
            ' data alone.
            Return DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v30stlr)
        End Function

    End Class
End Namespace
