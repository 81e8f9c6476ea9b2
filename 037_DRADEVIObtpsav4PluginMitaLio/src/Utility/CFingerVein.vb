' Describes the step-and-status list view used while reading finger vein data and rebuilds a
' WinForms ListView's columns from that layout. The public constants give the column and sub-item
' positions, so code that fills rows can use the same numbers as the layout.
Namespace Utility
    Public Class CFingerVein
#Region "コンストラクタ"
        Public Sub New()

        End Sub
#End Region

#Region "定数"
        '要素番号＆サブ要素番号に対応する定数
        Public Const SUBITEM_LOAD_STEP As Integer = 0      '読み込み段階
        ''' <summary>
        ''' These values double as column indexes in CreateListColumns, so changing them moves the
        ''' columns and affects any code that addresses sub-items by them.
        ''' </summary>
        Public Const SUBITEM_LOAD_STATUS As Integer = 1    '読み込み状況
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
                    SUBITEM_LOAD_STEP, _
                    Library.CResource.GetResource("ListColumn_Step", "", ""), _
                    100, HorizontalAlignment.Left, True))   '段階
                ' Both columns have fixed 100-pixel widths, unlike the other layouts in this
                ' document, so neither one sizes itself to its header.
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_LOAD_STATUS, _
                    Library.CResource.GetResource("ListColumn_Status", "", ""), _
                    100, HorizontalAlignment.Left, True))   '状況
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
                ' Clearing also removes any rows already shown, so progress lines must be added
                ' again afterwards.
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
#End Region
    End Class
End Namespace
