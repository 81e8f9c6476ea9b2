' Fourth wizard page of a file import: it lists the records read from a binary device file or from
' CSV text, lets the user mark rows, and writes the marked rows into the result data held by the
' shared CFileImportData. The list is built once, on the form's first activation, from the file
' data and the column-to-item mapping made on earlier pages. Column 0 of each row holds a state
' mark: selected, unselected, a duplicate of an existing key, or a duplicate within the list. Each
' select or unselect action re-marks the rows, recounts them and resets the buttons and menu. On
' Import the selected count is checked against the request's limit before records are added; Back
' and Import close with No or Yes, and any other close asks for confirmation first.
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth

Namespace GUI.Common
''' <summary>
''' ファイルからの読込み　ウィザード　4/4
''' </summary>
''' <remarks></remarks>
Friend Class FFileImportSelectRecord
    Inherits DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.GUI.Base.FDialog

#Region "定数・変数"

    'データバインド
    ''' <summary>
    ''' データ保持クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private myFileImportData As CFileImportData

    ''' <summary>
    ''' 選択状態格納用配列（[0,?]:選択文字列、[1,?]：キー文字列）
    ''' </summary>
    ''' <remarks></remarks>
    Private mySelectAndKeys(,) As String

    ''' <summary>
    ''' 画面が開きなおされた時にTrueに設定する（初回の読込み）
    ''' </summary>
    ''' <remarks></remarks>
    Private myActivate As Boolean

    ''' <summary>
    ''' ListView列ソート用配列
    ''' </summary>
    ''' <remarks></remarks>
    Private mySortAscending() As Boolean

    ''' <summary>
    ''' 選択中
    ''' </summary>
    ''' <remarks></remarks>
    Private SELECTED_TEXT_SELECT As String
    ''' <summary>
    ''' 選択解除
    ''' </summary>
    ''' <remarks></remarks>
    Private SELECTED_TEXT_UNSELECT As String
    ''' <summary>
    ''' 重複・既存選択中
    ''' </summary>
    ''' <remarks></remarks>
    Private SELECTED_TEXT_DUP_IN As String
    ''' <summary>
    ''' 重複・自分選択中
    ''' </summary>
    ''' <remarks></remarks>
    Private SELECTED_TEXT_DUP_ME As String

#End Region

#Region "コンストラクタ・デストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="objFileImportData">データオブジェクト</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal objFileImportData As CFileImportData)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData
        ' myInit reads Forms, AppSetting and Request from the data object, so the assignment above
        ' must come first.
        myInit()

    End Sub

#End Region

#Region "メンバー関数"

