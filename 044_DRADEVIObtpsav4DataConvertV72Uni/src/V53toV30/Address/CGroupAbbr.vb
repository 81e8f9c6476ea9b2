' Converts group abbreviation entries, singly or as a whole collection, from V53 to V30 data
' objects by passing them through the V31 format. The V53toV31 converter runs first and its result
' goes to the V31toV30 converter.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
        Return DataConvertV72.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(DataConvertV72.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(sourceList))
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
        Return DataConvertV72.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(DataConvertV72.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert((source)))
    End Function
End Class
End Namespace
