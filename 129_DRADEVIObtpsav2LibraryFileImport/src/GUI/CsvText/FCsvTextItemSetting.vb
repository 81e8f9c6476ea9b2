' Drives the item-mapping page of a CSV/text import wizard, where the user pairs each required
' import item with a column from the loaded file data and the result is written back to the shared
' import data. On first activation the page builds three lists in order: the import items (each
' row tagged with a CItemSetting whose Column starts at -1), a preview of the file records with
' their column names, and the column list, which restores any earlier mapping from
' SettingData.ItemSetting. The Set and Release buttons change the Column values on those tags and
' redraw the column list, and Next is enabled only while the key item has a column. Next saves the
' mapped items and closes with Yes, Back clears them and closes with No, and any other close asks
' for confirmation first.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data.Info.Parameter
Namespace GUI.CsvText
''' <summary>
''' 3/4 ウィザード　項目設定画面　クラス
''' </summary>
''' <remarks></remarks>
Friend Class FCsvTextItemSetting
    Inherits GUI.Base.FDialog

#Region "Private変数"
    ''' <summary>
    ''' インポート設定データクラス
    ''' </summary>
    ''' <remarks></remarks>
    Private myFileImportData As FileImportLibV23.Data.CFileImportData
    ''' <summary>
    ''' アクティベートフラグ
    ''' </summary>
    ''' <remarks>
    ''' 初期設定後、１度だけアクティベートを発生するようにするためのフラグ
    ''' </remarks>
    Private myActivate As Boolean
    ''' <summary>
    '''列名リスト
    ''' </summary>
    ''' <remarks></remarks>
    Private myListColumnNames() As String
#End Region

#Region "Public生成プロシージャ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="objFileImportData">データクラス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal objFileImportData As FileImportLibV23.Data.CFileImportData)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData

        ' Only title and help path are set here; the lists are built later by mySetting on the
        ' first Activated event.
        myInit()
    End Sub
#End Region

#Region "Privateプロシージャ"

