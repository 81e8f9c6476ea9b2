' Builds V42 device objects from V23 ones: the identity fields are copied directly, while the data
' part goes from V23 to V30 to V42 through the existing converters.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V23toV42
    Public Class CConvertDevice


        ''' <summary>
        ''' CDevice部分のみを新デバイス情報に変換する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            ' Fields other than the six copied below keep whatever the new V42 object sets by
            ' default; a Nothing _Device raises NullReferenceException at the first read.
            Dim dest As New DataObjectV42.CDevice
            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId
            Return dest

        End Function

        ''' <summary>
        ''' 情報部分のみを新デバイス情報型に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV42(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            ' The V30 form produced here is what the V30toV42 step converts next.
            dest = V23toV30.CConvertDevice.DataDataToV30(source)

            Return V30toV42.CConvertDevice.DataDataToV42(dest)
        End Function
    End Class
End Namespace
