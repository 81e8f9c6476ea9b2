' Converts device identity and device data from the V63 model to V20. DeviceToV20 copies fields
' directly, while DataDataToV20 goes through the V63-to-V30, V30-to-V23 and V23-to-V20 converters.
Namespace V63toV20
    '''<summary>
    '''CDevice Conversion
    '''</summary>
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As V4.DataObjectV63.CDevice) As V2.DataObject.CDevice
            ' CDevice
            Dim objecV20 As New V2.DataObject.CDevice

            ' Only these six identity fields are copied; any other V20 CDevice property keeps the
            ' value the constructor gives it.
            With objecV20
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objecV20

        End Function
        ''' <summary>
        ''' CDeviceDataクラスの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        Public Shared Function DataDataToV20(ByVal source As V4.DataObjectV63.Device.CDeviceData, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V2.DataObject.Device.CDeviceData
            ' CDevice
            Dim ObjectV23 As V2.DataObjectV23.Device.CDeviceData
            ' The application options are used only by the first stage, and the later stages
            ' receive just the converted data.
            ObjectV23 = V4.DataConvertV63.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V4.DataConvertV63.UnityToUnity.V63toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return V2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(ObjectV23)
        End Function

    End Class
End Namespace
