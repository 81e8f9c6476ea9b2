' Converts V2.3 device identity and device data to V6.3: identity fields are copied directly,
' while device data is routed through V3.0.
Option Strict On
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Namespace V23toV63
    Public Class CConvertDevice
        ''=============================================================================
        ''/**
        '' * @brief   Device情報の変換
        '' * @param   [in]CDevice
        '' * @return  変換後Device
        '' */
        Public Shared Function DevicetoV63(ByVal _Device As V2.DataObjectV23.CDevice) As V4.DataObjectV63.CDevice
            ' Only the six properties copied below are set from the source; everything else keeps
            ' what the new object's constructor gives it, and a Nothing _Device fails on the first
            ' property read.
            Dim _CDevice As New V4.DataObjectV63.CDevice
            _CDevice.FWVersion = _Device.FWVersion
            _CDevice.HostAddress = _Device.HostAddress
            _CDevice.MacAddress = _Device.MacAddress
            _CDevice.ModelName = _Device.ModelName
            _CDevice.SysName = _Device.SysName
            _CDevice.SysObjectId = _Device.SysObjectId
            Return _CDevice
        End Function

        Public Shared Function DataDatatoV63(ByVal source As V2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V4.DataObjectV63.Device.CDeviceData
            Dim _CDevice As New V3.DataObjectV30.Device.CDeviceData
            _CDevice = V3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            ' oAppOption and IsMonochrome are used only by the V3.0-to-V6.3 stage; the
            ' V2.3-to-V3.0 stage takes the source alone.
            Return V30toV63.CConvertDevice.DataDatatoV63(_CDevice, oAppOption, IsMonochrome)
        End Function
    End Class
End Namespace
