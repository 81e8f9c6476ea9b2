' Produces V23 device objects from V74 ones. Device identity is copied directly into a new object,
' while device data is converted through V30.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V74toV23
Public Class CConvertDevice

    ''' <summary>
    ''' Convert from CDevice V74 to CDevice V23
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV23(ByVal _Device As DataObjectV74.CDevice) As DataObjectV23.CDevice
        ' Only these six identity fields are carried over, and every other member of the V23
        ' CDevice is left as the new object sets it.
        Return New DataObjectV23.CDevice() With {
            .FWVersion = _Device.FWVersion,
            .HostAddress = _Device.HostAddress,
            .MacAddress = _Device.MacAddress,
            .ModelName = _Device.ModelName,
            .SysName = _Device.SysName,
            .SysObjectId = _Device.SysObjectId
        }
    End Function

    ''' <summary>
    ''' Convert from DataObjectV74 to DataObjectV23
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV23(ByVal source As DataObjectV74.Device.CDeviceData,
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.CDeviceData
        ' oAppOption is used only by the V74-to-V30 stage, and the V23 stage receives just the V30
        ' data.
        Return DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DataConvertV74.UnityToUnity.V74toV30.CConvertDevice.DataDataToV30(source, oAppOption))
    End Function
End Class
End Namespace
