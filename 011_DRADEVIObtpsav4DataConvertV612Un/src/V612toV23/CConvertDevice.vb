' Converts a V612 device and its data to V23. The identity fields are copied directly, while the
' full device data goes through the V30 model using the existing V30 converters.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V612toV23

Public Class CConvertDevice

    ''' <summary>
    ''' Only the six identity fields are copied into a new V23 device, and no device data is
    ''' attached here.
    ''' </summary>
    Public Shared Function DeviceToV23(ByVal _Device As V612.CDevice) As V23.CDevice
        Dim newDevice As New V23.CDevice

        newDevice.FWVersion = _Device.FWVersion
        newDevice.HostAddress = _Device.HostAddress
        newDevice.MacAddress = _Device.MacAddress
        newDevice.ModelName = _Device.ModelName
        newDevice.SysName = _Device.SysName
        newDevice.SysObjectId = _Device.SysObjectId

        Return newDevice
    End Function


    ''' <summary>
    ''' oAppOption is passed only to the V612-to-V30 step. The V30-to-V23 step takes just the
    ''' intermediate data.
    ''' </summary>
    Public Shared Function DataDataToV23(ByVal source As V612.Device.CDeviceData, ByVal oAppOption As CAppOption) As V23.Device.CDeviceData

        Dim dest As V30.Device.CDeviceData = V612toV30.CConvertDevice.DataDataToV30(source, oAppOption)

        Return V30toV23.CConvertDevice.DataDataToV23(dest)
    End Function

End Class
End Namespace
