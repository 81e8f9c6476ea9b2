' Converts V53 device records to the V20 format. The device identity is copied field by field,
' while device data is routed through the V53 to V30, V30 to V23 and V23 to V20 converters.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V53toV30


Namespace V53toV20
    Public Class CConvertDevice
        Public Shared Shadows Function DeviceToV20(ByVal _Device As DataObjectV53.CDevice) _
                                                        As DRADEVIO.bt.psa.v2.DataObject.CDevice

            ' Six identity fields are copied directly, with no intermediate versions; a Nothing
            ' _Device fails with a NullReferenceException on the first read.
            Dim temp As New DRADEVIO.bt.psa.v2.DataObject.CDevice()
            temp.FWVersion = _Device.FWVersion
            temp.HostAddress = _Device.HostAddress
            temp.MacAddress = _Device.MacAddress
            temp.ModelName = _Device.ModelName
            temp.SysName = _Device.SysName
            temp.SysObjectId = _Device.SysObjectId

            Return temp

        End Function


        Public Shared Shadows Function DataDataToV20(ByVal source As DataObjectV53.Device.CDeviceData, _
                                                     ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                    As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' oAppOption is used only by the V53 to V30 stage; the later stages receive just the
            ' converted data.
            Dim v23DeviceData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = v4.DataConvertV60.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV60.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23DeviceData)

        End Function

    End Class
End Namespace
