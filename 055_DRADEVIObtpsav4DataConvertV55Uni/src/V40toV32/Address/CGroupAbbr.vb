' Converts DataObjectV40 CGroupAbbr objects, one at a time or as a collection, to DataObjectV32.
' Each overload passes its argument unchanged to the matching overload in
' DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr and returns that result.
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CGroupAbbrCollection) As DataObjectV32.Device.Address.CGroupAbbrCollection
        Return DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV40.Device.Address.CGroupAbbr) As DataObjectV32.Device.Address.CGroupAbbr
        Return DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(source)
    End Function
End Class
End Namespace
