' Builds the two-column layouts for three list views (device basic information, last access date
' and device status) and applies a layout to a WinForms ListView. Each Create function returns a
' new collection whose first column is TITLE_WIDTH pixels wide and whose second column sizes
' itself, with labels read from resources. ResetListColumns is then called with one of these
' collections to rebuild the view's columns.
Namespace Utility
    Public Class CDeviceBasicInfo
#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "定数"
        ''' <summary>
        ''' Fixed pixel width of the first column in all three layouts, so changing it widens each
        ''' of them at once.
        ''' </summary>
        Private Const TITLE_WIDTH As Integer = 100
#End Region

#Region "基本情報"
        ''' <summary>
        ''' 基本情報のカラム情報を作成する
        ''' </summary>
        ''' <returns>デバイス基本情報ビュー用のカラム情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBasicListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn( _
                    0, _
                    Library.CResource.GetResource("ListColumn_CommonItemName", "", ""), _
                    TITLE_WIDTH, HorizontalAlignment.Left, True))   '項目名
                ' A width of -2 instead of a pixel count is the WinForms value that sizes a column
                ' to its header text; on the last column it stretches to fill the rest of the
                ' view.
                .Add(New MainControl.CListView.CListColumn( _
                    1, _
                    Library.CResource.GetResource("ListColumn_CommonItemValue", "", ""), _
                    -2, HorizontalAlignment.Left, True))   '設定値
            End With
            Return objListColumnCollection
        End Function
#End Region

#Region "最終アクセス日"
        ''' <summary>
        ''' 最終アクセス日のカラム情報を作成する
        ''' </summary>
        ''' <returns>最終アクセス日情報ビュー用のカラム情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateLastAccessListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn( _
                    0, _
                    Library.CResource.GetResource("ListColumn_FunctionName", "", ""), _
                    TITLE_WIDTH, HorizontalAlignment.Left, True))   '機能
                ' Same -2 sizing as the basic information layout; only the resource labels differ.
                .Add(New MainControl.CListView.CListColumn( _
                    1, _
                    Library.CResource.GetResource("ListColumn_LastAccessDate", "", ""), _
                    -2, HorizontalAlignment.Left, True))   '最終アクセス日
            End With
            Return objListColumnCollection
        End Function
#End Region

#Region "デバイスステータス"
        ''' <summary>
        ''' デバイスステータスのカラム情報を作成する
        ''' </summary>
        ''' <returns>デバイスステータス用のカラム情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeviceStatusListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn( _
                    0, _
                    Library.CResource.GetResource("ListColumn_DeviceStatusItem", "", ""), _
                    TITLE_WIDTH, HorizontalAlignment.Left, True))   '項目名
                ' The device status layout repeats the item-and-value shape of the basic
                ' information layout under its own resource names.
                .Add(New MainControl.CListView.CListColumn( _
                    1, _
                    Library.CResource.GetResource("ListColumn_DeviceStatusValue", "", ""), _
                    -2, HorizontalAlignment.Left, True))   '設定値
            End With
            Return objListColumnCollection
        End Function
#End Region

#Region "リストビュー操作"
        ''' <summary>
        ''' リストビューから全てのカラムを削除し、カラム情報に従い再作成する
        ''' </summary>
        ''' <param name="objListColumnCollection">カラム情報</param>
        ''' <param name="lstView">リストビュー</param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection _
                                           , ByVal lstView As System.Windows.Forms.ListView)
            With lstView
                ' ListView.Clear removes the items as well as the columns, so the caller must
                ' refill the rows afterwards; clearing first also keeps columns from being added
                ' twice.
                .Clear()
                ' Columns are added in the collection's order, each column adding itself to the
                ' view's Columns.
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
#End Region
    End Class
End Namespace
