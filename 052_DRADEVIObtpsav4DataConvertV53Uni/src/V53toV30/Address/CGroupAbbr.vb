' Converts V53 group abbreviation data to V30 by chaining two existing converters, V53 to V31 and
' then V31 to V30, for either a whole collection or a single item.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV30.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Return V31toV30.Address.CGroupAbbr.Convert(V53toV31.Address.CGroupAbbr.Convert(sourceList))
    End Function
    Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
        Return V31toV30.Address.CGroupAbbr.Convert(V53toV31.Address.CGroupAbbr.Convert(source))
    End Function
End Class
End Namespace
