' Converts device data from V2.3 to V6.11. The basic device description is copied field by field
' straight into a new V6.11 object without any intermediate step. The device data itself goes
' through V3.0, using the V2.3-to-V3.0 and V3.0-to-V6.11 converters.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611

Namespace V23toV611
    ''' <summary>
    '''  Device Convert  v23  to v611
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        '''device convert v23 to v611
        ''' </summary>
        Public Shared Function DevicetoV611(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
            ' Copies six identity fields one to one. Any other field of the V6.11 device keeps
            ' whatever its constructor sets.
            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
            result.FWVersion = _Device.FWVersion
            result.HostAddress = _Device.HostAddress
            result.MacAddress = _Device.MacAddress
            result.ModelName = _Device.ModelName
            result.SysName = _Device.SysName
            result.SysObjectId = _Device.SysObjectId

            Return result
        End Function


        ''' <summary>
        ''' device convert v23 to v611 (v23->v30->v611)
        ''' </summary>
        Public Shared Function DataDatatoV611(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' Stage one converts the device data without the option or the monochrome flag. Both
            ' are applied only when stage two builds the V6.11 data.
            dest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.CConvertDevice.DataDatatoV611(dest, oAppOption, IsMonochrome)

        End Function

    End Class
End Namespace
