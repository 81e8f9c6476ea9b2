' Maps V53 device objects to their V20 counterparts. Device identity is copied field by field,
' while device data is routed through the V30 and V23 converters before reaching V20.
Namespace V53toV20
    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV53.CDevice) As v2.DataObject.CDevice
            Dim _v2Device As New v2.DataObject.CDevice
            ' Only these six identity fields are carried over, and the other V20 properties keep
            ' what New gives them. A Nothing _Device fails here on the first member access.
            With _Device
                _v2Device.FWVersion = .FWVersion
                _v2Device.HostAddress = .HostAddress
                _v2Device.MacAddress = .MacAddress
                _v2Device.ModelName = .ModelName
                _v2Device.SysName = .SysName
                _v2Device.SysObjectId = .SysObjectId
            End With
            Return _v2Device
        End Function

        Public Shared Function DataDataToV20(ByVal source As DataObjectV53.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData
            ' oAppOption is consumed only by the V53-to-V30 stage; the later stages do not receive
            ' it.
            Dim v23Data As v2.DataObjectV23.Device.CDeviceData = DataConvertV69.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DataConvertV69.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23Data)
        End Function

    End Class


End Namespace
