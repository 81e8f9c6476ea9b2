' Converts v2 device objects to V521: identity fields are copied directly, while device data
' passes through the v2.3 and v3.0 converters before the V521 step.
Imports DataObjectV2521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV521
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only these five identity fields and involves no intermediate version.
        ''' </summary>
        Public Shared Function DevicetoV521(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
            Dim V521Device As New DataObjectV2521.CDevice()
            V521Device.FWVersion = _Device.FWVersion
            V521Device.HostAddress = _Device.HostAddress
            V521Device.MacAddress = _Device.MacAddress
            V521Device.ModelName = _Device.ModelName
            V521Device.SysName = _Device.SysName
            Return V521Device
        End Function

        Public Shared Function DataDatatoV521(ByVal source As DataObjectV20.Device.CDeviceData, _
                                              ByVal oAppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) _
                                              As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData

            Dim V30Temp As New V3.DataObjectV30.Device.CDeviceData
            Dim V521Temp As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
            ' The inner call converts v2.0 to v2.3, and the outer call converts that result to
            ' v3.0.
            V30Temp = V3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(V2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' The app option and monochrome flag reach only this final step, since the earlier
            ' steps take no such arguments.
            V521Temp = V30toV521.CConvertDevice.DataDatatoV521(V30Temp, oAppOption, IsMonochrome)

            Return V521Temp

        End Function

    End Class
End Namespace
