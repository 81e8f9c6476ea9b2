Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23
''' <summary>
''' This class targets v23 directly, skipping v20: device data needs two steps, device identity
''' needs one copy.
''' </summary>
Public Class CConvertDevice

    '************ Function Summary ************
    '
    'Name: DeviceToV23
    '
    'Input: CDevice v53 
    '
    'Output: CDevice v23
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function DeviceToV23(ByVal _Device As DataObjectV53.CDevice) As DataObjectV23.CDevice

        ' The same six identity fields are copied as in the v20 path; other v53 device fields are
        ' dropped. A Nothing argument throws.
        Return New DataObjectV23.CDevice() With {
         .FWVersion = _Device.FWVersion,
         .HostAddress = _Device.HostAddress,
         .MacAddress = _Device.MacAddress,
         .ModelName = _Device.ModelName,
         .SysName = _Device.SysName,
         .SysObjectId = _Device.SysObjectId
        }

    End Function

    '************ Function Summary ************
    '
    'Name: DataDataToV23
    '
    'Description: chuyển đổi CDeviceData từ v53 sang v23
    '
    'Input: 
    '   + CDeviceData (v53), 
    '   + CAppOption (v23)
    '
    'Output: CDeviceData (v23)
    '
    'Update History: 6.14 - Create new
    '
    '******************************************
    Public Shared Function DataDataToV23(source As DataObjectV53.Device.CDeviceData, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.CDeviceData
        ' The order is v53 to v30 first, then v30 to v23. oAppOption is only given to the first
        ' step.
        Return DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(
                UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
    End Function

End Class
End Namespace
