' Wizard page for choosing how a CSV or text file is split: which delimiters (tab, semicolon,
' comma, space and one custom character), which quote character, and optionally which row is the
' header. Every change re-parses FileData.Data through Utility.Csv.ToArray and rebuilds the list
' view preview, with a leading row-number column. Values are read from
' SettingData.CsvTextDelimiterSetting in myInit and written back only by Next, which returns Yes.
' Back resets that object and returns No, and closing any other way asks for confirmation. The
' change handlers are attached only on first activation, so loading the initial values never
' triggers re-parsing.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter
Namespace GUI.CsvText

Partial Friend Class FCsvTextDelimiterSetting
    Inherits FDialog


#Region "Member"
    ''' <summary>
    ''' Shared wizard state handed in by the caller. This form reads and writes its SettingData,
    ''' AppSetting, Request and Forms members directly.
    ''' </summary>
    Private myFileImportData As CFileImportData
    ''' <summary>
    ''' Becomes True after the first Activated event. Activated fires every time the form regains
    ''' focus, so this flag makes the first preview build and the handler wiring run only once.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' The 1-based header row currently highlighted in the preview, or 0 when none is highlighted.
    ''' </summary>
    Private myHeadStartRow As Integer
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(ByVal objFileImportData As CFileImportData)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Must be stored before myInit runs, because myInit reads every initial value from it.
        myFileImportData = objFileImportData
        '   固有の初期化処理はこの下で行ってください。
        myInit()
    End Sub

#End Region

#Region "Private Methods"

