Namespace V60toV74.Address
#Region "Abbr"

Public Class CAbbr

    Public Shared Sub ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr _
                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbr)

        ' When dest is Nothing, a new entry is created and handed back through the ByRef
        ' parameter.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbr
        ' The V60 and V74 entries share their member names: strings are copied and the nested
        ' settings that dest already holds are filled by name.
        CTransferByReflection.Transfer(source, dest)

    End Sub

    Public Shared Function CreateCollection(ByVal _Source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection) _
     As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbrCollection

        CreateCollection = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbrCollection
        Dim Item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbr
        Dim CAbbr As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr

        ' One new V74 entry is made per source entry, in source order. _Source must not be
        ' Nothing; DataDatatoV74 checks this before calling.
        For Each CAbbr In _Source
            Item = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbr
            Call ConvertItem(CAbbr, Item)
            CreateCollection.Add(Item)
        Next

    End Function

End Class
#End Region
End Namespace
