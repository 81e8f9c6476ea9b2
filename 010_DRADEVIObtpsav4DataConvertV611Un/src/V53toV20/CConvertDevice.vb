' Converts V53 device objects to their V20 forms. The identity record is copied field by field.
' Device data goes through three existing converters in turn: V53 to V30, V30 to V23, then V23 to
' V20.
Namespace V53toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20( _
                         ByVal _Device As DataObjectV53.CDevice) _
                       As V2.DataObject.CDevice
            ' Assigning to the function name sets the return value, and each call builds a new V20
            ' object from six fields of _Device.
            DeviceToV20 = New V2.DataObject.CDevice
            DeviceToV20.FWVersion = _Device.FWVersion
            DeviceToV20.HostAddress = _Device.HostAddress
            DeviceToV20.MacAddress = _Device.MacAddress
            DeviceToV20.ModelName = _Device.ModelName
            DeviceToV20.SysName = _Device.SysName
            DeviceToV20.SysObjectId = _Device.SysObjectId
        End Function

        Public Shared Function DataDataToV20( _
                                ByVal source As DataObjectV53.Device.CDeviceData _
                               , _
                                ByVal oAppOption As V2.Plugin.InterfaceDefine. _
                                                   AppOption.CAppOption) _
                              As V2.DataObject.Device.CDeviceData
            ' oAppOption is used only by the V53-to-V30 stage. Each later stage takes nothing but
            ' the previous stage's result.
            Dim V23 As v2.DataObjectV23.Device.CDeviceData = _
                V4.DataConvertV611.UnityToUnity.V30toV23.CConvertDevice. _
                    DataDataToV23( _
                        V4.DataConvertV611.UnityToUnity.V53toV30.CConvertDevice. _
                            DataDataToV30(source, oAppOption))
            DataDataToV20 = _
                V2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice. _
                    DataDataToV23(V23)
        End Function

    End Class

End Namespace
