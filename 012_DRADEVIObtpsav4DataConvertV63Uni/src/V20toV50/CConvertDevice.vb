' Converts v2 device records to V50. DeviceToV50 copies identity fields directly, while
' DataDataToV50 pushes the device data through the V20-to-V23, V23-to-V30 and V30-to-V50
' converters in turn.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV50

    Public Class CConvertDevice
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Builds a fresh V50 device holding only the firmware version, host address, MAC address,
        ''' model name and system name; any other V50 fields keep whatever the constructor sets.
        ''' </summary>
        Public Shared Function DeviceToV50(_Device As V2.DataObject.CDevice) As DataObjectV50.CDevice
            Dim device As New DataObjectV50.CDevice
            device.FWVersion = _Device.FWVersion
            device.HostAddress = _Device.HostAddress
            device.MacAddress = _Device.MacAddress
            device.ModelName = _Device.ModelName
            device.SysName = _Device.SysName

            Return device
        End Function

        Public Shared Function DataDataToV50(ByVal source As V2.DataObject.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As DataObjectV50.Device.CDeviceData
            'ユニティ型からユニティ型へ
            Dim destV30 As New DataObjectV30.Device.CDeviceData
            destV30 = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' oAppOption is used only by this final V30-to-V50 stage; the two earlier stages never
            ' see it.
            Return DataConvertV63.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(destV30, oAppOption)
        End Function

    End Class

End Namespace
