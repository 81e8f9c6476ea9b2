' Defines the two-column layout of a ListView that shows finger vein reading steps and their
' status, and rebuilds a ListView from such a layout. CreateListColumns produces the column
' collection that ResetListColumns then applies to a view.
Namespace Utility

Public Class CFingerVein

#Region "定数"
    'ListViewにおける”読込手順”用のサブアイテムの番号
    Public Const SUBITEM_LOAD_STEP = 0

    'ListViewにおける”読込状態”用のサブアイテムの番号
    Public Const SUBITEM_LOAD_STATUS = 1
#End Region

#Region "設定カラムリスト生成・再設定"

    ''' <summary>
    ''' カラムリストの生成を行います。
    ''' </summary>
    ''' <returns>MainControl.CListView.CListColumnCollection</returns>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
        Dim objListColumns As New MainControl.CListView.CListColumnCollection
        ' The first column uses the literal 0, equal to SUBITEM_LOAD_STEP; both columns have width
        ' 100 and are left aligned.
        objListColumns.Add(New MainControl.CListView.CListColumn(0, _
                                                                 Library.CResource.GetResource("ListColumn_Step", "", ""), _
                                                                 100, HorizontalAlignment.Left, True))
        objListColumns.Add(New MainControl.CListView.CListColumn(SUBITEM_LOAD_STATUS, _
                                                                 Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                                                 100, HorizontalAlignment.Left, True))
        Return objListColumns
    End Function

    ''' <summary>
    ''' リストカラムの再設定を行います。
    ''' </summary>
    ''' <param name="objListColumnCollection">MainControl.CListView.CListColumnCollection</param>
    ''' <param name="lstView">System.Windows.Forms.ListView</param>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
        With lstView
            ' Clear removes all items and columns, so rows must be added again after the columns
            ' are rebuilt in collection order.
            .Clear()
            Dim objListColumn As MainControl.CListView.CListColumn
            For Each objListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

#End Region
End Class

End Namespace
