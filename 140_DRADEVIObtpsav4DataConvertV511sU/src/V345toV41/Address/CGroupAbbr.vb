' Converts v345 group abbreviated-address data to v41. Both Convert overloads, one for a whole
' collection and one for a single group, pass their argument unchanged to the same-named class
' under DataConvertV41.UnityToUnity.V345toV41.Address and return its result.
Namespace V345toV41.Address
Public Class CGroupAbbr
#Region "Covert Collection"
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CGroupAbbr.Convert(sourceList)
    End Function
#End Region
#Region "ICloneable Convert"
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CGroupAbbr.Convert(source)
    End Function
#End Region

End Class
End Namespace
