' Converts version 4.21 device objects into version 2.3. Basic device identity is copied directly,
' while device data goes through version 3.0.
Namespace V421toV23
    ''' <summary>
    ''' Device information class.(Version 4.21 convert to version 2.3)
    ''' </summary>
    Public Class CConvertDevice
        Public Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV421.CDevice) As v2.DataObjectV23.CDevice
            ' Only the six properties below are copied. Any other property of the new 2.3 CDevice
            ' keeps its constructor value, and a Nothing _Device raises NullReferenceException on
            ' the first property read.
            Dim V23 As New v2.DataObjectV23.CDevice()
            V23.FWVersion = _Device.FWVersion
            V23.HostAddress = _Device.HostAddress
            V23.MacAddress = _Device.MacAddress
            V23.ModelName = _Device.ModelName
            V23.SysName = _Device.SysName
            V23.SysObjectId = _Device.SysObjectId

            Return V23
        End Function


        ''' <summary>
        ''' The 4.21 data is converted to 3.0, and that result is converted to 2.3. The 2.3 result
        ''' is returned.
        ''' </summary>
        Public Shared Function DataDataToV23(ByVal source As v4.DataObjectV421.Device.CDeviceData) As v2.DataObjectV23.Device.CDeviceData
            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV421.UnityToUnity.V421toV30.CConvertDevice.DataDataToV30(source))
        End Function

    End Class
End Namespace
