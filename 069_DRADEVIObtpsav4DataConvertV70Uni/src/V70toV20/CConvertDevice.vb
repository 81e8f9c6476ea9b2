' Converts v7.0 device identity and device data to v2.0. Identity is converted by a direct field
' copy, and device data by chaining the V70toV30, V30toV23 and V23toV20 converters.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V70toV20
Public Class CConvertDevice

    ''' <summary>
    ''' Convert Device information
    ''' </summary>
    ''' <param name="_Device">The v7.0 CDevice instance</param>
    ''' <returns>v2.0 CDevice instance</returns>
    ''' <remarks></remarks>
    Shared Function DeviceToV20(ByVal _Device As DataObjectV70.CDevice) As DataObject.CDevice
        ' Copies FWVersion, HostAddress, MacAddress, ModelName, SysName and SysObjectId straight
        ' across without any intermediate model; a Nothing _Device throws NullReferenceException.
        Return New DataObject.CDevice With {.FWVersion = _Device.FWVersion, _
                                            .HostAddress = _Device.HostAddress, _
                                            .MacAddress = _Device.MacAddress, _
                                            .ModelName = _Device.ModelName, _
                                            .SysName = _Device.SysName, _
                                            .SysObjectId = _Device.SysObjectId}

    End Function

    ''' <summary>
    ''' Convert DeviceData
    ''' </summary>
    ''' <param name="source">The v7.0 CDeviceData instance</param>
    ''' <returns>v2.0 DeviceData instance</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV20(ByVal source As DataObjectV70.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.CDeviceData
        ' oAppOption reaches only the first stage. The last step is the method DataDataToV23 on
        ' V23toV20.CConvertDevice, whose result is returned as the v2.0 data.
        Return V23toV20.CConvertDevice.DataDataToV23(V30toV23.CConvertDevice.DataDataToV23(DataConvertV70.UnityToUnity.V70toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function

End Class
End Namespace
