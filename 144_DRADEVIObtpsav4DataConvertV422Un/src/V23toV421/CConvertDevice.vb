' Turns V2.3 device objects into V4.2.1 ones. The device identity is copied field by field
' directly, while the full device data goes through V3.0 first and then through the V3.0-to-V4.2.1
' converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV421
    Public Class CConvertDevice
        ''' <summary>
        ''' To convert V23 CDevice into V421 CDevice
        ''' </summary>
        Public Shared Function DeviceToV421(ByVal _Device As v2.DataObjectV23.CDevice) As DataObjectV421.CDevice
            ' Only these six identity fields are copied into a new object; a null _Device raises
            ' NullReferenceException on the first read.
            Dim tmpDevice As DataObjectV421.CDevice = New DataObjectV421.CDevice
            tmpDevice.FWVersion = _Device.FWVersion
            tmpDevice.HostAddress = _Device.HostAddress
            tmpDevice.MacAddress = _Device.MacAddress
            tmpDevice.ModelName = _Device.ModelName
            tmpDevice.SysName = _Device.SysName
            tmpDevice.SysObjectId = _Device.SysObjectId
            Return tmpDevice
        End Function
        ''' <summary>
        ''' To convert V23 CDeviceData into V421 CDeviceData
        ''' </summary>
        Public Shared Function DataDataToV421(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData
            Dim tmp_v30 As New v3.DataObjectV30.Device.CDeviceData
            ' The V3.0 result from this call is what gets passed on to the V4.2.1 conversion.
            tmp_v30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            Return V30toV421.CConvertDevice.DataDataToV421(tmp_v30)
        End Function
    End Class
End Namespace
