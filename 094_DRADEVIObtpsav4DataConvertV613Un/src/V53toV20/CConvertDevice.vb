Imports DRADEVIO.bt.psa.v2

Namespace V53toV20
Public Class CConvertDevice

    '************ Function Summary ************
    '
    'Name: DeviceToV20
    '
    'Description: When add new version, copy "ConvertDevice" function from older version to newer version
    '
    'Input: 
    '   CDevice
    '
    'Output: CDevice
    '
    'Update History: New
    '
    '******************************************
    Public Shared Function DeviceToV20(ByVal _Device As DataObjectV53.CDevice) As DataObject.CDevice

        ' Only these six identity fields are copied into the v20 device; nothing else on the v53
        ' object is carried over. The argument is read directly, so passing Nothing throws a
        ' NullReferenceException.
        Return New DataObject.CDevice() With {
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
    'Name: DataDataToV20
    '
    'Description:THIRD PARTY chuyển đổi CDeviceData từ v53 về v20
    '
    'Input: 
    '   + CDeviceData (v53), 
    '   + CAppOption (v20)
    '
    'Output: CDeviceData (v20)
    '
    'Update History: 6.14 - Create new
    '
    '******************************************
    Public Shared Function DataDataToV20(source As DataObjectV53.Device.CDeviceData, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.CDeviceData
        ' The chain runs innermost first: v53 to v30, then v30 to v23, then v23 to v20. Only the
        ' first step receives oAppOption; the later steps work from the converted data alone.
        Return DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(
            UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(
                UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function

End Class
End Namespace
