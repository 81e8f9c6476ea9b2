' Builds the column layout for a run-settings list view and applies it to a ListView control.
' CreateListColumns returns a new collection of three columns, each with a header looked up by
' resource key, a width and an alignment. ResetListColumns takes a collection such as that one,
' empties the given ListView and adds each column in the collection's order.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant

Namespace Utility
Public Class CRunSetting
#Region "ListView"
    Public Shared Function CreateListColumns() As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumnCollection
        Dim objListColumnCollection As New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumnCollection()
        ' Columns are numbered 0 to 2 in display order: status, day and weekday. Widths are in
        ' pixels: 120, 100 and 100.
        objListColumnCollection.Add(New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn(0, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_RunStatus", "", ""), 120, HorizontalAlignment.Left, True))
        objListColumnCollection.Add(New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn(1, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_RunDay", "", ""), 100, HorizontalAlignment.Center, True))
        objListColumnCollection.Add(New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn(2, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_RunWeekDay", "", ""), 100, HorizontalAlignment.Center, True))
        Return objListColumnCollection
    End Function

    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
        With lstView
            ' ListView.Clear removes both the items and the columns, so calling this again
            ' rebuilds the header without duplicating columns. Any rows already in the view are
            ' lost.
            Call .Clear()
            For Each col As MainControl.CListView.CListColumn In objListColumnCollection
                Call col.AddColumn(.Columns)
            Next col
        End With
    End Sub
#End Region
End Class
End Namespace
