' Entry points for upgrading whole device data from V34 to V42. DeviceToV42 converts a complete
' CDevice and DataDataToV42 converts only its CDeviceData, and both return the result of the
' matching method in DataConvertV42.UnityToUnity.V34toV42.CConvertDevice.
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4

Namespace V34toV42

    <ComVisible(False)> _
    Public Class CConvertDevice

        '======================================================================
        '   Convert item
        '======================================================================
        Public Overloads Shared Function DeviceToV42(ByVal _Device As DataObjectV34.CDevice) As DataObjectV42.CDevice
            Return DataConvertV42.UnityToUnity.V34toV42.CConvertDevice.DeviceToV42(_Device)
        End Function

        '======================================================================
        '   Convert item
        '======================================================================
        Public Overloads Shared Function DataDataToV42(ByVal source As DataObjectV34.Device.CDeviceData) As DataObjectV42.Device.CDeviceData
            ' Neither method takes a destination, so each result is whatever object the delegate
            ' returns.
            Return DataConvertV42.UnityToUnity.V34toV42.CConvertDevice.DataDataToV42(source)
        End Function
    End Class

End Namespace