#Region "myInit"
    ''' <summary>
    ''' 初期化
    ''' </summary>
    Private Sub myInit()
        'ツールチップの設定
        Me.myFormResourceSetting(ToolTip1)

        '不要項目を灰色表示
        Call ResourceUtl.setNecessary(chkHeaderStartRow_Acs.Text, False)
        Call ResourceUtl.setNecessary(chkOther_Acs.Text, False)
        Call ResourceUtl.setNecessary(grpQuotationMark_Acs.Text, False)

        'タイトル設定
        Me.Text = String.Format(myGetResource(6), CStr(myFileImportData.Forms.Count + 1) + "/" + CStr(myFileImportData.AppSetting.FormMaxPage))

        'ヘルプファイル名設定
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        'ヘッダーに戻るメニュー
        Call Me.myContextMenuResourceSetting(mnuHeadRow, "mnuHeadRow")

        '<戻る　使用されない場合は、ボタンをキャンセル
        btnBack_Acs.Enabled = (myFileImportData.Forms.Count > 0)

        ' Assigning these control values fires no re-parse, because the CheckedChanged,
        ' TextChanged and SelectedIndexChanged handlers are attached later, in the Activated
        ' handler.
        With myFileImportData.SettingData.CsvTextDelimiterSetting
            'ヘッダー行位置設定チェックボックス
            chkHeaderStartRow_Acs.Checked = .HeaderStartRowCheck

            'ヘッダー行位置設定最大値設定
            updHeaderStartRow.Maximum = .HeaderStartRow
            ' This Maximum is provisional. The Activated handler replaces it with the last row
            ' index of the parsed grid.
            updHeaderStartRow.Text = .HeaderStartRow.ToString

            'タブ
            chkTab_Acs.Checked = .ChkTab

            'カンマ
            chkComma_Acs.Checked = .ChkComma

            'セミコロン
            chkSemicolon_Acs.Checked = .ChkSemicolon

            'スペース
            chkSpace_Acs.Checked = .ChkSpace

            'その他
            chkOther_Acs.Checked = .ChkOther

            'Delimiter
            txtDelimiter.Text = .Delimiter

            '文字列の引用符
            Me.cmbQuotationMark.Items.Add("""")
            Me.cmbQuotationMark.Items.Add(Me.myGetResource(4))
            ' The combo holds exactly two items, so the stored index must be 0, 1 or -1. Any other
            ' value makes SelectedIndex throw.
            Me.cmbQuotationMark.SelectedIndex = .QuotationMarkIndex
        End With
    End Sub

#End Region

#Region "mySetting"
    ''' <summary>
    ''' セルの内容をすべて設定する
    ''' </summary>
    Private Sub mySetting()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        '初期化
        Call initListView()

        Me.Refresh()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' 初期化を行う
    ''' </summary>
    Private Sub initListView()
        With lstData
            .BeginUpdate()
            .Items.Clear()
            ' Clear removes the columns as well as the items, so setListViewItem can add a fresh
            ' column set sized to the new parse.
            .Clear()

            .View = View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True
            .AllowColumnReorder = False
            .HideSelection = False
            .HoverSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable

            .EndUpdate()
        End With
    End Sub


    ''' <summary>
    ''' Rebuilds the preview. It stores the header choice, collects the checked delimiters, maps the
    ''' quote combo to a character, parses the file text, and fills one list row per grid row.
    ''' </summary>
    Private Sub setListViewItem()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Copies the spinner text while the header box is ticked and stores 0 otherwise. CInt
        ' throws if the text is not numeric.
        If chkHeaderStartRow_Acs.Checked = True Then
            ' ヘッダー行位置設定チェック状態ならば
            myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRow = CInt(updHeaderStartRow.Text)
        Else
            myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRow = 0
        End If

        initListView()

        ' Each checked option grows the array by one, in the fixed order tab, semicolon, comma,
        ' space, custom. For example, tab plus comma gives {Tab, ","}. With nothing checked the
        ' array stays Nothing and is passed to the parser that way.
        Dim Delimiters() As Char = Nothing
        Dim Quotation As Char

        If chkTab_Acs.Checked = True Then
            If Delimiters Is Nothing Then
                ReDim Delimiters(0)
            Else
                ReDim Preserve Delimiters(Delimiters.GetUpperBound(0) + 1)
            End If
            Delimiters(Delimiters.GetUpperBound(0)) = ControlChars.Tab
        End If

        If chkSemicolon_Acs.Checked = True Then
            If Delimiters Is Nothing Then
                ReDim Delimiters(0)
            Else
                ReDim Preserve Delimiters(Delimiters.GetUpperBound(0) + 1)
            End If
            Delimiters(Delimiters.GetUpperBound(0)) = ";"c
        End If

        If chkComma_Acs.Checked = True Then
            If Delimiters Is Nothing Then
                ReDim Delimiters(0)
            Else
                ReDim Preserve Delimiters(Delimiters.GetUpperBound(0) + 1)
            End If
            Delimiters(Delimiters.GetUpperBound(0)) = ","c
        End If

        If chkSpace_Acs.Checked = True Then
            If Delimiters Is Nothing Then
                ReDim Delimiters(0)
            Else
                ReDim Preserve Delimiters(Delimiters.GetUpperBound(0) + 1)
            End If
            Delimiters(Delimiters.GetUpperBound(0)) = " "c
        End If

        ' Only the first character of the custom text is used, so "ab" adds 'a'. Empty text adds
        ' nothing even while the box is ticked.
        If chkOther_Acs.Checked = True And txtDelimiter.Text <> "" Then
            If Delimiters Is Nothing Then
                ReDim Delimiters(0)
            Else
                ReDim Preserve Delimiters(Delimiters.GetUpperBound(0) + 1)
            End If

            Delimiters(Delimiters.GetUpperBound(0)) = txtDelimiter.Text.ToCharArray()(0)
        End If

        ' Index 0 gives a double quote and 1 a single quote. -1 (no selection) leaves Quotation as
        ' Nothing, which for Char is the null character.
        Select Case cmbQuotationMark.SelectedIndex
            Case 0
                Quotation = """"c
            Case 1
                Quotation = "'"c
            Case Else
                Quotation = Nothing
        End Select

        ' Everything below reads FileData.CsvData as (column, row): GetUpperBound(0) is the last
        ' column and GetUpperBound(1) the last row.
        Utility.Csv.ToArray(myFileImportData.SettingData.FileData.Data, Delimiters, Quotation, myFileImportData.SettingData.FileData.CsvData, myFileImportData.SettingData.FileData.Name)

        With lstData
            .BeginUpdate()

            ' 1列目には1，2，3の行番号をいれる
            .Columns.Add(myGetResource(1), 80, HorizontalAlignment.Center)

            Dim i As Integer
            For i = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                ' Headers are numbered from 1, so grid column 0 is shown as column 1.
                .Columns.Add(String.Format(myGetResource(2), (i + 1).ToString), 100, HorizontalAlignment.Left)
            Next

            ' Sized to the last column index + 2: slot 0 holds the row number and each grid column
            ' gets one slot. For example, 3 columns (upper bound 2) give newRow(3), which has four
            ' slots.
            Dim newRow(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0) + 1) As String

            Dim j As Integer
            For j = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                newRow(0) = (j + 1).ToString

                Dim p As Integer
                For p = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    ' 先頭の列には1～nの行番号が入っている
                    newRow(p + 1) = myFileImportData.SettingData.FileData.CsvData(p, j)
                Next
                ' Reusing newRow for every row works because the ListViewItem constructor builds
                ' its own subitems from the strings at this moment.
                .Items.Add(New ListViewItem(newRow))
            Next

            ' ヘッダー起動の更新
            Call setListViewHeadRow()

            ' myHeadStartRow is 1-based, hence the -1. When it is 0, the first row is selected.
            If myHeadStartRow > 0 Then
                .Items(myHeadStartRow - 1).Selected = True
            Else
                .Items(0).Selected = True
            End If

            .EndUpdate()
        End With

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Highlights the header row chosen in the spinner, or returns the selection to the first row
    ''' once the header box has been cleared. It changes only selection and scrolling, never the
    ''' parsed data.
    ''' </summary>
    Private Sub setListViewHeadRow()
        With lstData
            .BeginUpdate()

            If chkHeaderStartRow_Acs.Checked = True Then
                ' ヘッダー開始位置の設定を行っていて開始行数が０より大きければ
                If updHeaderStartRow.Value > 0 Then

                    ' Scrolling to the last item first means the later EnsureVisible scrolls back
                    ' up to the header row, which places it nearer the top of the view.
                    .EnsureVisible(.Items.Count - 1)

                    ' The spinner is 1-based and the item index is value - 1. For example, value 3
                    ' selects the third preview row, index 2.
                    myHeadStartRow = CInt(updHeaderStartRow.Value)

                    ' ヘッダー行の選択状態にする
                    .Items(myHeadStartRow - 1).Selected = True
                    .Items(myHeadStartRow - 1).Focused = True

                    ' 該当行が表示されるLEFTの位置にスクロールする
                    .EnsureVisible(CInt(updHeaderStartRow.Value) - 1)
                End If
            Else
                ' ヘッダー開始位置の設定を行っていないがヘッダー位置が設定されているならば
                If myHeadStartRow > 0 Then
                    ' ヘッダー行解除
                    myHeadStartRow = 0

                    ' 先頭列を選択状態にする
                    .Items(0).Selected = True

                    ' 先頭列にフォーカス
                    .Items(0).Focused = True

                    ' 該当行が表示されるLEFTの位置にスクロールする
                    .EnsureVisible(0)
                End If
            End If

            .EndUpdate()
        End With
    End Sub
