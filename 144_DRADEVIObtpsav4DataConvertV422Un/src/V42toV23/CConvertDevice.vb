' Turns a whole V42 device, or just its device data, into the V23 model. Both functions forward to
' DataConvertV42.UnityToUnity.V42toV23.CConvertDevice and return its result, and the Nothing
' initial values are overwritten in every case.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V42toV23

    Public Class CConvertDevice


        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV42.CDevice) As DataObjectV23.CDevice

            Dim _V23Device As DataObjectV23.CDevice = Nothing

            _V23Device = DataConvertV42.UnityToUnity.V42toV23.CConvertDevice.DeviceToV23(_Device)

            Return _V23Device
        End Function


        ''' <summary>
        ''' Converts only a CDeviceData, for callers that hold the data without its enclosing
        ''' CDevice.
        ''' </summary>
        Public Shared Function DataDataToV23(ByVal source As DataObjectV42.Device.CDeviceData) As DataObjectV23.Device.CDeviceData

            Dim _Ret As DataObjectV23.Device.CDeviceData = Nothing

            _Ret = DataConvertV42.UnityToUnity.V42toV23.CConvertDevice.DataDataToV23(source)

            Return _Ret

        End Function

    End Class

End Namespace
