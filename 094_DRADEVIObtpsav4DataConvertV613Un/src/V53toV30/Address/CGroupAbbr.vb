' Converts V53 group abbreviations, singly or as a collection, to V30 by chaining the V53-to-V31
' and V31-to-V30 Convert methods. Each result therefore passes through the V31 form, and no state
' is kept.
Imports System
Imports System.Text

Namespace V53toV30.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

        Dim _List As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection()
        Return V31toV30.Address.CGroupAbbr.Convert(V53toV31.Address.CGroupAbbr.Convert(sourceList))
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr


        Return V31toV30.Address.CGroupAbbr.Convert(V53toV31.Address.CGroupAbbr.Convert(source))
    End Function
End Class
End Namespace
