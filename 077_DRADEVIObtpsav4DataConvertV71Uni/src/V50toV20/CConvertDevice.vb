Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV20
''' <summary>
''' Entry points for carrying V50 device objects down to V20.
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' Convert CDeviceData to v2.0 CDeviceData
    ''' </summary>
    ''' <param name="source">Object 5.0</param>
    ''' <param name="oAppOption">Application Option</param>
    ''' <returns>Object 2.0</returns>
    ''' <history>
    '''     2011/11/08 Create
    ''' </history>
    Public Shared Function DataDataToV20(ByVal source As v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As CAppOption) As psa.v2.DataObject.Device.CDeviceData
        ' The innermost call runs first: 50 to 30, then 30 to 23, then the V23toV20 converter.
        ' Only the 50 to 30 hop receives oAppOption.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v4.DataConvertV71.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV71.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function

    ''' <summary>
    ''' Convert CDevice to v2.0 CDevice
    ''' </summary>
    ''' <param name="_Device">Object 5.0</param>
    ''' <returns>Object 2.0</returns>
    ''' <history>
    '''     2011/10/27    Create
    ''' </history>
    Public Shared Function DeviceToV20(ByVal _Device As v4.DataObjectV50.CDevice) As psa.v2.DataObject.CDevice

        ' Only these six identity fields are copied, and every other member of the new CDevice
        ' keeps its default. _Device must not be Nothing.
        DeviceToV20 = New psa.v2.DataObject.CDevice
        With DeviceToV20
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

    End Function

End Class
End Namespace
