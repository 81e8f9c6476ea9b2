' Converts V31 group abbreviation data to V30 form, for a whole collection or a single entry, by
' passing each call unchanged to the matching overload of the V31 converter library and returning
' its result; no conversion logic of its own runs here.
Imports CGroupAbbr30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
Imports CGroupAbbr31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
Imports CGroupAbbrCollection30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
Imports CGroupAbbrCollection31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
Imports CGroupAbbrConverterV31 = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr

Namespace V31toV30.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As CGroupAbbrCollection31) As CGroupAbbrCollection30
        Return CGroupAbbrConverterV31.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As CGroupAbbr31) As CGroupAbbr30
        Return CGroupAbbrConverterV31.Convert(source)
    End Function

End Class
End Namespace
