' Converts group abbreviation entries, singly or as a collection, from V32 to V30. It first
' converts to V31 with the V32toV31 converter, then converts that result to V30 with the V31toV30
' converter and returns it.
Imports KmCommonModule
Imports DRADEVIO.bt.psa.v3
Namespace V32toV30.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DataObjectV32.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim dest As New DataObjectV31.Device.Address.CGroupAbbrCollection
        dest = V32toV31.Address.CGroupAbbr.Convert(sourceList)
        Convert = V31toV30.Address.CGroupAbbr.Convert(dest)
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV32.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
        Dim dest As DataObjectV31.Device.Address.CGroupAbbr
        dest = V32toV31.Address.CGroupAbbr.Convert(source)
        Convert = V31toV30.Address.CGroupAbbr.Convert(dest)
    End Function

End Class
End Namespace
