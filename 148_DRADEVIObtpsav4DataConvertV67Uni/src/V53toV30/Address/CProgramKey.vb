' Converts program-key address entries from V53 to V30, either as a list or one at a time. Each
' call goes through V31: the V53-to-V31 Convert output is passed directly to the V31-to-V30
' Convert. This class does no field mapping of its own.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV31.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V31toV30.Address
Imports PV2 = DRADEVIO.bt.psa.v2
Imports PV3 = DRADEVIO.bt.psa.v3
Imports PV4 = DRADEVIO.bt.psa.v4

Namespace V53toV30.Address
    ''' <summary>
    ''' Summary description for CProgramKey.
    ''' </summary>
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As PV4.DataObjectV53.Device.Address.CProgramKeyCollection) As PV3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim pv31List As New PV3.DataObjectV31.Device.Address.CProgramKeyCollection
            pv31List = V53toV31.Address.CProgramKey.Convert(sourceList)
            Return V31toV30.Address.CProgramKey.Convert(pv31List)

        End Function


        ''' <summary>
        ''' The single-entry overload converts to V31 first, and the result of the V31-to-V30 step
        ''' is returned.
        ''' </summary>
        Public Shared Function Convert(ByVal source As PV4.DataObjectV53.Device.Address.CProgramKey) As PV3.DataObjectV30.Device.Address.CProgramKey
            Dim dest As PV3.DataObjectV31.Device.Address.CProgramKey
            dest = V53toV31.Address.CProgramKey.Convert(source)
            Return V31toV30.Address.CProgramKey.Convert(dest)
        End Function

    End Class
End Namespace
