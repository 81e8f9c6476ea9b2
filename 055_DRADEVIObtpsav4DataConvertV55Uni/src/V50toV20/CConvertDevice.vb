' Turns V50 device data into V20 form. DeviceToV20 copies the device's identity fields directly,
' while DataDataToV20 passes the device data through the V50-to-V30, V30-to-V23 and V23-to-V20
' converters in turn.
Namespace V50toV20
Public Class CConvertDevice

    '///////////////////////////////////////////////////////#
    ' Method Name   :   DeviceToV20                         #
    ' Description   :   @\^[Vf[^(No.15)ɕϊ̂           #
    ' Argument      :   @V4.DataObjectV50.CDevice            #
    ' Return        :   @V2.DataObject.CDevice              #
    '///////////////////////////////////////////////////////#
    Public Shared Function DeviceToV20(ByVal _Device As V4.DataObjectV50.CDevice) As V2.DataObject.CDevice
        ' Always a new V20 device. Only firmware version, host address, MAC address, model name,
        ' system name and system object id are carried over; any other V50 field is not copied.
        Dim deviceV15 As New V2.DataObject.CDevice

        With _Device
            deviceV15.FWVersion = .FWVersion
            deviceV15.HostAddress = .HostAddress
            deviceV15.MacAddress = .MacAddress
            deviceV15.ModelName = .ModelName
            deviceV15.SysName = .SysName
            deviceV15.SysObjectId = .SysObjectId
        End With

        Return deviceV15
    End Function


    '///////////////////////////////////////////////////////#
    ' Method Name   :   DataDataToV20                       #
    ' Description   :   Data[^(No.30)F[^V^oڗpf[^    #
    ' Argument      :   @V4.DataObjectV50.Device.CDeviceData#
    ' Return        :   @V2.DataObject.Device.CDeviceData   #
    '///////////////////////////////////////////////////////#
    Public Shared Function DataDataToV20(ByVal source As V4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V2.DataObject.Device.CDeviceData
        ' The app option reaches only the first stage; the V30-to-V23 and V23-to-V20 converters
        ' are called without it, each taking the previous stage's result.
        Return V2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V4.DataConvertV55.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V4.DataConvertV55.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function

End Class
End Namespace
