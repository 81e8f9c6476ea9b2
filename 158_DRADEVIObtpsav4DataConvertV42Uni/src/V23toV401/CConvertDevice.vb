' Exposes conversion of a whole V23 device and of its device data to the V401 model. Both methods
' are direct pass-throughs to DataConvertV401.UnityToUnity.V23toV401.CConvertDevice and hold no
' state.
Imports System.CodeDom.Compiler

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common


Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace V23toV401
    ''' <summary>
    ''' The methods are Shared, so callers never need an instance of this class.
    ''' </summary>
    Public Class CConvertDevice


        ''' <summary>
        ''' Convert Serial
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV401(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice
            ' The whole V23 device goes to the library in one call, and the V401 device it builds
            ' is returned unchanged.
            Return DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DeviceToV401(_Device)
        End Function

        ''' <summary>
        ''' Convert Device info
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV401(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData
            ' Only the device data part is converted here, again by the library, with no
            ' destination object supplied.
            Return DataConvertV401.UnityToUnity.V23toV401.CConvertDevice.DataDataToV401(source)
        End Function

    End Class

End Namespace
