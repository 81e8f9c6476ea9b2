' Converts group abbreviation entries, singly or as a collection, from V53 to V30 by converting to
' V31 first and then from V31 to V30.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV30.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As V53.Device.Address.CGroupAbbrCollection) As V3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim destList As New V3.DataObjectV31.Device.Address.CGroupAbbrCollection
        destList = V53toV31.Address.CGroupAbbr.Convert(sourceList)
        Return V31toV30.Address.CGroupAbbr.Convert(destList)
    End Function

    ''' <summary>
    ''' A single entry takes the same V53 to V31 to V30 path as the collection overload.
    ''' </summary>
    Public Shared Function Convert(ByVal source As V53.Device.Address.CGroupAbbr) As V3.DataObjectV30.Device.Address.CGroupAbbr
        Dim dest As V3.DataObjectV31.Device.Address.CGroupAbbr = V53toV31.Address.CGroupAbbr.Convert(source)
        Return V31toV30.Address.CGroupAbbr.Convert(dest)
    End Function

End Class
End Namespace
