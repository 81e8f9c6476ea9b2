' Entry points for converting a whole device, or only its device data, from DataObjectV23 to
' DataObjectV401. Both pass the source to the same-named method of
' DataConvertV401.UnityToUnity.V23toV401.CConvertDevice and return its result unchanged.
Namespace V23toV401

    '* Class for Convert
    Public Class CConvertDevice

#Region "DeviceToV401 "

        Public Shared Function DeviceToV401(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice

            ' No destination is taken; the returned CDevice comes wholly from the callee.
            Dim objDevice As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DeviceToV401(_Device)

            Return objDevice

        End Function

#End Region

#Region "DataDataToV401 "

        Public Shared Function DataDataToV401(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData

            ' Only the CDeviceData part is converted here, without the surrounding CDevice.
            Dim objDeviceData As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DataDataToV401(source)

            Return objDeviceData

        End Function

#End Region

    End Class

End Namespace