#End Region


    ''' <summary>
    ''' Shared by the tab, semicolon, comma and space boxes. Any toggle re-parses the whole file.
    ''' </summary>
    Private Sub chkDelimiter_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        setListViewItem()
    End Sub

    ''' <summary>
    ''' Enables the custom text box before re-parsing, so the box's state matches the checkbox.
    ''' </summary>
    Private Sub chkOther_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        txtDelimiter_Enabled()
        setListViewItem()
    End Sub

    Private Sub cmbQuotationMark_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        setListViewItem()
    End Sub

    ''' <summary>
    ''' Re-parses only while Other is ticked. Otherwise the parser ignores the custom text anyway.
    ''' </summary>
    Private Sub txtDelimiter_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If chkOther_Acs.Checked Then
            setListViewItem()
        End If
    End Sub

    ''' <summary>
    ''' Whenever the box changes while the spinner is at 0 and its maximum is at least 1, the
    ''' spinner moves to 1. Any nonzero value then refreshes the highlight: it is added when the box
    ''' is ticked and removed when it is cleared.
    ''' </summary>
    Private Sub chkHeaderStartRow_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        updHeaderStartRow_Enabled()

        If updHeaderStartRow.Maximum >= 1 AndAlso updHeaderStartRow.Value = 0 Then
            updHeaderStartRow.Value = 1
        End If

        If updHeaderStartRow.Value <> 0 Then
            setListViewHeadRow()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the row that is already the header unsets it. Double-clicking any other row
    ''' makes that row the header.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstData.DoubleClick
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        If chkHeaderStartRow_Acs.Checked = True And lstData.SelectedIndices(0) + 1 = updHeaderStartRow.Value Then
            Call setHeaderStartRow(False)
        Else
            Call setHeaderStartRow(True)
        End If
    End Sub

    Private Sub mnuHeadRow_Setting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHeadRow_Setting.Click
        setHeaderStartRow(True)
    End Sub

    Private Sub mnuHeadRow_UnSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHeadRow_UnSetting.Click
        setHeaderStartRow(False)
    End Sub

    ''' <summary>
    ''' When setting, the 1-based row goes into the spinner. If the box was already ticked, the
    ''' highlight is refreshed directly; otherwise ticking the box fires
    ''' chkHeaderStartRow_CheckedChanged, which does the refresh. Unsetting only clears the box and
    ''' lets that handler remove the highlight.
    ''' </summary>
    Private Sub setHeaderStartRow(ByVal blnSet As Boolean)
        With lstData
            If .SelectedIndices.Count < 1 Then
                Exit Sub
            End If
            If blnSet = True Then
                ' The last row can never become the header. This matches the spinner's maximum
                ' being the last row index.
                If .Items.Count = .SelectedIndices(0) + 1 Then
                    ' リストの最終行にはヘッダー起動設定を出来ないようにする
                    MessageUtl.Warning(Me, myGetResource(3))
                Else
                    ' ヘッダー起動行の設定
                    updHeaderStartRow.Text = (.SelectedIndices(0) + 1).ToString
                    If chkHeaderStartRow_Acs.Checked = True Then
                        setListViewHeadRow()
                    Else
                        chkHeaderStartRow_Acs.Checked = True
                    End If
                End If
            Else
                ' ヘッダー起動行の登録解除
                chkHeaderStartRow_Acs.Checked = False
            End If
        End With
    End Sub

    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstData.KeyUp
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Dim pt As New Point

        '選択中行のY座標を取得する
        Select Case e.KeyCode
            ' The Apps key opens the header menu near the selected row. X is kept at 0 or more,
            ' and Y is kept between 20 and height - 20. For example, a row at Y 300 in a list 250
            ' high gives 310, which is clamped to 230.
            Case Keys.Apps
                pt.X = lstData.Items(lstData.SelectedIndices(0)).Bounds.X + 10
                pt.Y = lstData.Items(lstData.SelectedIndices(0)).Bounds.Y + 10
                '座標チェック
                If pt.Y > lstData.Size.Height - 20 Then
                    pt.Y = lstData.Size.Height - 20
                End If
                If pt.X < 0 Then
                    pt.X = 0
                End If
                If pt.Y < 20 Then
                    pt.Y = 20
                End If

                mnuHeadRow_Show(pt)
        End Select
    End Sub

    ''' <summary>
    ''' A right-click opens the same menu 10 pixels right of and below the pointer, but only when a
    ''' row is selected.
    ''' </summary>
    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lstData.MouseUp
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Dim pt As New Point
        If e.Button = MouseButtons.Right Then
            pt.X = CInt(e.X) + 10
            pt.Y = CInt(e.Y) + 10
            mnuHeadRow_Show(pt)
        End If
    End Sub

    ''' <summary>
    ''' Shows exactly one of the two items: Unset when the selected row is the current header, Set
    ''' otherwise. Callers must ensure a row is selected, because SelectedIndices(0) is read here.
    ''' </summary>
    Private Sub mnuHeadRow_Show(ByVal pt As Point)

        If chkHeaderStartRow_Acs.Checked = True And lstData.SelectedIndices(0) + 1 = updHeaderStartRow.Value Then
            mnuHeadRow_Setting.Visible = False
            mnuHeadRow_UnSetting.Visible = True
        Else
            mnuHeadRow_Setting.Visible = True
            mnuHeadRow_UnSetting.Visible = False
        End If

        Me.mnuHeadRow.Show(lstData, pt)
    End Sub

#End Region

#Region "Event"

    ''' <summary>
    ''' Saves every control value into CsvTextDelimiterSetting and the form position into
    ''' AppSetting, then returns Yes. The Closing handler asks nothing for Yes.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        With myFileImportData.SettingData.CsvTextDelimiterSetting
            ' ヘッダー起動設定状態
            .HeaderStartRowCheck = chkHeaderStartRow_Acs.Checked

            ' ヘッダー起動設定数
            .HeaderStartRow = CInt(updHeaderStartRow.Text)

            ' ヘッダー位置を設定した時が開始行数が保存する
            If chkHeaderStartRow_Acs.Checked = True Then
                ' HeaderStartRow keeps the spinner number even when the box is unticked.
                ' HeaderStartRowSetting stays 0 unless the header option is ticked.
                .HeaderStartRowSetting = CInt(updHeaderStartRow.Text)
            Else
                .HeaderStartRowSetting = 0
            End If

            'タブ
            .ChkTab = chkTab_Acs.Checked

            'カンマ
            .ChkComma = chkComma_Acs.Checked

            'セミコロン
            .ChkSemicolon = chkSemicolon_Acs.Checked

            'スペース
            .ChkSpace = chkSpace_Acs.Checked

            'その他
            .ChkOther = chkOther_Acs.Checked

            'Delimiter
            .Delimiter = txtDelimiter.Text

            '文字列の引用符
            .QuotationMarkIndex = cmbQuotationMark.SelectedIndex

        End With

        'ウィザードのポジションを設定
        myFileImportData.AppSetting.Point = Me.Location
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    ''' <summary>
    ''' Discards this page's choices by swapping in a default setting object, records the position,
    ''' and returns No, so Closing asks nothing.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack_Acs.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'セルの情報を全削除
        myFileImportData.SettingData.CsvTextDelimiterSetting = Nothing

        myFileImportData.SettingData.CsvTextDelimiterSetting = New CCsvTextDelimiterSetting()

        myFileImportData.AppSetting.Point = Me.Location

        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub

    ''' <summary>
    ''' Close leaves DialogResult as neither Yes nor No, so the Closing handler asks for
    ''' confirmation.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only closes that did not come from Next or Back are questioned. Answering yes ends the
    ''' dialog with Cancel. Answering no cancels the close and reactivates the form, and Activated
    ''' then does nothing because myActivate is already True.
    ''' </summary>
    Private Sub FCsvTextDelimiterSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Me.DialogResult <> Windows.Forms.DialogResult.Yes And Me.DialogResult <> Windows.Forms.DialogResult.No Then
            If MessageUtl.Question(Me, myGetResource(5)) = Windows.Forms.DialogResult.Yes Then
                '   「はい」の場合
                e.Cancel = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                '   「いいえ」の場合
                e.Cancel = True
                Me.Activate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Its body runs once. It builds the first preview, syncs the enabled states and sets the
    ''' spinner range to 0 through the grid's last row index. For example, 10 rows give upper bound
    ''' 9, so the header can only be rows 1 to 9. The handlers are wired last, so none of these
    ''' assignments re-trigger parsing.
    ''' </summary>
    Private Sub FCsvTextDelimiterSetting_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        If myActivate = False Then
            setListViewItem()
            updHeaderStartRow_Enabled()
            txtDelimiter_Enabled()

            updHeaderStartRow.Minimum = 0
            updHeaderStartRow.Maximum = myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
            ' The label's own text is the format string, so this can succeed only once, which the
            ' myActivate guard ensures.
            lblHeaderStartRow.Text = String.Format(lblHeaderStartRow.Text, myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1).ToString)

            AddHandler chkHeaderStartRow_Acs.CheckedChanged, AddressOf chkHeaderStartRow_CheckedChanged
            AddHandler chkTab_Acs.CheckedChanged, AddressOf chkDelimiter_CheckedChanged
            AddHandler chkSemicolon_Acs.CheckedChanged, AddressOf chkDelimiter_CheckedChanged
            AddHandler chkComma_Acs.CheckedChanged, AddressOf chkDelimiter_CheckedChanged
            AddHandler chkSpace_Acs.CheckedChanged, AddressOf chkDelimiter_CheckedChanged
            AddHandler chkOther_Acs.CheckedChanged, AddressOf chkOther_CheckedChanged
            AddHandler txtDelimiter.TextChanged, AddressOf txtDelimiter_TextChanged
            AddHandler cmbQuotationMark.SelectedIndexChanged, AddressOf cmbQuotationMark_SelectedIndexChanged

            myActivate = True
        End If
    End Sub

    '   コントロールの入力可能を設定する
    Private Sub updHeaderStartRow_Enabled()
        ' When disabled, the spinner takes the Next button's background color. Enabling it also
        ' moves focus to the spinner, and its GotFocus handler then selects the text.
        updHeaderStartRow.Enabled = chkHeaderStartRow_Acs.Checked
        If chkHeaderStartRow_Acs.Checked = True Then
            updHeaderStartRow.BackColor = Color.White
            updHeaderStartRow.Focus()
        Else
            updHeaderStartRow.BackColor = btnNext_Acs.BackColor
        End If
    End Sub

    '   コントロールの入力可能を設定する
    Private Sub txtDelimiter_Enabled()
        ' Enabling the box moves focus into it, and its GotFocus handler selects all the text, so
        ' typing replaces the delimiter.
        txtDelimiter.Enabled = chkOther_Acs.Checked
        If chkOther_Acs.Checked = True Then
            txtDelimiter.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reassigning Text and then Value makes the control pick up the typed entry before Value is
    ''' compared. A changed value refreshes the highlight, and entering 0 first unticks the header
    ''' box, so the highlight is removed.
    ''' </summary>
    Private Sub updHeaderStartRow_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles updHeaderStartRow.Validated
        With updHeaderStartRow
            .Text = .Text
            .Value = .Value
        End With

        If CInt(updHeaderStartRow.Value) <> myHeadStartRow Then
            If CInt(updHeaderStartRow.Value) = 0 Then
                chkHeaderStartRow_Acs.Checked = False
            End If
            ' ヘッダー起動の更新
            setListViewHeadRow()
        End If
    End Sub

    'フォーカスをGet
    Private Sub updHeaderStartRow_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles updHeaderStartRow.GotFocus
        'コントロールの内部が全）選択される
        updHeaderStartRow.Select(0, updHeaderStartRow.Text.Length)
    End Sub
    Private Sub txtDelimiter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelimiter.GotFocus
        'コントロールの内部が全）選択される
        txtDelimiter.SelectAll()
    End Sub

    ''' <summary>
    ''' Opens the help file that myInit took from CommonSetting.HelpPath, using this form's help
    ''' keyword.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub
#End Region

End Class
End Namespace
