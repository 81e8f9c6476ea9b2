' Converts V53 group abbreviations, either singly or as a collection, to V30 in two steps: first
' to V31 with V53toV31, then from V31 to V30. Each overload returns the object produced by the
' second step.
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim tempList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection

            tempList = V53toV31.Address.CGroupAbbr.Convert(sourceList)

            Return V31toV30.Address.CGroupAbbr.Convert(tempList)
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
            'VersionUp copy+paste
            Dim temp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr

            ' The V31 intermediate exists only inside this call and serves only as input to the
            ' V31toV30 converter.
            temp = V53toV31.Address.CGroupAbbr.Convert(source)

            Return V31toV30.Address.CGroupAbbr.Convert(temp)
        End Function
    End Class
End Namespace
