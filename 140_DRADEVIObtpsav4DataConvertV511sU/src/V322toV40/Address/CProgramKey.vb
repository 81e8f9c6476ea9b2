' Converts V322 program-key entries to V40, either singly or as a collection. Each overload hands
' its argument unchanged to the matching overload in the UnityToUnity V322toV40 Address namespace
' and returns that result, and the class keeps no state.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V322toV40.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As V322.Device.Address.CProgramKeyCollection) As V40.Device.Address.CProgramKeyCollection
        Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CProgramKey.Convert(sourceList))
    End Function
    Public Shared Function Convert(ByVal source As V322.Device.Address.CProgramKey) As V40.Device.Address.CProgramKey
        Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CProgramKey.Convert(source))
    End Function

End Class
End Namespace