#Region "初期化関数"

    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()

        'ツールヒントのリソース群設定
        Me.myFormResourceSetting(Me.ToolTip1)

        ' The page number is the count of pages already shown plus one. With 3 earlier forms and
        ' FormMaxPage 4, the title shows "4/4".
        Me.Text = String.Format(Me.myGetResource(15), _
                                CStr(myFileImportData.Forms.Count + 1) & "/" & CStr(myFileImportData.AppSetting.FormMaxPage))

        'HELP_FILE.PATH設定
        Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        '選択メニュー用
        Me.myContextMenuResourceSetting(mnuSelect, "mnuSelect")

        '戻る　活性・非活性
        Me.btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0

    End Sub

    ''' <summary>
    ''' 設定しなおす
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mySetting()

        ' The wait cursor and the Refresh show the busy state on screen while the list below is
        ' built.
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        '選択中
        Me.SELECTED_TEXT_SELECT = Me.myGetResource(1)
        '選択解除
        Me.SELECTED_TEXT_UNSELECT = ""
        '重複・既存選択中
        Me.SELECTED_TEXT_DUP_IN = Me.myGetResource(3)
        '重複・自分選択中
        Me.SELECTED_TEXT_DUP_ME = Me.myGetResource(4)

        'ListView初期設定
        Me.initListView()
        'ListViewItem設定
        Me.setListViewItem()

        ' There is one sort flag per column, so this must follow setListViewItem, which adds the
        ' columns. True means the column is currently ascending, so its next click sorts
        ' descending.
        ReDim mySortAscending(Me.lstData.Columns.Count - 1)

        ' Import stays off until setListViewSelected counts at least one selected row.
        Me.btnImport_Acs.Enabled = False

        ' Rows come out of setListViewItem with empty text, which equals the unselect mark. With
        ' row 0 selected, this enables Select and leaves Unselect off, unless row 0 carries the
        ' existing-duplicate mark, in which case both stay off.
        Me.setSelectEnabled()

        '行数コントロールから[略称]の判定を外した
        If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then

            ' Flagging column 1 as ascending makes the first click on it sort descending. Column 1
            ' holds the key that the duplicate checks read.
            Me.mySortAscending(1) = True
        End If

        Me.Refresh()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' ListView初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initListView()

        With Me.lstData

            ' BeginUpdate and EndUpdate hold off redrawing while the list is cleared and
            ' reconfigured.
            .BeginUpdate()

            'ListView項目を削除
            .Items.Clear()
            'カラム削除
            .Clear()
            ' Details view is needed for the columns and sub-items that setListViewItem adds. The
            ' Clear above removed the old columns as well as the items, so each build starts from
            ' none.
            .View = View.Details
            '複数行選択
            .MultiSelect = True
            '行選択
            .FullRowSelect = True
            '罫線表示
            .GridLines = True
            '列位置の変更の禁止
            .AllowColumnReorder = False
            'フォーカスがなくても選択表示
            .HideSelection = False
            'ホバーセレクト OFF
            .HoverSelection = False
            'ヘッダークリック
            .HeaderStyle = ColumnHeaderStyle.Clickable

            .EndUpdate()

        End With

    End Sub

    ''' <summary>
    ''' ListViewItem設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setListViewItem()

        With Me.lstData

            .BeginUpdate()

            ' Binary files supply ready track and user objects from the device data. Other files
            ' supply a CSV grid that ItemSetting maps to items.
            If Me.myFileImportData.SettingData.FileData.FileClass = EFileClass.BIN Then

                'ListViewに列を追加
                .Columns.Add(Me.myGetResource(5), 50, HorizontalAlignment.Left)
                ' Column 0, added above, is the state-mark column. The columns after it depend on
                ' the import item.
                Select Case myFileImportData.Request.ImportItem

                    Case EImportItem.ABBR
                        .Columns.Add(Me.myGetResource(6), 110, HorizontalAlignment.Left)
                        .Columns.Add(Me.myGetResource(7), 100, HorizontalAlignment.Left)
                        .Columns.Add(Me.myGetResource(8), 150, HorizontalAlignment.Left)
                    Case EImportItem.TRACK
                        .Columns.Add(Me.myGetResource(9), 350, HorizontalAlignment.Left)
                        .Columns.Add(Me.myGetResource(10), 150, HorizontalAlignment.Left)
                    Case EImportItem.USER
                        .Columns.Add(Me.myGetResource(12), 120, HorizontalAlignment.Left)
                        .Columns.Add(Me.myGetResource(13), 200, HorizontalAlignment.Left)

                End Select

                ' Only TRACK and USER add rows in the binary branch. Each row keeps its source
                ' object in Tag, and importDataSetting adds that same object to the result when
                ' the row is selected.
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.TRACK
                        Dim objTrack As CTrackInfo
                        For Each objTrack In Me.myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.TrackCollection

                            ' Empty text is the unselect mark, so new rows start unselected.
                            ' Sub-item 1 holds the name, which later serves as the duplicate key.
                            .Items.Add("")
                            .Items(.Items.Count - 1).SubItems.Add(objTrack.Name)
                            .Items(.Items.Count - 1).SubItems.Add(objTrack.Password)
                            .Items(.Items.Count - 1).Tag = objTrack

                        Next

                    Case EImportItem.USER
                        Dim objUser As CUserInfo
                        For Each objUser In Me.myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.UserCollection

                            .Items.Add("")
                            .Items(.Items.Count - 1).SubItems.Add(objUser.Name)
                            .Items(.Items.Count - 1).SubItems.Add(objUser.Address)
                            .Items(.Items.Count - 1).Tag = objUser

                        Next
                End Select

            Else

                'ListViewに列を追加
                .Columns.Add(Me.myGetResource(5), 80, HorizontalAlignment.Left)
                ' intColCount counts the mapped items. An item whose Column is below 0 has no CSV
                ' column and gets no list column.
                Dim intColCount As Integer
                Dim i As Integer = 0

                For i = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)

                    If Me.myFileImportData.SettingData.ItemSetting(i).Column > -1 Then

                        .Columns.Add(Me.myFileImportData.SettingData.ItemSetting(i).Name, 80, HorizontalAlignment.Left)
                        intColCount += 1

                    End If

                Next

                ' An upper bound of intColCount gives one slot per mapped item plus slot 0. Slot 0
                ' is never written and lines up with the state column. The same array is reused
                ' for every row, with slots 1 onward overwritten each time.
                Dim aryItems(intColCount) As String
                Dim blnImport As Boolean
                Dim intCol As Integer

                ' CsvData is indexed (column, row), so dimension 1 gives the row range. Reading
                ' starts at the configured header start row and runs to the last row.
                For lngRow As Integer = Me.myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To Me.myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)

                    blnImport = False
                    intCol = 0
                    For i = 0 To Me.myFileImportData.SettingData.ItemSetting.GetUpperBound(0)

                        If Me.myFileImportData.SettingData.ItemSetting(i).Column > -1 Then

                            ' intCol counts only mapped items, so each value lands in the list
                            ' column whose header was added for that item above.
                            aryItems(intCol + 1) = Me.myFileImportData.SettingData.FileData.CsvData(Me.myFileImportData.SettingData.ItemSetting(i).Column, lngRow)

                            ' A row is listed only if at least one key item, as decided by
                            ' IsKeyItem, is non-empty. For a USER import, a row with a blank name
                            ' but a filled-in e-mail is skipped.
                            If aryItems(intCol + 1) <> "" And Me.IsKeyItem(i) Then
                                blnImport = True
                            End If

                            intCol += 1

                        End If

                    Next

                    If blnImport Then
                        .Items.Add(New ListViewItem(aryItems))

                    End If

                Next

            End If

            ' Selecting the first row gives setSelectEnabled a selection to work from right after
            ' loading.
            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If

            ' Rows whose sub-item 1 text matches a key in the request's KeyList get the
            ' existing-duplicate mark. setListViewSelected never changes that mark, so such rows
            ' cannot be selected for import.
            Dim r As CRequest = Me.myFileImportData.Request
            If r.ImportItem = EImportItem.TRACK And Not r.TrackRequestItems.KeyList Is Nothing Then

                Dim i As Integer
                Dim ii As Integer

                For i = 0 To Me.lstData.Items.Count - 1

                    For ii = 0 To r.TrackRequestItems.KeyList.Count - 1

                        ' One match is enough to mark the row, hence the Exit For.
                        If Me.lstData.Items(i).SubItems(1).Text = CStr(r.TrackRequestItems.KeyList(ii)) Then
                            Me.lstData.Items(i).SubItems(0).Text = Me.SELECTED_TEXT_DUP_IN
                            Exit For
                        End If

                    Next

                Next

            End If

            ' The same marking is done for user imports, against the user key list.
            If r.ImportItem = EImportItem.USER And Not r.UserRequestItems.KeyList Is Nothing Then

                Dim i As Integer
                Dim ii As Integer

                For i = 0 To Me.lstData.Items.Count - 1

                    For ii = 0 To r.UserRequestItems.KeyList.Count - 1

                        If Me.lstData.Items(i).SubItems(1).Text = CStr(r.UserRequestItems.KeyList(ii)) Then
                            Me.lstData.Items(i).SubItems(0).Text = Me.SELECTED_TEXT_DUP_IN
                            Exit For
                        End If

                    Next

                Next

            End If

            ' Width -2 sizes each column to fit its header. Binary columns keep the fixed widths
            ' given when they were added.
            If Me.myFileImportData.SettingData.FileData.FileClass <> EFileClass.BIN Then

                Dim i As Integer = 0
                For i = 0 To .Columns.Count - 1
                    .Columns(i).Width = -2
                Next

            End If

            .EndUpdate()

            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If
            ' Focusing the button and then the list leaves the list focused with row 0 selected.
            Me.btnSelect_Acs.Focus()
            .Focus()

            ' Shows the number of listed rows, which excludes CSV rows dropped for having no key
            ' value.
            Me.lblListCount_No.Text = .Items.Count.ToString

        End With

    End Sub

    ''' <summary>
    ''' Decides whether ItemSetting entry intCol is a key item, one whose non-empty value qualifies
    ''' a CSV row for listing. ABBR accepts the e-mail, fax and internet-fax items. TRACK uses the
    ''' name, or the password when the request's TrackTypePassword is set. USER uses the name. Every
    ''' other case, including SUMMARY, returns False.
    ''' </summary>
    Private Function IsKeyItem(ByVal intCol As Integer) As Boolean

        With Me.myFileImportData

            Select Case .Request.ImportItem

                Case EImportItem.ABBR
                    Select Case .SettingData.ItemSetting(intCol).Items

                        Case FFixed.EItems.ABBR_EMAIL, _
                             FFixed.EItems.ABBR_FAX, _
                             FFixed.EItems.ABBR_IFAX

                            Return True

                    End Select

                Case EImportItem.TRACK
                    If Not .Request.TrackRequestItems.TrackTypePassword Then

                        If .SettingData.ItemSetting(intCol).Items = FFixed.EItems.TRACK_NAME Then
                            Return True
                        End If

                    Else

                        If .SettingData.ItemSetting(intCol).Items = FFixed.EItems.TRACK_PASSWORD Then
                            Return True
                        End If

                    End If

                Case EImportItem.USER

                    If .SettingData.ItemSetting(intCol).Items = FFixed.EItems.USER_NAME Then
                        Return True
                    End If

            End Select

        End With

        Return False

    End Function

