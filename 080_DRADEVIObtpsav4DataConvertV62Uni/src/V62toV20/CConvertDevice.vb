' Maps V62 device objects to the V20 model, either by copying identity fields directly or by
' chaining the V30 and V23 converters for full device data.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2

Namespace V62toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV62.CDevice) As DataObject.CDevice
            ' Only the six identity fields below are copied; any other property of the new V20
            ' device keeps the value its constructor gives it.
            Dim dataV20Device As New DataObject.CDevice()

            dataV20Device.FWVersion = _Device.FWVersion
            dataV20Device.HostAddress = _Device.HostAddress
            dataV20Device.MacAddress = _Device.MacAddress
            dataV20Device.ModelName = _Device.ModelName
            dataV20Device.SysName = _Device.SysName
            dataV20Device.SysObjectId = _Device.SysObjectId


            Return dataV20Device
        End Function
        Public Shared Function DataDataToV20(ByVal source As DataObjectV62.Device.CDeviceData, _
                                              ByVal oAppOption As AppOption.CAppOption) As DataObject.Device.CDeviceData
            ' oAppOption reaches only the V62→V30 step, and the V20 result comes from the V23toV20
            ' converter's DataDataToV23 method.
            Dim dataV23DeviceData As DataObjectV23.Device.CDeviceData = DataConvertV62.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DataConvertV62.UnityToUnity.V62toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(dataV23DeviceData)

        End Function


    End Class
End Namespace
