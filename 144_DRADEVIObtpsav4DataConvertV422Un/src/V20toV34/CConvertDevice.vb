' Converts a whole device and its device data from v2 to v34 in one call each, through the
' V20toV34 CConvertDevice in the DataConvertV34 library. It does not chain through v23 and v30 as
' the per-setting converters in this group do, and it returns the library's results unchanged.
Namespace V20toV34
    Public Class CConvertDevice

#Region "Concrete Function"

        Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
            Dim destDevice As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice

            destDevice = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DeviceToV34(_Device)

            Return destDevice
        End Function

        Public Shared Function DataDataToV34(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
            Dim destData As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData

            destData = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DataDataToV34(source)

            Return destData
        End Function
#End Region

    End Class
End Namespace