#End Region

    ''' <summary>
    ''' 行数クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstData.ColumnClick

        ' Any exception while sorting is caught and only resets the cursor, so a failed sort
        ' leaves the rows in their previous order.
        Try

            Cursor.Current = Cursors.WaitCursor

            Dim i As Integer = 0
            For i = 0 To Me.lstData.Columns.Count - 1

                ' The clicked column toggles its flag and gets the matching comparer. Every other
                ' column is reset to False, so its next click sorts ascending. For example,
                ' clicking column 2 twice sorts it ascending and then descending, and clicking
                ' column 3 next sorts that column ascending.
                If i = e.Column Then

                    If Not Me.mySortAscending(i) Then

                        Me.lstData.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                        Me.mySortAscending(i) = True

                    Else
                        Me.lstData.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                        Me.mySortAscending(i) = False

                    End If
                Else
                    Me.mySortAscending(i) = False
                End If

            Next

            ' The sorter is replaced before Sort is called, so the new direction applies to this
            ' sort.
            Me.lstData.Sort()

            Cursor.Current = Cursors.Default

        Catch ex As Exception

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' 行数ダブルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick

        If Me.lstData.SelectedIndices.Count < 1 Then
            Return
        End If

        ' A double-click toggles based on the first selected row: an empty (unselected) text means
        ' select, any other mark means unselect. The choice is then applied to every selected row.
        Me.setListViewSelected(Me.lstData.Items(Me.lstData.SelectedIndices(0)).Text = "")

    End Sub

    ''' <summary>
    ''' 選択ボタン　クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click

        Me.setListViewSelected(True)
        Me.lstData.Focus()

    End Sub

    ''' <summary>
    ''' 選択解除ボタン　クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click

        Me.setListViewSelected(False)
        Me.lstData.Focus()

    End Sub

    ''' <summary>
    ''' 行選択設定　クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuSelect_Select_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelect_Select.Click

        Me.setListViewSelected(True)

    End Sub

    ''' <summary>
    ''' 行選択解除　クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuSelect_UnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelect_UnSelect.Click

        Me.setListViewSelected(False)

    End Sub

    ''' <summary>
    ''' 選択・選択解除
    ''' </summary>
    ''' <param name="blnSelect">選択ならTrue、選択解除ならFalse</param>
    ''' <remarks></remarks>
    Private Sub setListViewSelected(ByVal blnSelect As Boolean)

        ' With no row selected there is nothing to mark, and the counts and button states are left
        ' unchanged.
        If Me.lstData.SelectedIndices.Count < 1 Then
            Return
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim i As Integer
        Dim ii As Integer

        'チェック状態反映

        For i = 0 To Me.lstData.SelectedIndices.Count - 1

            Dim objItem As ListViewItem

            objItem = Me.lstData.Items(Me.lstData.SelectedIndices(i))

            ' The existing-duplicate mark survives both actions, so such rows always stay out of
            ' the import.
            If objItem.Text <> Me.SELECTED_TEXT_DUP_IN Then
                If blnSelect Then
                    objItem.Text = Me.SELECTED_TEXT_SELECT
                Else
                    objItem.Text = Me.SELECTED_TEXT_UNSELECT
                End If
            End If

            objItem = Nothing

        Next

        ' Duplicate keys within the list are checked only for non-ABBR imports. ABBR rows are
        ' never compared with each other.
        If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then

            For i = 0 To Me.lstData.Items.Count - 1

                Dim objItem As ListViewItem

                objItem = Me.lstData.Items(i)

                ' Every in-list duplicate mark is first turned back to selected, so the pair check
                ' below starts fresh. A row whose twin was just unselected becomes plainly
                ' selected again.
                If objItem.Text = Me.SELECTED_TEXT_DUP_ME Then
                    objItem.Text = Me.SELECTED_TEXT_SELECT
                End If

                objItem = Nothing

            Next

            ' This snapshot holds the mark and the key (sub-item 1) for each row and is rebuilt on
            ' every call. Dimension 1 is the row index.
            Me.mySelectAndKeys = New String(1, Me.lstData.Items.Count - 1) {}

            For ii = 0 To Me.lstData.Items.Count - 1

                Me.mySelectAndKeys(0, ii) = Me.lstData.Items(ii).SubItems(0).Text
                Me.mySelectAndKeys(1, ii) = Me.lstData.Items(ii).SubItems(1).Text

            Next

            Dim i3 As Integer
            For i = 0 To Me.lstData.Items.Count - 1

                ' Each row still marked selected is compared with every later row that is selected
                ' or already a duplicate. Equal keys mark both rows in the snapshot and in the
                ' list. For example, if rows 0, 1 and 2 are selected with key "A", row 0 pairs
                ' with 1 and then with 2. All three get the duplicate mark, and none counts as
                ' selected.
                If Me.mySelectAndKeys(0, i) = SELECTED_TEXT_SELECT Then

                    For i3 = i + 1 To Me.lstData.Items.Count - 1

                        If (Me.mySelectAndKeys(0, i3) = SELECTED_TEXT_SELECT Or _
                            Me.mySelectAndKeys(0, i3) = SELECTED_TEXT_DUP_ME) AndAlso _
                           Me.mySelectAndKeys(1, i) = Me.mySelectAndKeys(1, i3) Then

                            Me.mySelectAndKeys(0, i) = SELECTED_TEXT_DUP_ME
                            Me.mySelectAndKeys(0, i3) = SELECTED_TEXT_DUP_ME
                            Me.lstData.Items(i).Text = SELECTED_TEXT_DUP_ME
                            Me.lstData.Items(i3).Text = SELECTED_TEXT_DUP_ME

                        End If

                    Next

                End If

            Next

        End If

        '選択件数

        Dim intViewCount_Yes As Integer

        ' Only the plain selected mark is counted, so duplicate rows neither raise the count nor
        ' enable Import.
        For i = 0 To Me.lstData.Items.Count - 1

            If Me.lstData.Items(i).Text = Me.SELECTED_TEXT_SELECT Then
                intViewCount_Yes += 1
            End If

        Next

        Me.lblSelectCount_No.Text = intViewCount_Yes.ToString

        Me.btnImport_Acs.Enabled = intViewCount_Yes > 0

        Me.setSelectEnabled()

    End Sub

    ''' <summary>
    ''' 選択・選択解除　ボタン・コンテキストメニュー　有効・無効設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setSelectEnabled()

        ' Select is enabled if any selected row is unmarked. Unselect is enabled if any selected
        ' row is selected or an in-list duplicate. Rows with the existing-duplicate mark enable
        ' neither.
        If Me.lstData.SelectedIndices.Count < 1 Then

            Me.btnSelect_Acs.Enabled = False
            Me.btnUnSelect_Acs.Enabled = False
            Me.mnuSelect_Select.Enabled = False
            Me.mnuSelect_UnSelect.Enabled = False

        Else

            Cursor.Current = Cursors.WaitCursor

            Dim i As Integer
            Dim blnSelect As Boolean
            Dim blnUnSelect As Boolean

            With Me.lstData

                For i = 0 To .SelectedIndices.Count - 1

                    With .SelectedItems(i)

                        If Not blnSelect Then

                            If .Text = Me.SELECTED_TEXT_UNSELECT Then
                                blnSelect = True
                            End If

                        End If

                        If Not blnUnSelect Then

                            If .Text = Me.SELECTED_TEXT_SELECT Or _
                               .Text = Me.SELECTED_TEXT_DUP_ME Then

                                blnUnSelect = True
                            End If

                        End If

                    End With

                Next

            End With

            Me.btnSelect_Acs.Enabled = blnSelect
            Me.btnUnSelect_Acs.Enabled = blnUnSelect
            Me.mnuSelect_Select.Enabled = blnSelect
            Me.mnuSelect_UnSelect.Enabled = blnUnSelect

            Cursor.Current = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' ListViewキーUP
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp

        ' A keyboard selection change refreshes the button and menu states before the menu key is
        ' checked.
        Me.setSelectEnabled()

        If Me.lstData.SelectedIndices.Count < 1 Then
            Return
        End If

        Select Case e.KeyCode

            ' The Apps key opens the menu 10 pixels inside the first selected row, clamped to the
            ' list: Y between 20 and the list height minus 20, and X at least 0. For example, a
            ' row at Y 300 in a list 250 high gives Y 230.
            Case Keys.Apps

                Dim pt As Point
                With Me.lstData
                    pt.X = .Items(.SelectedIndices(0)).Bounds.X + 10
                    pt.Y = .Items(.SelectedIndices(0)).Bounds.Y + 10

                    If pt.Y > .Size.Height - 20 Then
                        pt.Y = .Size.Height - 20
                    End If

                    If pt.X < 0 Then
                        pt.X = 0
                    End If

                    If pt.Y < 20 Then
                        pt.Y = 20
                    End If

                End With

                Me.mnuSelect.Show(Me.lstData, pt)

        End Select

    End Sub

    ''' <summary>
    ''' ListViewマウスUP
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp

        ' A mouse selection change refreshes the button and menu states first.
        Me.setSelectEnabled()

        If Me.lstData.SelectedIndices.Count < 1 Then
            Return
        End If

        ' A right click opens the menu 10 pixels right of and below the cursor, but only when rows
        ' are selected.
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim pt As New Point(e.X + 10, e.Y + 10)
            Me.mnuSelect.Show(Me.lstData, pt)

        End If

    End Sub

    ''' <summary>
    ''' Copies each row marked selected into the result's authentication data. Rows with a duplicate
    ''' mark or no mark are skipped. Binary rows add their Tag object, while CSV rows build a new
    ''' track or user from their sub-items.
    ''' </summary>
    Private Sub importDataSetting()

        With Me.myFileImportData

            If .SettingData.FileData.FileClass = EFileClass.BIN Then

                Select Case .Request.ImportItem

                    Case EImportItem.TRACK

                        Dim i As Integer
                        For i = 0 To Me.lstData.Items.Count - 1

                            If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then

                                ' DirectCast needs the Tag to be the CTrackInfo set in
                                ' setListViewItem's binary branch.
                                .Result.DataObjectEmPPh10.DeviceData.Authentication.TrackCollection.Add(DirectCast(Me.lstData.Items(i).Tag, CTrackInfo))

                            End If

                        Next

                    Case EImportItem.USER

                        Dim i As Integer
                        For i = 0 To Me.lstData.Items.Count - 1

                            If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then

                                .Result.DataObjectEmPPh10.DeviceData.Authentication.UserCollection.Add(DirectCast(Me.lstData.Items(i).Tag, CUserInfo))

                            End If

                        Next
                End Select

            Else

                Select Case .Request.ImportItem

                    Case EImportItem.TRACK

                        Dim i As Integer
                        Dim j As Integer
                        For i = 0 To Me.lstData.Items.Count - 1

                            If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then

                                Dim objTrack As New CTrackInfo()

                                ' Sub-item j + 1 is read for setting entry j, where the +1 skips
                                ' the state column. Entries for items other than the three below
                                ' are ignored.
                                For j = 0 To .SettingData.ItemSetting.GetUpperBound(0)

                                    Select Case .SettingData.ItemSetting(j).Items

                                        Case FFixed.EItems.TRACK_NAME

                                            objTrack.Name = Me.lstData.Items(i).SubItems(j + 1).Text

                                        Case FFixed.EItems.TRACK_PASSWORD

                                            objTrack.Password = Me.lstData.Items(i).SubItems(j + 1).Text

                                        Case FFixed.EItems.TRACK_INFO

                                            objTrack.TrackInfo = Me.lstData.Items(i).SubItems(j + 1).Text

                                    End Select

                                Next

                                ' New tracks are flagged Appended and get an ID from GetAddNewID.
                                ' That call reads the result collection after the earlier
                                ' additions in this loop, so each new track gets a distinct ID.
                                objTrack.EditFlag = CEnumDefine.EEditFlag.Appended

                                Dim newID As String = ""
                                Dim intInsertIndex As Integer
                                Me.GetAddNewID(.Result.DataObjectEmPPh10.DeviceData.Authentication, newID, intInsertIndex)
                                objTrack.ID = newID
                                ' An index of -1 means append at the end. Otherwise the track goes
                                ' before the first existing track with a larger ID.
                                If intInsertIndex < 0 Then
                                    .Result.DataObjectEmPPh10.DeviceData.Authentication.TrackCollection.Add(objTrack)
                                Else
                                    .Result.DataObjectEmPPh10.DeviceData.Authentication.TrackCollection.Insert(intInsertIndex, objTrack)
                                End If

                            End If

                        Next

                    ' A SUMMARY import adds nothing to the result.
                    Case EImportItem.SUMMARY
                        '処理なし

                    Case EImportItem.USER

                        Dim i As Integer
                        Dim j As Integer

                        For i = 0 To Me.lstData.Items.Count - 1

                            If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then

                                Dim objUser As New CUserInfo()

                                For j = 0 To .SettingData.ItemSetting.GetUpperBound(0)

                                    Select Case .SettingData.ItemSetting(j).Items

                                        Case FFixed.EItems.USER_NAME

                                            objUser.Name = Me.lstData.Items(i).SubItems(j + 1).Text

                                        Case FFixed.EItems.USER_PASSWORD

                                            objUser.Password = Me.lstData.Items(i).SubItems(j + 1).Text

                                        Case FFixed.EItems.USER_EMAIL

                                            objUser.Address = Me.lstData.Items(i).SubItems(j + 1).Text

                                        Case FFixed.EItems.USER_TRACK

                                            objUser.TrackName = Me.lstData.Items(i).SubItems(j + 1).Text

                                    End Select

                                Next

                                ' Users get EditFlag Appended but, unlike tracks, no ID here.
                                objUser.EditFlag = CEnumDefine.EEditFlag.Appended

                                'ID採番処理は削除

                                .Result.DataObjectEmPPh10.DeviceData.Authentication.UserCollection.Add(objUser)

                            End If

                        Next

                End Select

            End If

        End With

    End Sub

    ''' <summary>
    ''' Produces the new ID and the index to insert it at. For example, tracks with IDs 1, 2 and 5
    ''' and no users give ID "3" and index 2, so the new track goes before ID 5 and an ascending
    ''' order is kept.
    ''' </summary>
    Private Sub GetAddNewID(ByVal objAuthentication As CAuthentication, ByRef strNewID As String, ByRef intInsertIndex As Integer)

        strNewID = Me.GetNewID(objAuthentication)

        With objAuthentication.TrackCollection

            If .Count = 0 Then

                intInsertIndex = -1

            Else

                Dim i As Integer

                For i = 0 To .Count - 1

                    ' CInt throws on an ID that is not a whole number. The index is that of the
                    ' first track whose ID is larger than the new one. It is -1, meaning append,
                    ' when there are no tracks or none is larger.
                    If CInt(strNewID) < CInt(.Item(i).ID) Then
                        intInsertIndex = i
                        Return
                    End If

                Next

                intInsertIndex = -1

            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns the smallest positive whole number, as a string, that no user or track uses as an
    ''' ID. The IDs of both collections go into one Hashtable as keys, so a user and a track sharing
    ''' an ID make Add throw. For example, IDs "1", "2" and "4" give "3"; IDs "1" to "3" give "4";
    ''' no IDs give "1".
    ''' </summary>
    Private Function GetNewID(ByVal objAuthentication As CAuthentication) As String

        Dim i As Integer = 0

        With objAuthentication

            Dim h As New Hashtable
            With .UserCollection

                If .Count > 0 Then

                    For i = 0 To .Count - 1
                        h.Add(.Item(i).ID, .Item(i).Name)
                    Next

                End If

            End With

            With .TrackCollection

                If .Count > 0 Then

                    For i = 0 To .Count - 1

                        h.Add(.Item(i).ID, .Item(i).Name)

                    Next

                End If

            End With

            If h.Count > 0 Then

                ' With n keys, the numbers 1 to n+1 cannot all be present. So either this scan
                ' finds the smallest gap, or Count + 1 is free.
                For i = 1 To h.Count

                    If Not h.ContainsKey(i.ToString) Then
                        Return i.ToString
                    End If

                Next

            End If

            Return (h.Count + 1).ToString

        End With

    End Function

    Private Sub btnImport_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport_Acs.Click

        Cursor.Current = Cursors.WaitCursor

        ' If the count check fails, DialogResult None keeps the dialog open so the user can change
        ' the selection.
        If Not Me.chkImport() Then

            Cursor.Current = Cursors.Default
            Me.DialogResult = Windows.Forms.DialogResult.None
            Return

        End If

        Me.importDataSetting()
        ' Yes closes the dialog and skips the confirmation in the Closing handler.
        Me.DialogResult = Windows.Forms.DialogResult.Yes

    End Sub

    ''' <summary>
    ''' Checks the selected count shown in lblSelectCount_No against the request's limit.
    ''' LIST_SELECT uses ListStartRowCount when ImportStartRow is set and ListSelectRowCount
    ''' otherwise. LIMIT_YES uses LimitMaxRowCount, and LIMIT_NO always passes. For example, a limit
    ''' of 100 with 101 rows selected shows a warning naming 100 and returns False, while 100
    ''' selected passes.
    ''' </summary>
    Private Function chkImport() As Boolean

        With Me.myFileImportData

            Select Case .Request.ImportLimitSetting.Limit

                Case ELimit.LIST_SELECT

                    If .SettingData.ImportStartRow Then

                        If .Request.ImportLimitSetting.ListStartRowCount < CInt(Me.lblSelectCount_No.Text) Then

                            MessageUtl.Warning(Me, String.Format(Me.myGetResource(18), .Request.ImportLimitSetting.ListStartRowCount))

                            Me.lstData.Focus()
                            Return False

                        End If

                    Else

                        If .Request.ImportLimitSetting.ListSelectRowCount < CInt(Me.lblSelectCount_No.Text) Then

                            MessageUtl.Warning(Me, String.Format(Me.myGetResource(18), .Request.ImportLimitSetting.ListSelectRowCount))
                            Me.lstData.Focus()
                            Return False

                        End If

                    End If

                Case ELimit.LIMIT_YES

                    If .Request.ImportLimitSetting.LimitMaxRowCount < CInt(Me.lblSelectCount_No.Text) Then

                        MessageUtl.Warning(Me, String.Format(Me.myGetResource(18), .Request.ImportLimitSetting.LimitMaxRowCount))
                        Me.lstData.Focus()
                        Return False

                    End If

                Case ELimit.LIMIT_NO

            End Select

        End With

        Return True

    End Function

    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click

        ' No closes the dialog, tells the caller to go back a page and skips the closing prompt.
        ' The form's location is kept in AppSetting.Point for the caller.
        Me.DialogResult = Windows.Forms.DialogResult.No
        'popPosition() をちゃんと動くように修正
        Me.myFileImportData.AppSetting.Point = Me.Location
        Cursor.Current = Cursors.WaitCursor

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closing without Yes or No set leads to the confirmation in the Closing handler.
        Me.Close()

    End Sub

    Private Sub FFileImportSelectRecord_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Closes through Import (Yes) or Back (No) go through without asking; any other close asks
        ' first. Confirming sets the result to Cancel, and declining cancels the close and
        ' reactivates the form.
        If Not Me.DialogResult = Windows.Forms.DialogResult.Yes And Not Me.DialogResult = Windows.Forms.DialogResult.No Then

            If MessageUtl.Question(Me, Me.myGetResource(17)) = Windows.Forms.DialogResult.Yes Then

                e.Cancel = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel

            Else

                e.Cancel = True
                ' Activate raises Activated again, but myActivate keeps the list from being
                ' rebuilt.
                Me.Activate()

            End If

        End If

    End Sub

    Private Sub FFileImportSelectRecord_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' The list is built only on the first activation, and myActivate then stays True for the
        ' life of the form, so later activations keep the user's marks.
        If Not Me.myActivate Then
            Me.mySetting()

            Me.myActivate = True
        End If

    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Uses the help file path set in myInit and the help keyword registered for this form.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region

End Class
End Namespace
