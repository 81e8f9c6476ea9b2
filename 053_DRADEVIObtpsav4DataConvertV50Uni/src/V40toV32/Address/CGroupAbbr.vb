' Converts V40 group abbreviations, singly or as a whole collection, into V32 ones by forwarding
' each call to the matching Convert overload of the DataConvertV40 UnityToUnity converter, which
' supplies the result returned here.
Namespace V40toV32.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(source)
    End Function
End Class
End Namespace
