' Forwards v2.3 device and device data objects to the bt.psa.v3 V23toV30 CConvertDevice class and
' returns its v3.0 results unchanged; nothing is stored here.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V23toV30

Public Class CConvertDevice

    ''' <summary>
    ''' CDevice
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV30(ByVal _Device As bt.psa.v2.DataObjectV23.CDevice) As bt.psa.v3.DataObjectV30.CDevice

        ' The full bt.psa.v3 path keeps this call from binding back to this same DeviceToV30.
        Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

    End Function

    ''' <summary>
    ''' CDeviceData
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV30(ByVal source As bt.psa.v2.DataObjectV23.Device.CDeviceData) As bt.psa.v3.DataObjectV30.Device.CDeviceData

        ' The v3.0 CDeviceData that comes back is built entirely by the delegated DataDataToV30.
        Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

    End Function

End Class

End Namespace
