' Converts version 6.1 device objects into version 2.0 ones. DeviceToV20 copies six identity
' fields into a new object, and DataDataToV20 passes device data through the V61toV30, V30toV23
' and V23toV20 converters in that order.
Namespace V61toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV61.CDevice) As v2.DataObject.CDevice
            Dim v20Device As New v2.DataObject.CDevice
            v20Device.FWVersion = _Device.FWVersion
            v20Device.HostAddress = _Device.HostAddress
            v20Device.MacAddress = _Device.MacAddress
            v20Device.ModelName = _Device.ModelName
            v20Device.SysName = _Device.SysName
            v20Device.SysObjectId = _Device.SysObjectId
            Return v20Device
        End Function

#Region "DataData"

        Public Shared Function DataDataToV20( _
            ByVal source As DataObjectV61.Device.CDeviceData, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As v2.DataObject.Device.CDeviceData

            ' oAppOption is used only at the first stage; the final call is named DataDataToV23
            ' but returns a version 2.0 CDeviceData.
            Dim v23Source As v2.DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(V61toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23Source)

        End Function

#End Region

    End Class
End Namespace
