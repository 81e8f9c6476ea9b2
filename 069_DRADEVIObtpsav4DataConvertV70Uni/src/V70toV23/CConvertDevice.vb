' Converts a V70 device and its device data to V23: the device identity fields are copied
' directly, while the device data goes through a V30 form first.
Imports CDevicev4 = DRADEVIO.bt.psa.v4.DataObjectV70.CDevice
Imports CDevicev2 = DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
Imports CDeviceDatav4 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData
Imports CDeviceDatav2 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData


Namespace V70toV23
    Public Class CConvertDevice

#Region "PSADeviceToV30"
        ''' <summary>
        ''' Copies only six identity fields into a new V23 device; no other property of the source
        ''' is carried over.
        ''' </summary>
        Public Overloads Shared Function DeviceToV23(ByVal _Device As CDevicev4) As CDevicev2
            Dim oDevice As New CDevicev2
            With oDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return oDevice
        End Function
#End Region

#Region "DeviceData"
        Public Overloads Shared Function DataDataToV23(ByVal source As CDeviceDatav4, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CDeviceDatav2
            ' oAppOption is used only by the V70-to-V30 stage; the V30-to-V23 stage takes just the
            ' intermediate data.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.CConvertDevice.DataDataToV30(source, oAppOption))
        End Function
#End Region

    End Class

End Namespace
