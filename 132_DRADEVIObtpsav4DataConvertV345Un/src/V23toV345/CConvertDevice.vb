' Builds V345 device objects from V23 ones. DeviceToV345 copies the identity properties directly,
' while DataDataToV345 converts device data through the V30 types.
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345

Namespace V23toV345
    Public Class CConvertDevice

        Public Shared Function DeviceToV345(ByVal _Device As psa.v2.DataObjectV23.CDevice) As psa.v4.DataObjectV345.CDevice

            Dim V345 As New psa.v4.DataObjectV345.CDevice

            'CDevice
            V345.FWVersion = _Device.FWVersion
            ' Six identity properties are copied one-to-one with no transformation. A Nothing
            ' _Device raises a NullReferenceException on the first property read.
            V345.HostAddress = _Device.HostAddress
            V345.MacAddress = _Device.MacAddress
            V345.ModelName = _Device.ModelName
            V345.SysName = _Device.SysName
            V345.SysObjectId = _Device.SysObjectId

            Return V345
        End Function

        Public Shared Function DataDataToV345(ByVal source As psa.v2.DataObjectV23.Device.CDeviceData) As psa.v4.DataObjectV345.Device.CDeviceData
            'V30のデータ型へラッピングして関数呼びだし
            Dim V30 As New psa.v3.DataObjectV30.Device.CDeviceData
            ' The V30 object created on the declaration line is replaced here by the V23toV30
            ' result, which is then passed to the V345 converter.
            V30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            Return (V30toV345.CConvertDevice.DataDataToV345(V30))
        End Function

    End Class

End Namespace