#Region "初期処理"

    ''' <summary>
    ''' 初期設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        myFormResourceSetting(Me.ToolTip1)
        'ウィザードタイトル設定
        Me.Text = String.Format(myGetResource(17), CStr(myFileImportData.Forms.Count + 1) & "/" & CStr(myFileImportData.AppSetting.FormMaxPage))
        'ヘルプパス設定
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath
    End Sub
    ''' <summary>
    ''' 画面初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mySetting()
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()
        btnNext_Acs.Enabled = False
        ' Order matters: initListItems must run before initListColumns, which writes restored
        ' columns into the lstItems tags, and setListViewItem must run before initListColumns
        ' because it fills myListColumnNames.
        initListItems()
        'ファイルレコードリスト初期設定
        initListView()

        setListViewItem()

        initListColumns()

        '次へボタン制御
        nextButtonSetting()

        Me.Refresh()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "リストビュー"

    ''' <summary>
    ''' インポート項目設定リスト初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initListColumns()
        With lstColumns
            .Clear()
            .View = View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True

            ' The second column shows which import items are mapped to each file column; its text
            ' is rebuilt by initListColumns and btnSet_Acs_Click.
            .Columns.Add(myGetResource(1), 123, HorizontalAlignment.Left)
            .Columns.Add(myGetResource(2), 124, HorizontalAlignment.Left)

            .HideSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable

            .BackColor = btnBack_Acs.BackColor
            Dim intIdx As Integer

            For intIdx = 0 To myListColumnNames.GetUpperBound(0)
                .Items.Add(myListColumnNames(intIdx))
                ' An empty subitem is added so that SubItems(1) exists for every row before mapped
                ' item names are written into it.
                .Items(intIdx).SubItems.Add("")
                .Items(intIdx).BackColor = System.Drawing.Color.White
            Next intIdx

            Dim intIdxA, intIdxI As Integer

            ' Restores a mapping saved on an earlier visit to this page; without saved settings
            ' every item keeps Column -1 from setlstItems.
            If Not myFileImportData.SettingData.ItemSetting Is Nothing Then
                For intIdxA = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                    With myFileImportData.SettingData
                        '選択行取得
                        If .ItemSetting(intIdxA).Column > -1 Then

                            '列の項目名プロバティ代入
                            '対象列に対応する項目数が１つの時
                            If lstColumns.Items(.ItemSetting(intIdxA).Column).SubItems(1).Text = "" Then
                                lstColumns.Items(.ItemSetting(intIdxA).Column).SubItems(1).Text = .ItemSetting(intIdxA).Name

                            Else    '２つ以上の時
                                ' Several items may share one column, so their names are joined
                                ' with " ,", for example "Name ,Password".
                                lstColumns.Items(.ItemSetting(intIdxA).Column).SubItems(1).Text += " ," & .ItemSetting(intIdxA).Name
                            End If

                            For intIdxI = 0 To lstItems.Items.Count - 1
                                ' Saved settings are matched to the current rows by their Items
                                ' value, and only the Column is copied onto the existing tag
                                ' object.
                                If DirectCast(lstItems.Items(intIdxI).Tag, CItemSetting).Items = .ItemSetting(intIdxA).Items Then
                                    DirectCast(lstItems.Items(intIdxI).Tag, CItemSetting).Column = .ItemSetting(intIdxA).Column
                                End If
                            Next

                        End If
                    End With

                Next intIdxA

            End If

            'レコード行選択
            lstColumns.Items(0).Selected = True
        End With

    End Sub

    ''' <summary>
    ''' ファイルレコードリスト初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initListView()
        With lstData
            .BeginUpdate()
            .Items.Clear()
            ' Clear removes the columns as well as the items, so columns added by setListViewItem
            ' do not pile up.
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

    ''' <summary>
    ''' ファイルレコードリスト項目設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setListViewItem()
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()
        With lstData
            .BeginUpdate()
            Dim intRowIdxO, intColumnIdx, intIdx As Integer
            ' CsvData is indexed (column, row), so its first upper bound gives the column count;
            ' CsvData(4, 9) means 5 columns and 10 rows.
            ReDim myListColumnNames(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0))

            ' A HeaderStartRowSetting of 0 means no header row, so names come from resource 3
            ' formatted with the 1-based column number.
            If myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting = 0 Then
                For intIdx = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    myListColumnNames(intIdx) = String.Format(myGetResource(3), (intIdx + 1).ToString)
                Next
            Else
                For intIdx = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    ' Otherwise the header is taken from row HeaderStartRowSetting - 1 and
                    ' prefixed with the column number; with setting 2 the names come from row
                    ' index 1, such as "1. " followed by that cell.
                    myListColumnNames(intIdx) = (intIdx + 1).ToString & ". " & myFileImportData.SettingData.FileData.CsvData(intIdx, myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting - 1)
                Next
            End If

            For intColumnIdx = 0 To myListColumnNames.GetUpperBound(0)
                .Columns.Add(myListColumnNames(intColumnIdx), 100, HorizontalAlignment.Left)
            Next intColumnIdx

            Dim strRowNow(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)) As String
            ' Data rows start at HeaderStartRowSetting, so with setting 2 and 10 rows, indexes 2
            ' to 9 (8 rows) are shown; with 0 every row is shown.
            For intRowIdxO = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                For intColumnIdx = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    strRowNow(intColumnIdx) = myFileImportData.SettingData.FileData.CsvData(intColumnIdx, intRowIdxO)
                Next intColumnIdx
                .Items.Add(New ListViewItem(strRowNow))
            Next intRowIdxO
            .EndUpdate()
        End With

        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "アクションボタン"

    ''' <summary>
    ''' 次へボタン短時間処理
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        'ヘッダー項目の設定取得
        Dim objEmptyItemSetting As CItemSetting
        ' The key item that must be mapped is row 1 for ABBR, because row 0 there is the name
        ' item; for the other import kinds it is row 0.
        If myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then
            objEmptyItemSetting = CType(lstItems.Items(1).Tag, CItemSetting)
        Else
            objEmptyItemSetting = CType(lstItems.Items(0).Tag, CItemSetting)
        End If

        'ヘッダー項目が設定されているか
        Dim intIdx As Integer
        ' The loop exits at the first row whose key column is non-empty; if none is found, intIdx
        ' ends equal to Count, which also happens when lstData has no rows.
        For intIdx = 0 To lstData.Items.Count - 1
            If lstData.Items(intIdx).SubItems(objEmptyItemSetting.Column).Text <> "" Then
                Exit For
            End If
        Next intIdx

        '未設定の場合
        If intIdx = lstData.Items.Count Then
            Cursor.Current = Cursors.Default
            Utility.MessageUtl.Warning(Me, myGetResource(15))

            Exit Sub
        End If

        With myFileImportData.SettingData
            ' The array is rebuilt from scratch so items unmapped on this page are dropped; mapped
            ' items are appended in lstItems order, one slot at a time.
            .ItemSetting = Nothing

            For intIdx = 0 To lstItems.Items.Count - 1
                If CType(lstItems.Items(intIdx).Tag, CItemSetting).Column > -1 Then
                    If .ItemSetting Is Nothing Then
                        ReDim .ItemSetting(0)
                    Else
                        ReDim Preserve .ItemSetting(.ItemSetting.GetUpperBound(0) + 1)
                    End If
                    ' The tag objects themselves are stored, so the saved settings share the same
                    ' CItemSetting instances shown in lstItems.
                    .ItemSetting(.ItemSetting.GetUpperBound(0)) = CType(lstItems.Items(intIdx).Tag, CItemSetting)
                End If
            Next
        End With
        myFileImportData.AppSetting.Point = Me.Location
        ' Setting DialogResult closes the modal page; the Closing handler sees Yes and skips the
        ' confirmation.
        DialogResult = DialogResult.Yes
    End Sub

    ''' <summary>
    ''' 戻るボタン短時間処理
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        ' Going back discards the mapping, so returning to this page starts with every item
        ' unmapped.
        myFileImportData.SettingData.ItemSetting = Nothing
        myFileImportData.AppSetting.Point = Me.Location
        DialogResult = DialogResult.No
    End Sub

    ''' <summary>
    ''' キャンセルボタン短時間処理
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' フォームクロージングイベント
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>閉じる時のメッセージ</remarks>
    Private Sub FCsvTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only closes not made by Next or Back reach the prompt, such as the Cancel button or the
        ' window's close box.
        If Not DialogResult = DialogResult.Yes And Not DialogResult = DialogResult.No Then
            Select Case Utility.MessageUtl.Question(Me, myGetResource(16))
                Case DialogResult.Yes
                    e.Cancel = False
                    ' DialogResult is set to Cancel so that the caller can tell a confirmed cancel
                    ' from Next or Back.
                    DialogResult = DialogResult.Cancel
                Case Else
                    e.Cancel = True
                    ' When the user declines, closing is cancelled and the form is reactivated;
                    ' myActivate stops this from rebuilding the lists.
                    Me.Activate()
            End Select
        End If
    End Sub

