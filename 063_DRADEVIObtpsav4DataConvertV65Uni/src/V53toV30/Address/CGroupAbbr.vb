' Converts V53 group abbreviations, singly or as a collection, to V30 by converting them to V31
' first and then from V31 to V30.
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Namespace V53toV30.Address

Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim list As New DataObjectV31.Device.Address.CGroupAbbrCollection
        ' Only the V53toV31 result is passed on to the V31toV30 step.
        list = V53toV31.Address.CGroupAbbr.Convert(sourceList)
        Return V31toV30.Address.CGroupAbbr.Convert(list)
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
        Dim dest As DataObjectV31.Device.Address.CGroupAbbr = V53toV31.Address.CGroupAbbr.Convert(source)
        Return V31toV30.Address.CGroupAbbr.Convert(dest)
    End Function
End Class
End Namespace
