' Entry points for converting a whole V30 device, or just its device data, to the V41 model. Both
' forward to CConvertDevice in the DataConvertV41 library's V30toV41 namespace and return its
' result unchanged.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V30toV41
    Public Class CConvertDevice
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Dataを変換
        ''' </summary>
        ''' <param name="_Device">変換する元Data</param>
        Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.CConvertDevice.DeviceToV41(_Device)
        End Function
        ''' <summary>
        ''' Device変更
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換結果</returns>
        Public Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
            ' Converts only the CDeviceData part rather than the whole CDevice.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.CConvertDevice.DataDataToV41(source)
        End Function
    End Class
End Namespace
