' Converts a whole V23 device and its device data to V40. It delegates to
' DataConvertV40.UnityToUnity.V23toV40, a direct converter, rather than the two-stage V30 chain
' the other V23toV40 classes here use.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV40
    ''' <summary>
    ''' foCXIuWFNg̃A_v^[
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

#Region "foCX"
        ''' <summary>
        ''' foCXIuWFNg̃A_v^[
        ''' </summary>
        ''' <param name="_Device">񎟃foCX</param>
        ''' <returns>foCXIuWFNgAnull̏ꍇ͓Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV23.CDevice) As DataObjectV40.CDevice

            ' The result is stored in the function name, which serves as the implicit return
            ' variable, and then returned as is.
            DeviceToV40 = DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DeviceToV40(_Device)

            Return DeviceToV40
        End Function

        ''' <summary>
        ''' foCXf[^ArvMɂȂ郁\bh.
        ''' </summary>
        ''' <param name="source">񎟃foCXf[^(foCXIuWFNg)</param> 
        ''' <returns>foCXf[^</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV40(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV40.Device.CDeviceData

            ' CDeviceData goes through its own method of the same DataConvertV40 converter,
            ' separate from the DeviceToV40 call.
            DataDataToV40 = DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DataDataToV40(source)

            Return DataDataToV40
        End Function
#End Region

    End Class
End Namespace
