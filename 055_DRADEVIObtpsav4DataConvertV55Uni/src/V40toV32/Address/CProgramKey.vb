' Converts DataObjectV40 CProgramKey objects, one at a time or as a collection, to DataObjectV32.
' Each overload passes its argument unchanged to the matching overload in
' DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey and returns that result.
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CProgramKeyCollection) As DataObjectV32.Device.Address.CProgramKeyCollection
        Return DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV40.Device.Address.CProgramKey) As DataObjectV32.Device.Address.CProgramKey
        Return DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(source)
    End Function

End Class
End Namespace
