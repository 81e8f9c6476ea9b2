' Builds the three run-schedule list columns (run status, run day, run weekday) with localized
' headers, and rebuilds a ListView's columns from such a collection after clearing it.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl.CListView

Namespace Utility
Public Class CRunSetting

    Public Shared Function CreateListColumns() As CListColumnCollection
        Dim ret As New CListColumnCollection
        With ret
            .Add(New CListColumn(CConst.COLUMN_CASE.RUN_STATUS, CResource.GetResource("ListColumn_RunStatus", "", ""), 120, HorizontalAlignment.Left, True))
            .Add(New CListColumn(CConst.COLUMN_CASE.RUN_DAY, CResource.GetResource("ListColumn_RunDay", "", ""), 100, HorizontalAlignment.Center, True))
            .Add(New CListColumn(CConst.COLUMN_CASE.RUN_WEEK_DAY, CResource.GetResource("ListColumn_RunWeekDay", "", ""), 100, HorizontalAlignment.Center, True))
        End With

        Return ret
    End Function

    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
        Dim column As CListColumn
        With lstView
            ' ListView.Clear drops every item as well as every column, so rows must be loaded
            ' again afterwards; columns come back in the collection's order.
            .Clear()
            For Each column In objListColumnCollection
                column.AddColumn(.Columns)
            Next
        End With

    End Sub
End Class
End Namespace
