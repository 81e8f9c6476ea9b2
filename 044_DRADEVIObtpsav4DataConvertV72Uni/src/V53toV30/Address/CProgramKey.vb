' Converts program key entries, singly or as a whole collection, from V53 to V30 data objects. It
' runs the V53toV31 converter and hands its result to the V31toV30 converter, whose output is
' returned unchanged.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
        Return DataConvertV72.UnityToUnity.V31toV30.Address.CProgramKey.Convert(DataConvertV72.UnityToUnity.V53toV31.Address.CProgramKey.Convert((sourceList)))
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
        Return DataConvertV72.UnityToUnity.V31toV30.Address.CProgramKey.Convert(DataConvertV72.UnityToUnity.V53toV31.Address.CProgramKey.Convert(source))
    End Function
End Class
End Namespace
