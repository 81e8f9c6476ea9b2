' Converts V53 device objects to V23. Identity fields are copied directly, and device data goes
' through the V53-to-V30 converter and then the V30-to-V23 converter.
Imports V2 = DRADEVIO.bt.psa.v2
Imports V3 = DRADEVIO.bt.psa.v3
Imports V4 = DRADEVIO.bt.psa.v4

Namespace V53toV23
    Public Class CConvertDevice
        Public Shared Function DeviceToV23( _
                         ByVal _Device As DataObjectV53.CDevice) _
                       As V2.DataObjectV23.CDevice
            ' Assigning to the function name sets the result, and each call builds a new V23
            ' object from six fields of _Device.
            DeviceToV23 = New V2.DataObjectV23.CDevice
            DeviceToV23.FWVersion = _Device.FWVersion
            DeviceToV23.HostAddress = _Device.HostAddress
            DeviceToV23.MacAddress = _Device.MacAddress
            DeviceToV23.ModelName = _Device.ModelName
            DeviceToV23.SysName = _Device.SysName
            DeviceToV23.SysObjectId = _Device.SysObjectId
        End Function
        Public Shared Function DataDataToV23( _
                                ByVal source As DataObjectV53.Device.CDeviceData _
                               , ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption. _
                                                      CAppOption) _
                              As v2.DataObjectV23.Device.CDeviceData
            Dim V30 As V3.DataObjectV30.Device.CDeviceData
            ' oAppOption is used only in the V53-to-V30 stage. The V30-to-V23 stage takes the
            ' device data alone.
            V30 = V4.DataConvertV611.UnityToUnity.V53toV30.CConvertDevice. _
                    DataDataToV30(source, oAppOption)
            DataDataToV23 = V3.DataConvertV30.UnityToUnity.V30toV23. _
                                CConvertDevice.DataDataToV23(V30)
        End Function
    End Class
End Namespace
