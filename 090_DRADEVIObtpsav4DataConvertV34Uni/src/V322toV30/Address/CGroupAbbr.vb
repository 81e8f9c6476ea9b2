' Converts V322 group abbreviations, as a collection or singly, to V30 by converting them to V40
' with the V322toV40 CGroupAbbr converter, then to V30 with the V40toV30 one.
Namespace V322toV30.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim putDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection()
        putDest = V322toV40.Address.CGroupAbbr.Convert(sourceList)

        ' The V30 result is built only from the V40 form, so a V322 value reaches V30 only if the
        ' V322toV40 step keeps it.
        Convert = V40toV30.Address.CGroupAbbr.Convert(putDest)

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
        Dim putDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr = V322toV40.Address.CGroupAbbr.Convert(source)

        Convert = V40toV30.Address.CGroupAbbr.Convert(putDest)
    End Function
End Class
End Namespace
