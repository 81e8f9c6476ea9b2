' Converts group abbreviation entries and collections from V53 to V30 by way of V31. V53toV31
' produces the intermediate and V31toV30 produces the result. Both overloads follow the same two
' steps and keep no state.
Imports System
Imports System.Text

Namespace V53toV30.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim paramV311 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection()
        ' The intermediate comes from this call, which replaces the collection created on the line
        ' above.
        paramV311 = V53toV31.Address.CGroupAbbr.Convert(sourceList)
        Dim returnV30 As v3.DataObjectV30.Device.Address.CGroupAbbrCollection = V31toV30.Address.CGroupAbbr.Convert(paramV311)
        Return returnV30
    End Function

    Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
        Dim paramV311 As v3.DataObjectV31.Device.Address.CGroupAbbr = V53toV31.Address.CGroupAbbr.Convert(source)
        Dim returnV30 As v3.DataObjectV30.Device.Address.CGroupAbbr = V31toV30.Address.CGroupAbbr.Convert(paramV311)
        Return returnV30
    End Function
End Class
End Namespace
