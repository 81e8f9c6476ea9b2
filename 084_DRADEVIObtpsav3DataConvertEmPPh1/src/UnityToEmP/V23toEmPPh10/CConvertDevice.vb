' Converts V23 device objects to EmPPh10. DeviceToEmPPh10 copies the six identity fields straight
' across. DataDataToEmPPh10 first converts the device data to V30, then reuses the V30-to-EmPPh10
' converter.
Namespace UnityToEmP.V23toEmPPh10

    ''' <summary>
    ''' デバイスの変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        Public Shared Function DeviceToEmPPh10(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DataObjectEmPPh10.CDevice

            Dim dst As New DataObjectEmPPh10.CDevice
            dst.FWVersion = _Device.FWVersion
            dst.HostAddress = _Device.HostAddress
            dst.MacAddress = _Device.MacAddress
            dst.ModelName = _Device.ModelName
            dst.SysName = _Device.SysName
            dst.SysObjectId = _Device.SysObjectId

            Return dst

        End Function

        Public Shared Function DataDataToEmPPh10(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DataObjectEmPPh10.Device.CDeviceData

            Dim iV30 As New DataObjectV30.Device.CDeviceData
            ' The V30 result feeds UnityToEmP.V30toEmPPh10, so authentication settings, users and
            ' tracks follow the rules defined there.
            iV30 = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            Dim iEmPPh10 As DataObjectEmPPh10.Device.CDeviceData = UnityToEmP.V30toEmPPh10.CConvertDevice.DataDataToEmPPh10(iV30)

            Return iEmPPh10

        End Function

    End Class

End Namespace
