' Converts V53 device objects down to the V20 model. DeviceToV20 copies identifying properties one
' by one, while DataDataToV20 reaches V20 by chaining converters through V30 and then V23.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV20
    Public Class CConvertDevice

        ''' <summary>
        ''' _Device must not be Nothing, because its properties are read with no check. Only these
        ''' six properties are carried over.
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV53.CDevice) As DataObject.CDevice
            Dim V20Device As New DataObject.CDevice
            With V20Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return V20Device
        End Function

        Public Shared Function DataDataToV20(ByVal source As DataObjectV53.Device.CDeviceData, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.CDeviceData

            ' oAppOption is used only in the V53-to-V30 hop. The V23-to-V20 step is reached
            ' through a method named DataDataToV23.
            Dim v23Data As DataObjectV23.Device.CDeviceData = DataConvertV612.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DataConvertV612.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23Data)

        End Function
    End Class
End Namespace
