' Converts the address-book collections of a V53 device (abbreviated entries, group entries and
' program keys) into new V72 collections. Each shared method builds a fresh V72 collection and
' adds one converted item per source item, in source order. The conversion of each item is done by
' that item's own Convert method; only group entries get an adjustment first.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V53toV72.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal soruce As V53.Address.CGroupAbbrCollection) As V72.Address.CGroupAbbrCollection
            Dim rtn As V72.Address.CGroupAbbrCollection
            rtn = New V72.Address.CGroupAbbrCollection
            For Each objItem As V53.Address.CGroupAbbr In soruce
                ' A group entry whose IconID is 0 is given IconID 2 before its Convert runs, so
                ' the V72 group never carries a zero icon.
                If objItem.IconID = 0 Then objItem.IconID = 2
                rtn.Add(objItem.Convert)
            Next
            Return rtn
        End Function
    End Class

    Public Class CAbbr
        ''' <summary>
        ''' An empty source gives an empty V72 collection; each item goes through CreateItem.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal source As V53.Address.CAbbrCollection) As V72.Address.CAbbrCollection
            Dim col As V72.Address.CAbbrCollection
            Dim item As V53.Address.CAbbr
            col = New V72.Address.CAbbrCollection
            For Each item In source
                col.Add(CreateItem(item))
            Next
            Return col
        End Function
        Public Shared Function CreateItem(ByVal source As V53.Address.CAbbr) As V72.Address.CAbbr
            Dim dest As V72.Address.CAbbr
            dest = source.Convert
            Return dest
        End Function
    End Class

    'Patch Convertor Update DSP Program Key Address
    Public Class CProgramKey
        ''' <summary>
        ''' Copies program keys in order, with no per-item adjustment.
        ''' </summary>
        Public Shared Function Convert(ByVal soruce As V53.Address.CProgramKeyCollection) As V72.Address.CProgramKeyCollection
            Dim rtn As V72.Address.CProgramKeyCollection
            rtn = New V72.Address.CProgramKeyCollection
            For Each objItem As V53.Address.CProgramKey In soruce
                rtn.Add(objItem.Convert)
            Next
            Return rtn
        End Function
    End Class
End Namespace
