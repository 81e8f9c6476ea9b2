' Converts V2.0 device records to V31 form in two ways. Basic device identity is copied property
' by property. Device data is sent through the V20toV23, V23toV30 and V30toV31 converters in
' sequence.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device

Namespace V20toV31
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies only the six identity properties assigned below; any other property of the new
        ''' V31 object keeps its constructor value. A Nothing _Device raises NullReferenceException
        ''' on the first property read.
        ''' </summary>
        Public Shared Function DeviceToV31(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice

            ' A new V31 object is built, so the V2.0 input is never modified.
            Dim ConvDeviceInfo As New DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
            ConvDeviceInfo.FWVersion = _Device.FWVersion
            ConvDeviceInfo.HostAddress = _Device.HostAddress
            ConvDeviceInfo.MacAddress = _Device.MacAddress
            ConvDeviceInfo.ModelName = _Device.ModelName
            ConvDeviceInfo.SysName = _Device.SysName
            ConvDeviceInfo.SysObjectId = _Device.SysObjectId

            Return ConvDeviceInfo

        End Function

        ''' <summary>CDeviceDataの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>V31データ</returns>
        ''' <remarks>V31データを返す</remarks>
        Public Shared Function DataDataToV31(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) _
                            As Device.CDeviceData
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' The inner V20toV23 call runs first, and its V2.3 result feeds DataDataToV30.
            dest = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.CConvertDevice. _
                DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' The final V30toV31 conversion produces the returned V31 device data.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.CConvertDevice.DataDataToV31(dest)
        End Function

    End Class
End Namespace