#End Region

#Region "項目設定"

    ''' <summary>
    ''' インポート項目リスト初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initListItems()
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
                ' The item rows depend on the import kind and request options, which also decides
                ' which row index nextButtonSetting and btnNext_Acs_Click treat as the key item.
                Select Case .ImportItem
                    Case Fixed.EImportItem.ABBR
                        'ABBR_NAME
                        setlstItems(lstItems, myGetResource(5), FFixed.EItems.ABBR_NAME)

                        Select Case myFileImportData.SettingData.AbbrSendModeSelected
                            Case FFixed.EAbbrSendMode.EMAIL
                                'ABBR_EMAIL
                                setlstItems(lstItems, myGetResource(6), FFixed.EItems.ABBR_EMAIL)
                            Case FFixed.EAbbrSendMode.FAX
                                'ABBR_FAX
                                setlstItems(lstItems, myGetResource(7), FFixed.EItems.ABBR_FAX)
                            Case FFixed.EAbbrSendMode.IFAX
                                'ABBR_IFAX
                                setlstItems(lstItems, myGetResource(8), FFixed.EItems.ABBR_IFAX)
                        End Select

                    Case Fixed.EImportItem.TRACK
                        ' Without the password track type the rows are ID then password; with it
                        ' they are password then information, so row 0 differs between the two
                        ' cases.
                        If Not .TrackRequestItems.TrackTypePassword Then
                            'TRACK_ID
                            setlstItems(lstItems, myGetResource(9), FFixed.EItems.TRACK_NAME)
                            'TRACK_PASSWORD
                            setlstItems(lstItems, myGetResource(10), FFixed.EItems.TRACK_PASSWORD)
                        Else
                            'TRACK_PASSWORD
                            setlstItems(lstItems, myGetResource(10), FFixed.EItems.TRACK_PASSWORD)
                            'TRACK_INFORMATION
                            setlstItems(lstItems, myGetResource(11), FFixed.EItems.TRACK_INFO)
                        End If

                    Case Fixed.EImportItem.USER
                        'USER_NAME
                        setlstItems(lstItems, myGetResource(12), FFixed.EItems.USER_NAME)
                        If Not .UserRequestItems.AuthTypeServer Then
                            'USER_PASSWORD
                            setlstItems(lstItems, myGetResource(10), FFixed.EItems.USER_PASSWORD)
                        End If
                        'USER_EMAIL
                        setlstItems(lstItems, myGetResource(13), FFixed.EItems.USER_EMAIL)
                        If .UserRequestItems.TrackOnWith Then
                            'USER_TRACK_ID
                            setlstItems(lstItems, myGetResource(14), FFixed.EItems.USER_TRACK)
                        End If
                End Select
            End With

            .Items(0).Selected = True
        End With
    End Sub

    Private Sub setlstItems(ByVal objItems As ListView, ByVal strName As String, ByVal enmItems As FFixed.EItems)
        ' A Column of -1 marks the item as not yet mapped; every check on this page uses Column >
        ' -1 to mean mapped.
        Dim objItemSetting As New CItemSetting(strName, enmItems, -1)
        With objItems.Items
            .Add(objItemSetting.Name)
            ' The CItemSetting is kept on the row's Tag, which is where Set, Release and Next read
            ' and change the mapping.
            .Item(objItems.Items.Count - 1).Tag = objItemSetting
            .Item(objItems.Items.Count - 1).BackColor = Color.White
        End With
    End Sub

    ''' <summary>
    ''' 設定ボタン短時間処理
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        ' Both a column and an item must be selected; otherwise nothing changes and the cursor is
        ' restored.
        If lstColumns.SelectedIndices.Count < 1 Or lstItems.SelectedIndices.Count < 1 Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim intSelectRowItems As Integer = lstItems.SelectedIndices(0)
        Dim intSelectRowColumns As Integer = lstColumns.SelectedIndices(0)

        ' An item holds at most one column, so this replaces any earlier mapping of the selected
        ' item.
        DirectCast(lstItems.Items(intSelectRowItems).Tag, CItemSetting).Column = intSelectRowColumns


        Dim intIdxA, intIdxI As Integer
        ' The name text of every column is cleared and rebuilt from all tags, so a column the item
        ' just left loses its name.
        For intIdxA = 0 To lstColumns.Items.Count - 1
            lstColumns.Items(intIdxA).SubItems(1).Text = ""
        Next

        Dim objItemSetting As CItemSetting
        For intIdxI = 0 To lstItems.Items.Count - 1
            objItemSetting = CType(lstItems.Items(intIdxI).Tag, CItemSetting)
            '選択行取得
            If objItemSetting.Column > -1 Then

                '列の項目名プロバティ代入
                If lstColumns.Items(objItemSetting.Column).SubItems(1).Text = "" Then
                    lstColumns.Items(objItemSetting.Column).SubItems(1).Text = objItemSetting.Name
                Else    '２つ以上の時
                    lstColumns.Items(objItemSetting.Column).SubItems(1).Text += " ," & objItemSetting.Name
                End If
            End If
        Next intIdxI


        ' After mapping, selection moves down both lists to speed up one-by-one pairing: mapping
        ' item 0 to column 2 selects item 1 and column 3. On the last item nothing moves, and the
        ' column moves only if it is not the last.
        If intSelectRowItems < lstItems.Items.Count - 1 Then
            lstItems.Items(intSelectRowItems).Selected = False
            lstItems.Items(intSelectRowItems).Focused = False
            lstItems.Items(intSelectRowItems + 1).Selected = True
            lstItems.Items(intSelectRowItems + 1).Focused = True

            If intSelectRowColumns < lstColumns.Items.Count - 1 Then
                lstColumns.Items(intSelectRowColumns).Selected = False
                lstColumns.Items(intSelectRowColumns).Focused = False
                lstColumns.Items(intSelectRowColumns + 1).Selected = True
                lstColumns.Items(intSelectRowColumns + 1).Focused = True
            End If
        End If

        '次へボタン制御
        nextButtonSetting()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' 解除ボタン短時間処理
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnReSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSet_Acs.Click
        If lstColumns.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Dim intIdx As Integer
        Dim objItemSetting As CItemSetting
        For intIdx = 0 To lstItems.Items.Count - 1
            objItemSetting = CType(lstItems.Items(intIdx).Tag, CItemSetting)
            ' Every item mapped to the selected column is released, not only one, since several
            ' items can share a column.
            If objItemSetting.Column = lstColumns.SelectedIndices(0) Then
                objItemSetting.Column = -1
            End If
        Next


        lstColumns.Items(lstColumns.SelectedIndices(0)).SubItems(1).Text = ""


        '次へボタン制御
        nextButtonSetting()
    End Sub

    ''' <summary>
    ''' ヘッダー項目選択時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextButtonSetting()
        ' Next stays disabled unless the key item (row 1 for ABBR, row 0 otherwise) has a column;
        ' btnNext_Acs_Click then checks that the column holds data.
        btnNext_Acs.Enabled = False

        'すべてのレコードに１つでもヘッダー項目が設定されているか

        If myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then
            If CType(lstItems.Items(1).Tag, CItemSetting).Column > -1 Then
                btnNext_Acs.Enabled = True
            End If
        Else
            If CType(lstItems.Items(0).Tag, CItemSetting).Column > -1 Then
                btnNext_Acs.Enabled = True
            End If
        End If
    End Sub
#End Region

#Region "アクティベートイベント"

    ''' <summary>
    ''' アクティベートイベント（初期表示のみ）
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>初期処理を行い後の新しいフォームはこの処理を通らない</remarks>
    Private Sub FCsvTextItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated fires again whenever the form regains focus, so the flag ensures the lists are
        ' built only once and user mappings are not reset.
        If Not myActivate Then
            mySetting()
            myActivate = True
        End If
    End Sub
#End Region

#Region "ヘルプイベント"

    ''' <summary>
    ''' ヘルプリンク選択時処理
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens help with the namespace set from the request's HelpPath in myInit and the keyword
        ' registered on HelpProvider1 for this form.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region

#End Region

End Class
End Namespace
