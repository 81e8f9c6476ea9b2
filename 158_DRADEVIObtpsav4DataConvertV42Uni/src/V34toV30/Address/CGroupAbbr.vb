' Converts address-book group abbreviations from V34 to V30, either as a collection or one at a
' time. Each goes to V31 with V34toV31, then to V30 with V31toV30, and the second step's result is
' returned.
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports Version30 = DRADEVIO.bt.psa.v3
Imports Version31 = DRADEVIO.bt.psa.v3

Namespace V34toV30.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DataObjectV34.Device.Address.CGroupAbbrCollection) As Version30.DataObjectV30.Device.Address.CGroupAbbrCollection

        '変換 3.4 -> 3.1
        Dim destList As New Version31.DataObjectV31.Device.Address.CGroupAbbrCollection
        destList = V34toV31.Address.CGroupAbbr.Convert(sourceList)
        '変換 3.1 -> 3.0
        Convert = V31toV30.Address.CGroupAbbr.Convert(destList)
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV34.Device.Address.CGroupAbbr) As Version30.DataObjectV30.Device.Address.CGroupAbbr

        '変換 3.4 -> 3.1
        Dim v31 As Version31.DataObjectV31.Device.Address.CGroupAbbr
        ' v31 is a temporary for this call; only the V30 result leaves the method.
        v31 = V34toV31.Address.CGroupAbbr.Convert(source)

        '変換 3.1 -> 3.0
        Convert = V31toV30.Address.CGroupAbbr.Convert(v31)

    End Function
End Class
End Namespace
