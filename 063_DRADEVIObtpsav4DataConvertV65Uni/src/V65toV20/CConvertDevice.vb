' Converts device identity data and full device data from the V65 model to the V20 model.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device

Namespace V65toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            ' The six identity fields are copied directly from the V65 device into a new V20
            ' object, with no intermediate conversion stages.
            Dim oCDevice As New DRADEVIO.bt.psa.v2.DataObject.CDevice
            With oCDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return oCDevice
        End Function

        '/**
        ' * function for convert from psa version 65 to psa version 20.
        ' */


        Public Shared Function DataDataToV20(ByVal source As v4.DataObjectV65.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData
            ' oAppOption is used only by the first stage, V65toV30. The V23 result is then
            ' finished by the V23toV20 method named DataDataToV23, whose output is returned as the
            ' V20 data.
            Dim dc As v2.DataObjectV23.Device.CDeviceData = v4.DataConvertV65.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV65.UnityToUnity.V65toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(dc)
        End Function
    End Class
End Namespace
