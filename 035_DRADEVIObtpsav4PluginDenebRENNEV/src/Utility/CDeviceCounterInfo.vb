' Defines the four-column layout of a counter list (type, color group, color type, count) and
' rebuilds a ListView's columns from it.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Namespace Utility
    Public Class CDeviceCounterInfo
        ''' <summary>
        ''' Only the count column is right-aligned and uses -2 as its width; the other three have
        ''' fixed widths of 90 or 100.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Return New MainControl.CListView.CListColumnCollection From {
                New MainControl.CListView.CListColumn(0, CResource.GetResource("ListColumn_CounterType"), 90, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(1, CResource.GetResource("ListColumn_CounterColorGroup"), 100, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(2, CResource.GetResource("ListColumn_CounterColorType"), 100, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(3, CResource.GetResource("ListColumn_CounterCount"), -2, HorizontalAlignment.Right)}
        End Function
        ''' <summary>
        ''' Clears the ListView, removing its items too, then adds the columns in collection order.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
    End Class
End Namespace
