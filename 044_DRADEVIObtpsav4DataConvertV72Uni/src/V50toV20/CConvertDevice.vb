' Turns V50 device objects into V20 ones. Device identity is copied field by field, and device
' data is passed through the V50 to V30, V30 to V23 and V23 to V20 converters in turn.
Namespace V50toV20

    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six identity fields below are copied onto a new V20 device; _Device must not be
        ''' Nothing, as its fields are read unchecked.
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            Dim destDevice As New DRADEVIO.bt.psa.v2.DataObject.CDevice()

            With destDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return destDevice
        End Function

        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                            As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            Dim tmpConvertV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Dim tmpConvertV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData


            ' The application options are used only by this first step; the later steps take the
            ' intermediate data alone.
            tmpConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            tmpConvertV23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(tmpConvertV30)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(tmpConvertV23)
        End Function

    End Class

End Namespace
