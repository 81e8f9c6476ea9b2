' Converts device identity and device data from v61.1 to v2. Identity is converted by direct field
' copy, and data by chaining the v61.1-to-v3.0, v3.0-to-v2.3 and v2.3-to-v2.0 converters.
Namespace V611toV20

    Public Class CConvertDevice
        ''' <summary>
        ''' Convert V61.1 Device To V2 Device
        ''' </summary>
        ''' <returns>V2.CDevice</returns>
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            ' Only these six fields are copied into a fresh v2 device; a Nothing _Device fails at
            ' the first read.
            Dim _destDevice As New DRADEVIO.bt.psa.v2.DataObject.CDevice
            With _destDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _destDevice

        End Function

        ''' <summary>
        ''' Convert v61.1 CDeviceData object to v2 CDeviceData object
        ''' </summary>
        ''' <param name="source">Source Data</param>
        ''' <param name="oAppOption">Application Option</param>
        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            ' oAppOption reaches only the first stage, and the later stages take the previous
            ' stage's result alone. The final stage's method is named DataDataToV23, but its
            ' result is returned as the v2 CDeviceData.
            dest = v4.DataConvertV611.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV611.UnityToUnity.V611toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(dest)

        End Function

    End Class
End Namespace
