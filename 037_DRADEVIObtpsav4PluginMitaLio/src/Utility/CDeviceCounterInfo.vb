' Defines the four-column layout of the device counter list view and rebuilds a WinForms
' ListView's columns from such a layout. CreateListColumns returns a new collection on each call,
' and ResetListColumns clears the view and adds the columns in order.
Namespace Utility
    Public Class CDeviceCounterInfo
#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "リストビュー操作"
        ''' <summary>
        ''' リストビュー用のカラム情報を作成する
        ''' </summary>
        ''' <returns>リストビュー用のカラム情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn( _
                    0, _
                    Library.CResource.GetResource("ListColumn_CounterType", "", ""), _
                    90, HorizontalAlignment.Left, True))   'カウンタ種別
                ' The two middle columns split each counted item into its function group and its
                ' color type, each 100 pixels wide.
                .Add(New MainControl.CListView.CListColumn( _
                    1, _
                    Library.CResource.GetResource("ListColumn_CounterColorGroup", "", ""), _
                    100, HorizontalAlignment.Left, True))       '集計項目(機能）
                .Add(New MainControl.CListView.CListColumn( _
                    2, _
                    Library.CResource.GetResource("ListColumn_CounterColorType", "", ""), _
                    100, HorizontalAlignment.Left, True))       '集計項目(カラー区分)
                ' The count column is right aligned so figures line up by their digits, and its -2
                ' width sizes it to its header text while filling the rest of the view.
                .Add(New MainControl.CListView.CListColumn( _
                    3, _
                    Library.CResource.GetResource("ListColumn_CounterCount", "", ""), _
                    -2, HorizontalAlignment.Right, True))    '枚数
            End With
            Return objListColumnCollection
        End Function
        ''' <summary>
        ''' リストビューから全てのカラムを削除し、カラム情報に従い再作成する
        ''' </summary>
        ''' <param name="objListColumnCollection">カラム情報</param>
        ''' <param name="lstView">リストビュー</param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection _
                                           , ByVal lstView As System.Windows.Forms.ListView)
            With lstView
                ' Clear drops the existing rows too, so counts must be added again after the
                ' columns are reset.
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
#End Region

    End Class
End Namespace
