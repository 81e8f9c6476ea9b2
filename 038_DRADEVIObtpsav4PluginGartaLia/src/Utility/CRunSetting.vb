' Builds the three-column layout of run status, run day and run weekday for a run-setting list
' view, and loads any such column collection into a WinForms ListView. A caller first gets the
' collection from CreateListColumns and then passes it, with the target view, to ResetListColumns.
Namespace Utility
    Public Class CRunSetting
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
            With objListColumnCollection
                ' Indexes 0 to 2 are given in order, and each header text is looked up by resource
                ' key with two empty extra arguments.
                .Add(New MainControl.CListView.CListColumn(0, _
                                                           Library.CResource.GetResource("ListColumn_RunStatus", "", ""), _
                                                           120, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(1, _
                                                           Library.CResource.GetResource("ListColumn_RunDay", "", ""), _
                                                           100, System.Windows.Forms.HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(2, _
                                                           Library.CResource.GetResource("ListColumn_RunWeekDay", "", ""), _
                                                           100, System.Windows.Forms.HorizontalAlignment.Center, True))

            End With
            Return objListColumnCollection
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
            With lstView
                ' ListView.Clear removes all items and columns, so the view is rebuilt from
                ' nothing and calling this again does not duplicate columns.
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    ' Columns are added in the collection's enumeration order.
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

    End Class
End Namespace
