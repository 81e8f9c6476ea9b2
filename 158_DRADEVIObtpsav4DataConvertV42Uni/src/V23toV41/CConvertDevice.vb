' Converts a V23 device record and its data part into V41 types by handing each argument straight
' to the same-named converter in the DataConvertV41 UnityToUnity library; nothing is copied or
' checked here.
Namespace V23toV41
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice部分のみを新デバイス情報に変換する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
            ' Null handling and which fields carry over are decided by that delegate, not by this
            ' wrapper.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.CConvertDevice.DeviceToV41(_Device)
        End Function

        ''' <summary>
        ''' 情報部分のみを新デバイス情報型に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.CConvertDevice.DataDataToV41(source)
        End Function
    End Class
End Namespace
