' Converts v2 device objects to v4.1. Identification properties are copied straight across with no
' intermediate version. Device data is routed through the v2.3 and v3.0 converters before the
' final v4.1 step.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device

Imports SrcDataObj = DRADEVIO.bt.psa.v2.DataObject
Imports DesDataObj = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41

Namespace V20toV41

Public Class CConvertDevice

    ''' <summary>
    ''' 内部形式用のデータプロパティの値をセットする
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    Public Shared Function DeviceToV41( _
                        ByVal _Device As SrcDataObj.CDevice _
    ) As DesDataObj.CDevice

    Dim objDevice As New DesDataObj.CDevice

    ' Direct copy of five properties. Any other CDevice members are not set by this method.
    objDevice.FWVersion = _Device.FWVersion
    objDevice.HostAddress = _Device.HostAddress
    objDevice.MacAddress = _Device.MacAddress
    objDevice.ModelName = _Device.ModelName
    objDevice.SysName = _Device.SysName

    DeviceToV41 = objDevice
    End Function


    Public Shared Function DataDataToV41(ByVal source As SrcDataObj.Device.CDeviceData) As DesDataObj.Device.CDeviceData

        Dim BufV30 As New CDeviceData
        ' The innermost call runs first, v2 to v2.3, then v2.3 to v3.0. Its result replaces the
        ' object created on the previous line.
        BufV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

        ' The last hop turns the v3.0 buffer into the v4.1 device data that is returned.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.CConvertDevice.DataDataToV41(BufV30)

    End Function


End Class

End Namespace
