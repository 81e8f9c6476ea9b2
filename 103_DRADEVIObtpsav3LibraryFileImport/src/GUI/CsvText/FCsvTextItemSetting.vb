' Lets the user map each import item (a name, e-mail, fax, password and so on) to a column of the
' loaded CSV data, as one page of a multi-page wizard. On its first activation the form fills
' three lists in a fixed order: the import items for the current request, a grid previewing the
' CSV rows, and the CSV columns, where any earlier mapping is restored. Each item row keeps a
' CItemSetting in its Tag whose Column is -1 while unmapped, and the Set and Release buttons edit
' those tags. Next copies the mapped tags back into the shared SettingData, Back clears them, and
' either one closes the dialog with Yes or No for the caller to act on.
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Data

Namespace GUI.CsvText
Friend Class FCsvTextItemSetting
    Inherits Base.FDialog

#Region " Field "

    '全体データ格納クラス
    Private myFileImportData As Data.CFileImportData
    ' フォームアクティブ済フラグ
    Private myActivate As Boolean
    'データカラム名配列
    Private myListColumnNames() As String
#End Region

#Region " Constructor "
    ''' <summary>
    ''' Keeps the data object before myInit runs, because the title text and help path are read from
    ''' it.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As Data.CFileImportData)
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData
        ' Runs after InitializeComponent because it uses ToolTip1 and HelpProvider1, which the
        ' designer creates.
        myInit()

    End Sub
#End Region

#Region " Initialize "
    Private Sub myInit()

        '◆共通処理　Start +++++++++++++++++++++++++++++++++++++++++++
        '共通リソース設定ロード
        myFormResourceSetting(ToolTip1)
        '◆共通処理　End +++++++++++++++++++++++++++++++++++++++++++++

        Me.Text = String.Format(myGetResource(17), (myFileImportData.Forms.Count + 1) & _
            "/" & myFileImportData.AppSetting.FormMaxPage)

        '"/dataフォルダの下からのパス"
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

    End Sub

#End Region

#Region " mySetting() - 画面表示設定処理 "
    ''' <summary>
    ''' mySetting()
    ''' 機能 :画面表示設定処理
    ''' 改訂 :
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mySetting()
        ' The wait cursor and a repaint are set before the lists are filled, so the form is drawn
        ' while the work runs.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Me.Refresh()

        ' Next stays disabled until nextButtonSetting finds the required item mapped.
        btnNext_Acs.Enabled = False

        ' インポート設定項目一覧初期化
        initListItems()

        ' インポート項目設定内容初期化
        initListView()

        ' レコードフィールド初期化
        setListViewItem()

        'インポート項目設定内容設定
        initListColumns()

        '次へボタン設定
        nextButtonSetting()

        Me.Refresh()

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region " initListColumns() - インポート項目設定内容初期化処理 "
    ''' <summary>
    ''' initListColumns()
    ''' 機能 :インポート項目設定内容初期化処理
    ''' 改訂 :
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initListColumns()
        ' Builds one row per CSV column, with a second cell that lists the names of every item
        ' mapped to that column.
        With lstColumns
            .Clear()
            .View = View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True
            .Columns.Add(myGetResource(1), 123, HorizontalAlignment.Left)
            .Columns.Add(myGetResource(2), 124, HorizontalAlignment.Left)
            .HideSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            ' The list takes the button color while each row is set to white, so empty space below
            ' the rows is drawn in the button color.
            .BackColor = btnBack_Acs.BackColor

            Dim i As Integer
            For i = 0 To myListColumnNames.GetUpperBound(0)
                .Items.Add(myListColumnNames(i))
                .Items(i).SubItems.Add("")
                .Items(i).BackColor = Color.White
            Next

            ' Restores a mapping saved on an earlier visit, for example when the user returns with
            ' Back from a later page.
            If myFileImportData.SettingData.ItemSetting Is Nothing = False Then
                Dim j As Integer
                For i = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                    ' A saved Column must be below the number of CSV columns, since it is used
                    ' directly as a row index here.
                    If myFileImportData.SettingData.ItemSetting(i).Column > -1 Then
                        If .Items(myFileImportData.SettingData.ItemSetting(i).Column).SubItems(1).Text = "" Then
                            .Items(myFileImportData.SettingData.ItemSetting(i).Column).SubItems(1).Text _
                                = myFileImportData.SettingData.ItemSetting(i).Name
                        Else
                            ' Several items can share one column; their names are joined with " ,"
                            ' so two items on column 2 read "Name ,Key".
                            .Items(myFileImportData.SettingData.ItemSetting(i).Column).SubItems(1).Text _
                                &= " ," & myFileImportData.SettingData.ItemSetting(i).Name
                        End If
                        ' Copies the saved column into the lstItems tag whose Items value matches,
                        ' so Set, Release and Next work on the restored mapping.
                        For j = 0 To Me.lstItems.Items.Count - 1
                            If CType(Me.lstItems.Items(j).Tag, Data.Info.Parameter.CItemSetting).Items _
                                = myFileImportData.SettingData.ItemSetting(i).Items _
                            Then
                                CType(Me.lstItems.Items(j).Tag, Data.Info.Parameter.CItemSetting).Column _
                                    = myFileImportData.SettingData.ItemSetting(i).Column
                            End If
                        Next
                    End If
                Next
            End If

            ' Selecting the first row assumes the CSV has at least one column.
            .Items(0).Selected = True
        End With

    End Sub
#End Region

#Region " initListView() - インポート設定項目一覧初期化処理 "
    ''' <summary>
    ''' initListView()
    ''' 機能 :インポート設定項目一覧初期化処理
    ''' 改訂 :
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initListView()
        ' Only sets the preview grid's view options; its columns and rows are added by
        ' setListViewItem.
        With lstData
            .BeginUpdate()
            .Items.Clear()
            ' Clear also removes the column headers, so repeated calls do not stack extra columns.
            .Clear()
            .View = View.Details
            .MultiSelect = False
            .FullRowSelect = False
            .GridLines = True
            .AllowColumnReorder = False
            .HideSelection = False
            .HoverSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EndUpdate()
        End With

    End Sub
#End Region

#Region " setListViewItem() - レコードフィールド初期化処理 "
    ''' <summary>
    ''' setListViewItem()
    ''' 機能 :レコードフィールド初期化処理
    ''' 改訂 :
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setListViewItem()
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        With lstData
            .BeginUpdate()
            'データカラム名
            ReDim myListColumnNames(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0))
            Dim i As Integer

            ' A header-row setting of 0 means the file has no header row, so columns get numbered
            ' names built from resource 3.
            If myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting() = 0 Then
                For i = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    myListColumnNames(i) = String.Format(myGetResource(3), (i + 1).ToString)
                Next i
            Else
                For i = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    ' Otherwise the header-row setting is 1-based: a value of 2 takes the names
                    ' from row index 1 and gives labels such as "1. Name".
                    myListColumnNames(i) _
                        = (i + 1).ToString & ". " & myFileImportData.SettingData.FileData.CsvData(i, myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting - 1)
                Next i
            End If

            For i = 0 To myListColumnNames.GetUpperBound(0)
                .Columns.Add(myListColumnNames(i), 100, HorizontalAlignment.Left)
            Next

            'データ
            Dim X() As String
            ReDim X(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0))
            Dim j As Integer
            ' Preview rows begin at the header-row setting; with 2 they start at row index 2, just
            ' after the header, and with 0 every row is shown.
            For j = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting() To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                For i = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    X(i) = myFileImportData.SettingData.FileData.CsvData(i, j)
                Next
                ' Each row's sub-item index equals its CSV column index, which lets
                ' btnNext_Acs_Click read the cell of a mapped column by its Column value.
                .Items.Add(New ListViewItem(X))
            Next j

            .EndUpdate()
        End With

        Cursor.Current = Cursors.Default

    End Sub
#End Region

#Region " btnNext_Acs_Click() - 次へボタンイベント "
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        Dim i As Integer
        Dim objItemSetting As Data.Info.Parameter.CItemSetting
        ' For ABBR the required item is the second lstItems row, and for the other import types it
        ' is the first row; nextButtonSetting applies the same rule.
        If myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
            objItemSetting = Me.lstItems.Items(1).Tag
        Else
            objItemSetting = Me.lstItems.Items(0).Tag
        End If

        ' Looks for at least one preview row with a non-empty cell in the required item's column;
        ' the loop ends with i equal to Count if none is found, and that includes the case of no
        ' rows at all.
        For i = 0 To Me.lstData.Items.Count - 1
            If Me.lstData.Items(i).SubItems(objItemSetting.Column).Text <> "" Then Exit For
        Next

        If i = Me.lstData.Items.Count Then
            Cursor.Current = Cursors.Default
            MessageUtl.Warning(Me, myGetResource(15))
        Else
            With myFileImportData.SettingData
                '前回設定情報クリア
                .ItemSetting = Nothing

                ' Rebuilds the array from the item tags in lstItems order, keeping only the mapped
                ' items and growing the array one slot at a time.
                For i = 0 To Me.lstItems.Items.Count - 1
                    If CType(Me.lstItems.Items(i).Tag, Data.Info.Parameter.CItemSetting).Column > -1 Then
                        If .ItemSetting Is Nothing Then
                            ReDim .ItemSetting(0)
                        Else
                            ReDim Preserve .ItemSetting(.ItemSetting.GetUpperBound(0) + 1)
                        End If
                        ' The stored elements are the same objects held in the Tags, so any later
                        ' edit to a tag also shows through SettingData.
                        .ItemSetting(.ItemSetting.GetUpperBound(0)) = Me.lstItems.Items(i).Tag
                    End If
                Next

            End With

            '画面位置格納
            myFileImportData.AppSetting.Point = Me.Location

            '画面表示遷移制御
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        End If

    End Sub
#End Region

#Region " btnBack_Acs_Click() - 戻るボタンイベント "
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        ' Going back drops the mapping entirely, so the page is built from no saved state when it
        ' is shown again.
        myFileImportData.SettingData.ItemSetting = Nothing

        '画面位置格納
        myFileImportData.AppSetting.Point = Me.Location

        '画面表示遷移制御
        Me.DialogResult = System.Windows.Forms.DialogResult.No

    End Sub
#End Region

#Region " btnCancel_Click() - キャンセルボタンイベント "
    ''' <summary>
    ''' The Closing handler below decides whether the close goes ahead.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '画面表示遷移制御
        Me.Close()

    End Sub

    Private Sub FCsvTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only closes that did not come from Next or Back, such as Cancel or the window's close
        ' box, ask the user to confirm.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.Yes _
                And Me.DialogResult <> System.Windows.Forms.DialogResult.No Then
            If MessageUtl.Question(Me, myGetResource(16)) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                ' Cancel marks the close as confirmed for the caller.
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Else
                ' Declining keeps the form open; the Activate call then finds myActivate already
                ' set, so the lists keep their state.
                e.Cancel = True
                Me.Activate()
            End If
        End If

    End Sub

#End Region

#Region " initListItems() - インポート設定項目一覧初期化処理 "
    ''' <summary>
    ''' initListItems()
    ''' 機能 :インポート設定項目一覧初期化
    ''' 改訂 :
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initListItems()
        ' Builds one row per import item for the current request type, each starting unmapped;
        ' Selected on row 0 assumes at least one case added a row.
        With lstItems
            .Clear()
            .View = View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True
            .Columns.Add(myGetResource(4), 156, HorizontalAlignment.Left)
            .HideSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .BackColor = btnBack_Acs.BackColor

            With myFileImportData.Request
                Select Case .ImportItem
                    Case Constant.Fixed.EImportItem.ABBR
                        ' ABBR always adds the name first; the send-mode item, when one matches,
                        ' becomes the second row that Next requires.
                        setlstItems(lstItems, myGetResource(5), Constant.FFixed.EItems.ABBR_NAME)
                        Select Case myFileImportData.SettingData.AbbrSendModeSelected
                            Case Constant.FFixed.EAbbrSendMode.EMAIL
                                setlstItems(lstItems, myGetResource(6), Constant.FFixed.EItems.ABBR_EMAIL)
                            Case Constant.FFixed.EAbbrSendMode.FAX
                                setlstItems(lstItems, myGetResource(7), Constant.FFixed.EItems.ABBR_FAX)
                            Case Constant.FFixed.EAbbrSendMode.IFAX
                                setlstItems(lstItems, myGetResource(8), Constant.FFixed.EItems.ABBR_IFAX)
                        End Select
                        'タスク3428 Start 2011/12/05
                        '  文字検索キーワードの設定項目を表示
                        'タスク448(問題一覧連番317) Start 2013/11/29
                        If Not myFileImportData.Request.CommonSetting.IsYOMIKANA Then
                            setlstItems(lstItems, myGetResource(18), Constant.FFixed.EItems.ABBR_SERCHKEY)
                        ElseIf myFileImportData.Request.CommonSetting.IsJapan AndAlso Culture.IsJapan Then
                            setlstItems(lstItems, myGetResource(19), Constant.FFixed.EItems.ABBR_SERCHKEY)
                        End If
                        'タスク448(問題一覧連番317) End 2013/11/29
                        'タスク3428 End 2011/12/05

                    Case Constant.Fixed.EImportItem.TRACK
                        ' 端末パスワードに連動してトラック名表示が非表示となるチェック追加
                        If .TrackRequestItems.TrackTypePassword = False Then
                            setlstItems(lstItems, myGetResource(9), Constant.FFixed.EItems.TRACK_NAME)
                            setlstItems(lstItems, myGetResource(10), Constant.FFixed.EItems.TRACK_PASSWORD)
                        Else
                            setlstItems(lstItems, myGetResource(10), Constant.FFixed.EItems.TRACK_PASSWORD) '端末パスワード
                            setlstItems(lstItems, myGetResource(11), Constant.FFixed.EItems.TRACK_INFO)
                        End If

                    Case Constant.Fixed.EImportItem.USER
                        setlstItems(lstItems, myGetResource(12), Constant.FFixed.EItems.USER_NAME)
                        ' SQL連携（ユーザＩＦ）機能の追加　ログインパスワードに連動してユーザパスワードの表示チェック追加
                        If .UserRequestItems.AuthTypeServer = False Then
                            setlstItems(lstItems, myGetResource(10), Constant.FFixed.EItems.USER_PASSWORD)
                        End If
                        setlstItems(lstItems, myGetResource(13), Constant.FFixed.EItems.USER_EMAIL)
                        If .UserRequestItems.TrackOnWith = True Then
                            setlstItems(lstItems, myGetResource(14), Constant.FFixed.EItems.USER_TRACK)
                        End If
                End Select

            End With

            .Items(0).Selected = True

        End With

    End Sub

#End Region

#Region " setlstItems() - インポート設定項目一覧初期化処理(コントロールセット) "
    ''' <summary>
    ''' setlstItems()
    ''' 機能 :インポート設定項目一覧初期化処理(コントロールセット)
    ''' 改訂 :
    ''' </summary>
    ''' <param name="objItems"></param>
    ''' <param name="strName"></param>
    ''' <param name="enmItems"></param>
    ''' <remarks></remarks>
    Private Sub setlstItems(ByVal objItems As ListView, ByVal strName As String, ByVal enmItems As Constant.FFixed.EItems)
        ' A Column of -1 marks the item as unmapped; nextButtonSetting, Set, Release and Next all
        ' test for values above -1.
        Dim objItem As New Data.Info.Parameter.CItemSetting(strName, enmItems, -1)
        With objItems.Items
            .Add(objItem.Name)
            ' The new row is the last one, so Count - 1 finds the row to receive the tag and
            ' color.
            .Item(objItems.Items.Count - 1).Tag = objItem
            .Item(objItems.Items.Count - 1).BackColor = Color.White
        End With

    End Sub

