' Converts V60 group-abbreviation entries into V74 ones. Convert walks a V60 collection and, for
' each entry, makes a new V74 entry, fills it through ConvertItem and appends it, so the result
' keeps the source order and count.
Namespace V60toV74.Address
'#############################################################################
'# Name    : CGroupAbbr
'# Date    : 2008/23/04
'#############################################################################
Public Class CGroupAbbr

    Public Shared Sub ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr _
                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr)

        ' A caller may pass Nothing; the new object is then handed back through the ByRef
        ' parameter, otherwise the caller's object is filled in place.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
        ' The V60 and V74 entries share their member names: strings are copied and the nested
        ' settings that dest already holds are filled by name.
        CTransferByReflection.Transfer(source, dest)

    End Sub

    Public Shared Function Convert(ByVal _Source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection) _
     As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection

        ' An empty source gives an empty collection, not Nothing.
        Convert = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
        Dim Item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
        Dim GroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr

        For Each GroupAbbr In _Source
            ' A new destination per entry, so no V74 object is shared between two positions of the
            ' result.
            Item = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
            Call ConvertItem(GroupAbbr, Item)
            Convert.Add(Item)
        Next

    End Function

End Class
End Namespace
