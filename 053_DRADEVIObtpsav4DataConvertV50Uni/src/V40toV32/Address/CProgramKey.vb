' Converts V40 program keys, singly or as a whole collection, into V32 ones by passing each call
' to the Convert overload that takes the same argument type in the DataConvertV40 UnityToUnity
' converter and returning its result.
Namespace V40toV32.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKeyCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKey
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(source)
    End Function
End Class
End Namespace
