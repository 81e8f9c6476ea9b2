' Converts V322 group address entries to V40, either one at a time or as a whole collection. Each
' overload passes its argument unchanged to the same-named overload in the UnityToUnity V322toV40
' Address namespace and returns that result, and the class keeps no state.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V322toV40.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As V322.Device.Address.CGroupAbbrCollection) As V40.Device.Address.CGroupAbbrCollection
        Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CGroupAbbr.Convert(sourceList))
    End Function
    Public Shared Function Convert(ByVal source As V322.Device.Address.CGroupAbbr) As V40.Device.Address.CGroupAbbr
        Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CGroupAbbr.Convert(source))
    End Function
End Class
End Namespace
