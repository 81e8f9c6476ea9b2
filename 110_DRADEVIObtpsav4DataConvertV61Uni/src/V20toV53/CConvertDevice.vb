' Converts a device's identity fields and its device data from the v2 model to the V53 model.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObject
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V20toV53


    Public Class CConvertDevice

        Public Shared Function DevicetoV53(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV53.CDevice
            ' Copies the five identity fields across directly without the stage chain; any other
            ' property of the new V53 device keeps its default.
            Dim objDevice As New DataObjectV53.CDevice

            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            Return objDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As v2.DataObject.Device.CDeviceData, _
         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
         ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            Dim objDeviceData As New v3.DataObjectV30.Device.CDeviceData


            ' The data goes through V20toV23 and V23toV30 here; the V30toV53 stage below then
            ' applies oAppOption and IsMonochrome, which the earlier stages do not receive.
            objDeviceData = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            Return v4.DataConvertV61.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(objDeviceData, oAppOption, IsMonochrome)

        End Function


    End Class

End Namespace
