' Makes the V4.0-to-V2.3 device conversions callable through this assembly's V40toV23 namespace.
' Both methods pass their argument unchanged to DataConvertV40's UnityToUnity implementation,
' return its result and hold no state.
Imports DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV23
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CConvertDevice

        Public Overloads Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV40.CDevice) As v2.DataObjectV23.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.CConvertDevice.DeviceToV23(_Device)
        End Function

        Public Overloads Shared Function DataDataToV23(ByVal source As v4.DataObjectV40.Device.CDeviceData) As v2.DataObjectV23.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.CConvertDevice.DataDataToV23(source)
        End Function
    End Class
End Namespace
