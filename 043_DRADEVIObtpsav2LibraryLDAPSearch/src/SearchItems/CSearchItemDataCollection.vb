' Typed list of CSearchItemDataInfo entries created from item names, with removal and lookup by
' index on top of CollectionBase.
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.SearchItems.Info

Namespace SearchItems
    '+--------------------------------------------------------------------------------------
    ' Class Name: CSearchItemDataCollection
    ' Function: 
    ' Create Date: Oct/21/2005
    ' Modify Date: Dec/20/2006
    ' Modify Date: Feb/4/2013
    '+--------------------------------------------------------------------------------------
    Public Class CSearchItemDataCollection
        Inherits System.Collections.CollectionBase

        '-----------------------------------------------------------------------------
        '    Function: AddItemName
        '    Param:
        '        in: ItemName
        '    Return:
        '        out: 
        '    Memo: 
        '---------------------------------------------------------------------------------------
        '    History    : [Initial]     
        '****************************************************************************************
        Public Sub AddItemName(ByVal strItemName As String)
            ' Each call wraps the name in a new info object; duplicate or empty names are not
            ' checked, so the same name can appear more than once.
            Dim objSearchItemInfo As New CSearchItemDataInfo
            objSearchItemInfo.ItemName = strItemName
            List.Add(objSearchItemInfo)
        End Sub

        '-----------------------------------------------------------------------------
        '    Function: Remove
        '    Param:
        '        in: index
        '    Return:
        '        out: 
        '    Memo: 
        '---------------------------------------------------------------------------------------
        '    History    : [Initial]     
        '****************************************************************************************
        Public Sub Remove(ByVal intIndex As Integer)
            ' An index below zero or past the last item does nothing, and the caller gets no
            ' signal of it; e.g. Remove(3) on a three-item list leaves all three items.
            If intIndex > (Count - 1) Or intIndex < 0 Then Exit Sub
            List.RemoveAt(intIndex)
        End Sub

        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As CSearchItemDataInfo
            Get
                ' Returns items in the order they were added; unlike Remove, it raises for an
                ' invalid index.
                Return CType(List(intIndex), CSearchItemDataInfo)
            End Get
        End Property

    End Class

End Namespace
