' Shows a wizard page for CSV/text import where the user picks delimiter characters, a quotation
' mark and a header start row, with a list view preview of the parsed data. The constructor stores
' the shared import data, and myInit copies the saved settings into the controls. On the first
' activation the data is parsed and shown, the header spinner's range is set, and only then are
' the change handlers wired, so loading the controls does not trigger a reparse. After that, each
' delimiter or quote change passes the raw data to Csv.ToArray and rebuilds the preview from
' FileData.CsvData. Next writes the controls back to the settings, Back resets them, and any other
' close asks for confirmation.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility

Namespace GUI.CsvText
Friend Class FCsvTextDelimiterSetting
    Inherits DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.Base.FDialog
    ''' <summary>
    ''' The shared import data must be stored before myInit runs, because myInit reads it
    ''' throughout.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As Data.CFileImportData)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        MyFileImportData = objFileImportData
        myInit()
    End Sub
#Region "定型処理"
    ''' <summary>
    ''' Import state shared with the other wizard pages: saved settings, raw file data, the parsed
    ''' CsvData grid, and application settings such as the form position.
    ''' </summary>
    Private myFileImportData As Data.CFileImportData
    ''' <summary>
    ''' Set at the end of the first Activated run, so the parse, the spinner range and the
    ''' AddHandler calls happen only once even though Activated fires every time the form regains
    ''' focus.
    ''' </summary>
    Private myActivate As Boolean
