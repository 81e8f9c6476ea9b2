' Converts group abbreviation entries from V31 to V30, one at a time or as a whole collection, by
' passing each call unchanged to the same-named library converter and returning its result.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection) As bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function
        Public Shared Function Convert(ByVal source As bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr) As bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source)
        End Function
    End Class
End Namespace
