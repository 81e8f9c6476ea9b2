' Converts V53 devices to V23. DeviceToV23 copies six identifying properties directly, and
' DataDataToV23 goes through V30, using the DataConvertV30 converter for the second hop.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23
    Public Class CConvertDevice

        ''' <summary>
        ''' _Device must not be Nothing. No other properties of the V53 device are carried over.
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV53.CDevice) As DataObjectV23.CDevice
            Dim V23Device As New DataObjectV23.CDevice
            With V23Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return V23Device
        End Function

        Public Shared Function DataDataToV23(ByVal source As DataObjectV53.Device.CDeviceData, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.CDeviceData

            ' oAppOption is used only in the V53-to-V30 step.
            Dim v30Data As DataObjectV30.Device.CDeviceData = DataConvertV612.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Return DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v30Data)

        End Function
    End Class
End Namespace
