Namespace V20toV50
Public Class CConvertDevice


    ''' <summary>
    ''' Copies only the five identity fields below; every other v5.0 device field keeps whatever the
    ''' CDevice constructor sets.
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice

        '-------------------------------------
        'Copy FWVersion, HostAddress, MacAdd,
        'ModelName, SysName when convert Device
        '-------------------------------------
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
        dest.FWVersion = _Device.FWVersion
        dest.HostAddress = _Device.HostAddress
        dest.MacAddress = _Device.MacAddress
        dest.ModelName = _Device.ModelName
        dest.SysName = _Device.SysName

        Return dest

    End Function

    ''' <summary>
    ''' Convert Data Of Object Device To V50 Device
    ''' </summary>
    ''' <param name="source">Type v2.0</param>
    ''' <returns>Type v5.0</returns>

    Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData _
                                   , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                   ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData

        'step1. convert prevObj to Midldle obj
        Dim obj_Prev30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        ' Runs v2.0 to v2.3 to v3.0 here; oAppOption is needed only by the final v3.0-to-v5.0
        ' step.
        obj_Prev30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

        'step2. convert middle obj to currObj obj
        Return V30toV50.CConvertDevice.DataDataToV50(obj_Prev30, oAppOption)

    End Function
End Class
End Namespace