#End Region
#Region "初期構成"
    Private Sub myInit()
        'リソース設定
        MyFormResourceSetting(ToolTip1)
        ResourceUtl.setNecessary(chkHeaderStartRow_Acs.Text, False)
        ResourceUtl.setNecessary(chkOther_Acs.Text, False)
        ResourceUtl.setNecessary(grpQuotationMark_Acs.Text, False)

        ' Page counter in the title: with 2 earlier forms and FormMaxPage 5, the text "3/5" is
        ' passed into format resource 6.
        Me.Text = String.Format(myGetResource(6), CStr(myFileImportData.Forms.Count + 1) & "/" & CStr(myFileImportData.AppSetting.FormMaxPage))
        'HelpFile設定
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        'コンテキストメニュー
        myContextMenuResourceSetting(mnuHeadRow, "mnuHeadRow")
        ' Back is available only when earlier pages exist in Forms.
        btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0

        '区切り文字
        With myFileImportData.SettingData.CsvTextDelimiterSetting
            chkHeaderStartRow_Acs.Checked = .HeaderStartRowCheck
            ' Provisional maximum equal to the saved row. The real maximum is set on first
            ' activation, once the data has been parsed and the row count is known.
            updHeaderStartRow.Maximum = .HeaderStartRow
            updHeaderStartRow.Text = .HeaderStartRow.ToString
            chkTab_Acs.Checked = .ChkTab
            chkComma_Acs.Checked = .ChkComma
            chkSemicolon_Acs.Checked = .ChkSemicolon
            chkSpace_Acs.Checked = .ChkSpace
            chkOther_Acs.Checked = .ChkOther
            txtDelimiter.Text = .Delimiter
            ' Index 0 is the double quote and index 1 a resource string; setListViewItem maps 0 to
            ' Chr(34), 1 to Chr(39), and any other index to no quote character.
            cmbQuotationMark.Items.Add("""")
            cmbQuotationMark.Items.Add(myGetResource(4))
            cmbQuotationMark.SelectedIndex = .QuotationMarkIndex
        End With
    End Sub
#End Region
#Region "設定処理"
    Private Sub mySetting()
        Cursor.Current = Cursors.WaitCursor
        Refresh()

        initListView()
        Refresh()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' 1-based number of the preview row currently marked as the header start; 0 means none is
    ''' marked.
    ''' </summary>
    Private myHeadStartRow As Integer
    Private Sub initListView()
        With lstData
            .BeginUpdate()

            .Items.Clear()
            ' Items.Clear removes only the rows, while Clear also removes the columns, so
            ' setListViewItem can add the columns again from scratch for the new column count.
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
    ''' Rebuilds the preview from the current control state: it stores the header row, collects the
    ''' delimiters, parses the data, fills the list view and reselects the header row.
    ''' </summary>
    Private Sub setListViewItem()
        Cursor.Current = Cursors.WaitCursor

        If chkHeaderStartRow_Acs.Checked Then
            myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRow = updHeaderStartRow.Text
        Else
            ' An unchecked header option is stored as row 0, meaning no header.
            myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRow = 0
        End If

        initListView()
        ' Delimiters are added in a fixed order (tab, semicolon, comma, space, other), and the
        ' array grows by one slot per checked box. If nothing is checked, ary stays Nothing when
        ' it is passed to Csv.ToArray.
        Dim ary() As Char = Nothing
        If chkTab_Acs.Checked = True Then
            If ary Is Nothing Then
                ReDim ary(0)
            Else
                ReDim Preserve ary(ary.GetUpperBound(0) + 1)
            End If
            ary(ary.GetUpperBound(0)) = vbTab
        End If
        If chkSemicolon_Acs.Checked = True Then
            If ary Is Nothing Then
                ReDim ary(0)
            Else
                ReDim Preserve ary(ary.GetUpperBound(0) + 1)
            End If
            ary(ary.GetUpperBound(0)) = ";"
        End If
        If chkComma_Acs.Checked = True Then
            If ary Is Nothing Then
                ReDim ary(0)
            Else
                ReDim Preserve ary(ary.GetUpperBound(0) + 1)
            End If
            ary(ary.GetUpperBound(0)) = ","
        End If
        If chkSpace_Acs.Checked = True Then
            If ary Is Nothing Then
                ReDim ary(0)
            Else
                ReDim Preserve ary(ary.GetUpperBound(0) + 1)
            End If
            ary(ary.GetUpperBound(0)) = " "
        End If
        ' Other counts only when the text box is non-empty, and only its first character is used:
        ' typing "|#" adds just '|'.
        If chkOther_Acs.Checked = True And txtDelimiter.Text <> "" Then
            If ary Is Nothing Then
                ReDim ary(0)
            Else
                ReDim Preserve ary(ary.GetUpperBound(0) + 1)
            End If
            ary(ary.GetUpperBound(0)) = CStr(txtDelimiter.Text).ToCharArray()(0)
        End If

        Dim chrQuotationMark As Char
        Select Case cmbQuotationMark.SelectedIndex
            Case 0
                chrQuotationMark = Chr(34)
            Case 1
                chrQuotationMark = Chr(39)
            Case Else
                ' Reached for an index outside 0 and 1, such as -1 when nothing is selected.
                chrQuotationMark = Nothing
        End Select

        Csv.ToArray(myFileImportData.SettingData.FileData.Data, ary, chrQuotationMark, myFileImportData.SettingData.FileData.CsvData)


        With lstData
            .BeginUpdate()

            ' The first column holds the row number. CsvData is indexed (column, line), so
            ' GetUpperBound(0) is the last column index and GetUpperBound(1) the last line index.
            ' With 3 columns and 10 lines, the grid is CsvData(2, 9) and the view gets 4 columns
            ' and 10 rows.
            .Columns.Add(myGetResource(1), 80, HorizontalAlignment.Center)
            Dim intColumn As Integer
            For intColumn = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                .Columns.Add(String.Format(myGetResource(2), (intColumn + 1).ToString), 100, HorizontalAlignment.Left)
            Next

            ' Upper bound is the last column index plus 1, which leaves slot 0 for the row number
            ' and one slot per data column.
            Dim strLine(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0) + 1) As String
            Dim intLine As Integer
            For intLine = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                strLine(0) = (intLine + 1).ToString
                For intColumn = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    strLine(intColumn + 1) = myFileImportData.SettingData.FileData.CsvData(intColumn, intLine)
                Next
                .Items.Add(New ListViewItem(strLine))
            Next

            ' If no header row is marked, the first row is selected, which assumes the parse
            ' produced at least one line.
            setListViewHeadRow()
            If myHeadStartRow > 0 Then
                .Items(myHeadStartRow - 1).Selected = True
            Else
                .Items(0).Selected = True
            End If

            .EndUpdate()
        End With

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub setListViewHeadRow()
        With lstData
            .BeginUpdate()

            ' Scrolling to the last item first means the second EnsureVisible scrolls back up to
            ' the header row.
            If chkHeaderStartRow_Acs.Checked Then
                If updHeaderStartRow.Value > 0 Then
                    .EnsureVisible(.Items.Count - 1)
                    myHeadStartRow = updHeaderStartRow.Value
                    .Items(myHeadStartRow - 1).Selected = True
                    .Items(myHeadStartRow - 1).Focused = True
                    .EnsureVisible(CInt(updHeaderStartRow.Value) - 1)
                End If
            ElseIf myHeadStartRow > 0 Then
                myHeadStartRow = 0
                .Items(0).Selected = True
                .Items(0).Focused = True
                .EnsureVisible(0)

            End If

            .EndUpdate()
        End With
    End Sub
    Private Sub chkDelimiter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        setListViewItem()
    End Sub
    Private Sub chkOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtDelimiter_Enabled()
        setListViewItem()
    End Sub
    Private Sub cmbQuotationMark_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        setListViewItem()
    End Sub
    ''' <summary>
    ''' Typing changes the preview only while Other is checked; otherwise the text box value is not
    ''' used.
    ''' </summary>
    Private Sub txtDelimiter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If chkOther_Acs.Checked = True Then
            setListViewItem()
        End If
    End Sub
    Private Sub chkHeaderStartRow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        updHeaderStartRow_Enabled()
        ' A spinner value of 0 has no row to mark. Unchecking with a non-zero value goes through
        ' setListViewHeadRow, which clears myHeadStartRow.
        If Not updHeaderStartRow.Value = 0 Then
            setListViewHeadRow()
        End If
    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        ' Double click toggles: with the header at row 3, double clicking index 2 (row 3) unsets
        ' it, and any other row becomes the header.
        If chkHeaderStartRow_Acs.Checked And lstData.SelectedIndices(0) + 1 = updHeaderStartRow.Value Then
            setHeaderStartRow(False)
        Else
            setHeaderStartRow(True)
        End If

    End Sub
    Private Sub mnuHeadRow_Setting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHeadRow_Setting.Click
        setHeaderStartRow(True)
    End Sub
    Private Sub mnuHeadRow_UnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHeadRow_UnSetting.Click
        setHeaderStartRow(False)
    End Sub
    ''' <summary>
    ''' blnSet True marks the selected row as the header start, and False removes the mark by
    ''' unchecking the box.
    ''' </summary>
    Private Sub setHeaderStartRow(ByVal blnSet As Boolean)
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        With lstData
            If blnSet Then
                ' The last row cannot become the header start; a warning is shown instead. This
                ' matches the spinner maximum of the last line index set in Activated.
                If .Items.Count = .SelectedIndices.Item(0) + 1 Then
                    MessageUtl.Warning(Me, myGetResource(3))
                    Exit Sub
                End If

                updHeaderStartRow.Text = (.SelectedIndices.Item(0) + 1).ToString
                If chkHeaderStartRow_Acs.Checked = True Then
                    setListViewHeadRow()
                Else
                    ' Checking the box raises chkHeaderStartRow_CheckedChanged, which refreshes
                    ' the mark, so no direct call is needed in this branch.
                    chkHeaderStartRow_Acs.Checked = True
                End If
            Else
                chkHeaderStartRow_Acs.Checked = False
            End If
        End With
    End Sub
    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Dim pt As Point
        Select Case e.KeyCode
            ' The menu key opens the menu 10 px inside the selected item, clamped so that X is at
            ' least 0 and Y stays between 20 and the height minus 20. An item at Y 300 in a list
            ' 250 tall gives Y 230.
            Case Keys.Apps
                pt.X = lstData.Items.Item(lstData.SelectedIndices.Item(0)).Bounds.X + 10
                pt.Y = lstData.Items.Item(lstData.SelectedIndices.Item(0)).Bounds.Y + 10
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
    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Dim pt As Point
        If e.Button = MouseButtons.Right Then
            ' The menu appears 10 px right and down from the cursor.
            pt.X = e.X + 10
            pt.Y = e.Y + 10
            mnuHeadRow_Show(pt)
        End If
    End Sub
    Private Sub mnuHeadRow_Show(ByVal pt As Point)
        ' Only the applicable menu item is shown: Unset when the selected row is the current
        ' header, Set otherwise.
        If chkHeaderStartRow_Acs.Checked And lstData.SelectedIndices(0) + 1 = updHeaderStartRow.Value Then
            mnuHeadRow_Setting.Visible = False
            mnuHeadRow_UnSetting.Visible = True
        Else
            mnuHeadRow_Setting.Visible = True
            mnuHeadRow_UnSetting.Visible = False
        End If
        mnuHeadRow.Show(lstData, pt)
    End Sub
#End Region
#Region "終了処理"
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        With myFileImportData.SettingData.CsvTextDelimiterSetting
            .HeaderStartRowCheck = chkHeaderStartRow_Acs.Checked
            ' HeaderStartRow keeps the spinner value even when unchecked. HeaderStartRowSetting is
            ' the value actually applied, and it is 0 when the box is off.
            .HeaderStartRow = CInt(updHeaderStartRow.Text)
            If chkHeaderStartRow_Acs.Checked Then
                .HeaderStartRowSetting = CInt(updHeaderStartRow.Text)
            Else
                .HeaderStartRowSetting = 0
            End If
            .ChkTab = chkTab_Acs.Checked
            .ChkComma = chkComma_Acs.Checked
            .ChkSemicolon = chkSemicolon_Acs.Checked
            .ChkSpace = chkSpace_Acs.Checked
            .ChkOther = chkOther_Acs.Checked
            .Delimiter = txtDelimiter.Text
            .QuotationMarkIndex = cmbQuotationMark.SelectedIndex
        End With

        ' The window position is saved so the next page can open in the same place.
        myFileImportData.AppSetting.Point = Me.Location
        ' Yes and No are the results the Closing handler treats as a normal exit without a prompt.
        DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        myFileImportData.SettingData.CsvTextDelimiterSetting = Nothing
        ' Going back discards this page's choices by replacing them with a fresh default settings
        ' object.
        myFileImportData.SettingData.CsvTextDelimiterSetting = New CCsvTextDelimiterSetting

        myFileImportData.AppSetting.Point = Me.Location
        DialogResult = System.Windows.Forms.DialogResult.No

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close leads to the Closing handler, which asks for confirmation.
        Close()
    End Sub
    Private Sub FCsvTextDelimiterSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Any close that is not Next or Back, such as the Cancel button or the window's close box,
        ' asks first. Yes closes with Cancel, and No keeps the form open and reactivates it.
        If Not Me.DialogResult = System.Windows.Forms.DialogResult.Yes And Not Me.DialogResult = System.Windows.Forms.DialogResult.No Then
            If MessageUtl.Question(Me, myGetResource(5)) = System.Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Activate()
            End If
        End If
    End Sub
#End Region
#Region "共通イベント"
    Private Sub FCsvTextDelimiterSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not myActivate Then
            setListViewItem()

            updHeaderStartRow_Enabled()
            txtDelimiter_Enabled()

            updHeaderStartRow.Minimum = 0
            ' The maximum is the last line index, not the line count: with 10 lines it is 9, so
            ' the last row cannot be chosen here either. The label's format placeholder gets the
            ' same number.
            updHeaderStartRow.Maximum = myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
            lblHeaderStartRow.Text = String.Format(lblHeaderStartRow.Text, myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1).ToString)

            'イベントハンドル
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
    Private Sub updHeaderStartRow_Enabled()
        updHeaderStartRow.Enabled = chkHeaderStartRow_Acs.Checked
        If chkHeaderStartRow_Acs.Checked Then
            updHeaderStartRow.BackColor = System.Drawing.Color.White
            updHeaderStartRow.Focus()
        Else
            ' A disabled spinner takes the Next button's back color so that it looks inactive.
            updHeaderStartRow.BackColor = Me.btnNext_Acs.BackColor
        End If
    End Sub
    Private Sub txtDelimiter_Enabled()
        txtDelimiter.Enabled = chkOther_Acs.Checked
        If chkOther_Acs.Checked Then
            txtDelimiter.Focus()
        End If
    End Sub
    Private Sub updHeaderStartRow_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updHeaderStartRow.Validated
        With updHeaderStartRow
            ' Reassigning Text and Value pushes the typed text through the control, so Value
            ' reflects the entry before it is compared.
            .Text = .Text
            .Value = .Value
        End With
        If Not CInt(updHeaderStartRow.Value) = myHeadStartRow Then
            ' Entering 0 switches the header option off. Because the value is 0, the
            ' CheckedChanged handler skips its refresh, and the setListViewHeadRow call below then
            ' clears the mark.
            If CInt(updHeaderStartRow.Value) = 0 Then
                chkHeaderStartRow_Acs.Checked = False
            End If
            setListViewHeadRow()
        End If

    End Sub
    Private Sub updHeaderStartRow_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles updHeaderStartRow.GotFocus
        ' All the text is selected on focus, so typing replaces the number instead of appending to
        ' it.
        updHeaderStartRow.Select(0, updHeaderStartRow.Text.Length)
    End Sub
    Private Sub txtDelimiter_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelimiter.GotFocus
        txtDelimiter.SelectAll()
    End Sub
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file at the keyword that HelpProvider1 holds for this form.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub
#End Region
End Class
End Namespace
