' Builds V4.2 device objects from v2 ones. Identity fields are copied directly, while device data
' goes through the V20toV23, V23toV30 and V30toV42 converters.
Imports DRADEVIO.bt.psa.v4

Namespace V20toV42
    Public Class CConvertDevice

        ''' <summary>
        ''' Only the five fields copied below move across. Any other V4.2 property keeps the value a
        ''' new CDevice gives it. A Nothing _Device throws a NullReferenceException at the first
        ''' field read.
        ''' </summary>
        Public Shared Function DeviceToV42(ByVal _Device As v2.DataObject.CDevice) As DataObjectV42.CDevice

            Dim objDevice42 As New DataObjectV42.CDevice

            objDevice42.FWVersion = _Device.FWVersion
            objDevice42.HostAddress = _Device.HostAddress
            objDevice42.MacAddress = _Device.MacAddress
            objDevice42.ModelName = _Device.ModelName
            objDevice42.SysName = _Device.SysName

            Return objDevice42
        End Function

        Public Shared Function DataDataToV42(ByVal source As v2.DataObject.Device.CDeviceData) As DataObjectV42.Device.CDeviceData
            Dim objDeviceData30 As New v3.DataObjectV30.Device.CDeviceData

            ' V20toV23 output feeds V23toV30 directly, and the V3.0 result is then passed to the
            ' final V30toV42 conversion.
            objDeviceData30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            Return DataConvertV42.UnityToUnity.V30toV42.CConvertDevice.DataDataToV42(objDeviceData30)

        End Function

    End Class
End Namespace
