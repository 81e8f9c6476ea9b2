Option Strict On
Option Explicit On
Option Infer Off

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV2 = DRADEVIO.bt.psa.v2.DataObjectV23


Namespace V322toV23
    ''' <summary>
    ''' Converts device data from the V322 object model to V23. Both members forward to the
    ''' same-named class under DataConvertV322 and add no checks of their own.
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert a Device object (V322) to polisy V23
        ''' </summary>
        ''' <param name="_Device">[IN] Device object (V322)</param>
        ''' <returns>Device object (V23)</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV23( _
                                        ByVal _Device As POLV4.CDevice _
                                    ) As POLV2.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.CConvertDevice.DeviceToV23(_Device)
        End Function


        ''' <summary>
        ''' Convert Device datas to V23
        ''' </summary>
        ''' <param name="source">[IN] Device data in V322</param>
        ''' <returns>Device data in V23</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV23( _
                                        ByVal source As POLV4.Device.CDeviceData _
                                    ) As POLV2.Device.CDeviceData
            ' This converts only the CDeviceData part, while DeviceToV23 above takes the whole
            ' CDevice.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.CConvertDevice.DataDataToV23(source)
        End Function


    End Class

End Namespace
