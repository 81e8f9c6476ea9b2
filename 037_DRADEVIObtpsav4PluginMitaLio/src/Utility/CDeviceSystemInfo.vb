' Defines the two-column item-and-value layout of the device system information list view and
' rebuilds a WinForms ListView's columns from it.
Namespace Utility
    Public Class CDeviceSystemInfo
#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "定数"
        ''' <summary>
        ''' The first column is 180 pixels wide here, wider than the 100 used for the basic
        ''' information layouts.
        ''' </summary>
        Private Const TITLE_WIDTH As Integer = 180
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
                    Library.CResource.GetResource("ListColumn_CommonItemName", "", ""), _
                    TITLE_WIDTH, HorizontalAlignment.Left, True))   '項目名
                ' The value column's -2 width sizes it to its header and, as the last column, lets
                ' it fill the rest of the view.
                .Add(New MainControl.CListView.CListColumn( _
                    1, _
                    Library.CResource.GetResource("ListColumn_CommonItemValue", "", ""), _
                    -2, HorizontalAlignment.Left, True))   '設定値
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
                ' Clear removes the existing rows along with the columns, so the view must be
                ' refilled after this call.
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
#End Region
    End Class
End Namespace
