' Converts V64 device records to V20. DeviceToV20 copies the identifying fields directly, while
' DataDataToV20 passes the device data through the V64-to-V30, V30-to-V23 and V23-to-V20
' converters.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4

Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23

Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30
Namespace V64toV20
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six fields into a new V20 device, and no other part of _Device is carried over. A
        ''' Nothing _Device fails on the first field read.
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV64.CDevice) As DataObject.CDevice
            Dim dest As New DataObject.CDevice
            With dest
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return dest
        End Function

        Public Shared Function DataDataToV20(ByVal source As DataObjectV64.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.CDeviceData
            ' oAppOption reaches only the first stage. The V23-to-V20 step is the method named
            ' DataDataToV23 in the V23toV20 namespace, and its result is the V20 data.
            Return V23toV20.CConvertDevice.DataDataToV23(V30toV23.CConvertDevice.DataDataToV23(V64toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
        End Function

    End Class
End Namespace
