' Converts V67 device records to the V20 model. DeviceToV20 copies identity fields directly, while
' DataDataToV20 sends device data through the V67, V30, V23, V20 converter chain.
Namespace V67toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(_Device As bt.psa.v4.DataObjectV67.CDevice) As bt.psa.v2.DataObject.CDevice

            ' Only these six identity fields are copied; every other member of the new V20 device
            ' keeps its default value.
            Dim v20 As New bt.psa.v2.DataObject.CDevice
            v20.FWVersion = _Device.FWVersion
            v20.HostAddress = _Device.HostAddress
            v20.MacAddress = _Device.MacAddress
            v20.ModelName = _Device.ModelName
            v20.SysName = _Device.SysName
            v20.SysObjectId = _Device.SysObjectId

            Return v20
        End Function

        Public Shared Function DataDataToV20(ByVal source As v4.DataObjectV67.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData

            ' oAppOption is used only by the V67toV30 stage; the later stages take just the
            ' converted data.
            Dim v23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.CConvertDevice.DataDataToV30(source, oAppOption))

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23)
        End Function
    End Class
End Namespace
