' Converts V345 device objects to their V23 form. The device header is copied field by field into
' a new V23 object. Device data takes two hops instead, first from V345 to V30 and then from V30
' to V23.
Imports DRADEVIO.bt.psa.v4
Namespace V345toV23
Public Class CConvertDevice
    Public Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV345.CDevice) As v2.DataObjectV23.CDevice
        Dim dest As New v2.DataObjectV23.CDevice
        dest.FWVersion = _Device.FWVersion
        dest.HostAddress = _Device.HostAddress
        dest.MacAddress = _Device.MacAddress
        dest.ModelName = _Device.ModelName
        dest.SysName = _Device.SysName
        dest.SysObjectId = _Device.SysObjectId
        Return dest
    End Function

    Public Shared Function DataDataToV23(ByVal source As v4.DataObjectV345.Device.CDeviceData) As v2.DataObjectV23.Device.CDeviceData
        ' The V30 object is the only link between the two hops, and the V345 data never reaches
        ' the V23 converter directly.
        Dim dataV30 As v3.DataObjectV30.Device.CDeviceData = v4.DataConvertV345.UnityToUnity.V345toV30.CConvertDevice.DataDataToV30(source)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(dataV30)
    End Function
End Class
End Namespace