#End Region

#Region " btnSet_Acs_Click() - 設定ボタンイベント "
    Private Sub btnSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        ' Needs one selected row in both lists; otherwise nothing changes.
        If Me.lstColumns.SelectedIndices.Count < 1 Or Me.lstItems.SelectedIndices.Count < 1 Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim intItemIndexes As Integer = lstItems.SelectedIndices(0)
        Dim intColumnsIndexes As Integer = lstColumns.SelectedIndices(0)

        ' Assigns the selected column to the selected item and replaces any column that item had
        ' before.
        CType(Me.lstItems.Items(intItemIndexes).Tag, Data.Info.Parameter.CItemSetting).Column = intColumnsIndexes

        Dim i As Integer
        ' All column labels are cleared and rebuilt from every item tag, so a column the item just
        ' left is no longer labelled with its name.
        For i = 0 To Me.lstColumns.Items.Count - 1
            Me.lstColumns.Items(i).SubItems(1).Text = ""
        Next

        Dim objItemSetting As Data.Info.Parameter.CItemSetting
        For i = 0 To Me.lstItems.Items.Count - 1
            objItemSetting = Me.lstItems.Items(i).Tag
            If objItemSetting.Column > -1 Then
                If Me.lstColumns.Items(objItemSetting.Column).SubItems(1).Text = "" Then
                    Me.lstColumns.Items(objItemSetting.Column).SubItems(1).Text _
                        = objItemSetting.Name
                Else
                    Me.lstColumns.Items(objItemSetting.Column).SubItems(1).Text _
                        &= " ," & objItemSetting.Name
                End If
            End If
        Next i

        ' Moves the selection to the next item, and the next column when there is one, so the user
        ' can map items in order with repeated clicks.
        If intItemIndexes < Me.lstItems.Items.Count - 1 Then
            Me.lstItems.Items.Item(intItemIndexes).Selected = False
            Me.lstItems.Items.Item(intItemIndexes).Focused = False
            Me.lstItems.Items.Item(intItemIndexes + 1).Selected = True
            Me.lstItems.Items.Item(intItemIndexes + 1).Focused = True

            If intColumnsIndexes < Me.lstColumns.Items.Count - 1 Then
                Me.lstColumns.Items.Item(intColumnsIndexes).Selected = False
                Me.lstColumns.Items.Item(intColumnsIndexes).Focused = False
                Me.lstColumns.Items.Item(intColumnsIndexes + 1).Selected = True
                Me.lstColumns.Items.Item(intColumnsIndexes + 1).Focused = True
            End If
        End If

        nextButtonSetting()

        Cursor.Current = Cursors.Default

    End Sub
