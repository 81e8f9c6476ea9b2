' Converts device data from V23 to V421. Machine identity fields are copied directly onto a new
' V421 device, while the full device data goes through a V30 intermediate before reaching V421.
Namespace V23toV421
    ''' <summary>
    ''' Convert data for machine information
    ''' </summary>
    ''' <remarks>Migration</remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert function
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function DeviceToV421(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV421.CDevice
            ' A fresh V421 device is built, and _Device is only read from.
            Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV421.CDevice()

            ' Only these six identity fields are carried over. Any other V421 property keeps the
            ' value the constructor gave it.
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice
        End Function

        ''' <summary>
        ''' Convert CDeviceData function
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function DataDataToV421(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' Device data is first mapped to V30. That V30 result, not the object created on the
            ' line above, is what the V421 step receives.
            dest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.CConvertDevice.DataDataToV421(dest)
        End Function

    End Class
End Namespace
