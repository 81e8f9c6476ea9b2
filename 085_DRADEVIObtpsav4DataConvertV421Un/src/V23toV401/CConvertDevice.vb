' Converts a V23 device and its device data to V401. Each call is delegated to
' DataConvertV401.UnityToUnity.V23toV401.CConvertDevice, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV401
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
        Public Shared Function DeviceToV401(ByVal _Device As DataObjectV23.CDevice) As DataObjectV401.CDevice

            ' The converted device is assigned to the function name, the implicit return variable,
            ' and then returned.
            DeviceToV401 = DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DeviceToV401(_Device)

            Return DeviceToV401
        End Function

        ''' <summary>
        ''' foCXf[^ArvMɂȂ郁\bh.
        ''' </summary>
        ''' <param name="source">񎟃foCXf[^(foCXIuWFNg)</param> 
        ''' <returns>foCXf[^</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV401(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV401.Device.CDeviceData

            ' Device data is passed to its own V401 converter method, separate from the call made
            ' in DeviceToV401.
            DataDataToV401 = DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DataDataToV401(source)

            Return DataDataToV401
        End Function
#End Region

    End Class
End Namespace