#End Region

#Region " btnReSet_Acs_Click() - 解除ボタンイベント "
    Private Sub btnReSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSet_Acs.Click

        ' Release acts on the selected column and unmaps every item that points to it.
        If Me.lstColumns.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Dim i As Integer
        Dim objItemSetting As Data.Info.Parameter.CItemSetting
        For i = 0 To Me.lstItems.Items.Count - 1
            objItemSetting = Me.lstItems.Items(i).Tag
            If objItemSetting.Column = lstColumns.SelectedIndices(0) Then
                objItemSetting.Column = -1
            End If
        Next

        Me.lstColumns.Items(lstColumns.SelectedIndices(0)).SubItems(1).Text = ""

        nextButtonSetting()

    End Sub
#End Region

#Region " nextButtonSetting() - 次へボタン設定 "
    ''' <summary>
    '''nextButtonSetting()
    ''' 機能 :次へボタン設定
    ''' 改訂 :
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextButtonSetting()
        ' Next is enabled only once the required item, the second row for ABBR and the first row
        ' otherwise, has a column.
        btnNext_Acs.Enabled = False
        If myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
            Dim objItemSetting As Data.Info.Parameter.CItemSetting = Me.lstItems.Items(1).Tag
            If objItemSetting.Column > -1 Then
                btnNext_Acs.Enabled = True
            End If
        Else
            Dim objItemSetting As Data.Info.Parameter.CItemSetting = Me.lstItems.Items(0).Tag
            If objItemSetting.Column > -1 Then
                btnNext_Acs.Enabled = True
            End If

        End If
    End Sub

#End Region

#Region " FCsvTextItemSetting_Activated() - フォームアクティブイベント "
    Private Sub FCsvTextItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs the setup on the first activation instead of in the constructor, so the wait cursor
        ' and repaints show on a visible form.
        If Me.myActivate = False Then
            mySetting()
            Me.myActivate = True
        End If
    End Sub

#End Region

#Region " lnkHelp_LinkClicked() - ヘルプボタンクリックイベント "
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file set from HelpPath in myInit, using the keyword that HelpProvider1
        ' holds for this form.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub
#End Region

End Class
End Namespace
