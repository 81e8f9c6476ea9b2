' Routes a whole V23 device, and its device data, to the V30 converters in DataConvertV30 and
' returns their results unchanged. Any change to V23-to-V30 device mapping therefore belongs in
' that library, not here.
Namespace V23toV30

    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

        End Function

        ''' <summary>
        ''' convert DeviceData
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        End Function

    End Class
End Namespace
