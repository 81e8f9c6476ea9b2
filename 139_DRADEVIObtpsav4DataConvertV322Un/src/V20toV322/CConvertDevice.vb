' Converts device objects from v2 to V322: identity fields are copied directly, while device data
' goes through the V23 and V40 converters in turn.
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V20toV322
Public Class CConvertDevice
    ''' <summary>
    ''' Only these six identity properties are set; everything else on the new CDevice keeps its
    ''' constructor defaults.
    ''' </summary>
    Public Shared Function DeviceToV322(ByVal _Device As v2.DataObject.CDevice) As CDevice
        Dim obj As New CDevice

        obj.FWVersion = _Device.FWVersion
        obj.HostAddress = _Device.HostAddress
        obj.MacAddress = _Device.MacAddress
        obj.ModelName = _Device.ModelName
        obj.SysName = _Device.SysName
        obj.SysObjectId = _Device.SysObjectId

        Return obj

    End Function

    Public Shared Function DataDataToV322(ByVal source As v2.DataObject.Device.CDeviceData) As DataObjectV322.Device.CDeviceData

        Dim dest As New DataObjectV40.Device.CDeviceData
        dest = UnityToUnity.V23toV40.CConvertDevice.DataDataToV40(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

        Return UnityToUnity.V40toV322.CConvertDevice.DataDataToV322(dest)


    End Function

End Class
End Namespace
