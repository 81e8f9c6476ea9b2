' Runs one page of a CSV import wizard where the user maps each import item to a CSV column, then
' records the mapping in the shared import data. The first activation builds four views in a fixed
' order: the import item list, the empty data view, the data rows with column names, and then the
' column list that shows which items each column holds. Set and clear actions edit the Column
' value of the CItemSetting stored in each item row's Tag and rebuild the column texts. Next
' copies the assigned settings into SettingData.ItemSetting and returns Yes, Back clears them and
' returns No, and any other close asks the user to confirm.
Option Explicit On 
Option Strict On

Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Utility

Namespace GUI.CsvText
''' <summary>
''' A modal dialog whose DialogResult tells the caller whether to move forward (Yes), back (No) or
''' stop (Cancel).
''' </summary>
Friend Class FCsvTextItemSetting
    Inherits Base.FDialog

#Region " 変数 "

    'インポートファイルデータ
    Private myFileImportData As CFileImportData
    '初期表示制御フラグ
    Private myActivate As Boolean
    ''' <summary>
    ''' Display names of the CSV columns. setListViewItem fills them and initListColumns reads them,
    ''' and each index is the same as a CItemSetting.Column value.
    ''' </summary>
    Private myListColumnNames() As String

#End Region

#Region " 初期処理 "

    '初期表示時、引数の設定
    Public Sub New(ByVal objFileImportData As CFileImportData)
        MyBase.New()

        'Windows フォーム デザイナーで必要です。
        InitializeComponent()
        ' The import data is shared with the caller, and the buttons write the mapping and the
        ' window position back into it.
        myFileImportData = objFileImportData
        myInit()

    End Sub

    '初期設定
    Private Sub myInit()

        myFormResourceSetting(Me.ToolTip1)

        ' The page counter counts the forms already shown plus this one, so with two earlier forms
        ' and FormMaxPage 5 the title gets "3/5".
        Me.Text = String.Format(myGetResource(17), _
                                CStr(myFileImportData.Forms.Count + 1) & "/" & _
                                CStr(myFileImportData.AppSetting.FormMaxPage))
        '2006.05.23 helpPath追加
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath
    End Sub

    '一覧、ボタン等の設定
    Private Sub mySetting()
        ' The order matters: initListItems must create the item rows before initListColumns copies
        ' saved columns into their Tags, and setListViewItem must fill myListColumnNames before
        ' initListColumns reads it.
        Cursor.Current = Cursors.WaitCursor : Refresh()

        '次へボタンの初期化
        btnNext_Acs.Enabled = False
        'インポート項目のリスト初期化
        initListItems()
        'データレコードリストビュー初期化
        initListView()
        'データレコードのリストビュー
        setListViewItem()
        'Itemのリスト初期化
        initListColumns()

        '次へボタンの設定
        nextButtonSetting()

        Refresh() : Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region " インポート項目設定内容の設定 "

    '項目の初期設定
    Private Sub initListColumns()

        ' Builds the column-to-item list: one row per CSV column, where the second cell holds the
        ' names of the items mapped to it, joined by " ,".
        Dim i, j, k As Integer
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
            .BackColor = btnBack_Acs.BackColor
            ' Each row starts with an empty assignment cell, so the restore loop below can tell a
            ' first name from later ones.
            For i = 0 To myListColumnNames.GetUpperBound(0)
                .Items.Add(myListColumnNames(i))
                '20060317_項目設定の項目を空白にする
                .Items(i).SubItems.Add("")
                .Items(i).BackColor = Color.White
            Next

            ' Restores the mapping saved by an earlier Next. When two saved items both point to
            ' column 2, that row shows "Name ,Email".
            If Not myFileImportData.SettingData.ItemSetting Is Nothing Then
                For j = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                    If myFileImportData.SettingData.ItemSetting(j).Column > -1 Then
                        ' A saved Column is used directly as a row index, so it must be smaller
                        ' than the number of CSV columns now loaded.
                        If .Items(myFileImportData.SettingData.ItemSetting(j).Column).SubItems(1).Text = _
                            "" Then
                            .Items(myFileImportData.SettingData.ItemSetting(j).Column).SubItems(1).Text _
                                      = myFileImportData.SettingData.ItemSetting(j).Name
                        Else
                            .Items(myFileImportData.SettingData.ItemSetting(j).Column).SubItems(1).Text &= _
                                " ," & myFileImportData.SettingData.ItemSetting(j).Name
                        End If
                        ' Matches on the item kind (Items) and copies the saved column into the
                        ' new CItemSetting of that kind, so Set, Clear and Next start from the
                        ' restored state.
                        For k = 0 To lstItems.Items.Count - 1
                            If CType(lstItems.Items(k).Tag, CItemSetting).Items = _
                            myFileImportData.SettingData.ItemSetting(j).Items Then
                                CType(lstItems.Items(k).Tag, CItemSetting).Column = _
                                myFileImportData.SettingData.ItemSetting(j).Column
                            End If
                        Next
                    End If
                Next
            End If
            ' Row 0 always exists here because the loop above adds one row per CSV column.
            .Items(0).Selected = True
        End With
    End Sub

#End Region

#Region " データレコードリストビュー初期化 "

    '項目の初期設定
    Private Sub initListView()
        ' Only resets the data view: Clear also drops the columns, and setListViewItem adds them
        ' again.
        With lstData
            .BeginUpdate()
            .Items.Clear()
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

    'データレコードのリストビュー
    Private Sub setListViewItem()
        Cursor.Current = Cursors.WaitCursor : Refresh()
        Dim strItem() As String
        Dim intRow, intColumn As Integer

        ' CsvData is indexed as (column, row). The first dimension gives the column count and the
        ' second gives the row count.
        With lstData
            .BeginUpdate()
            ReDim myListColumnNames(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0))
            ' A HeaderStartRowSetting of 0 means the file has no header row, so the columns get
            ' generated names from resource 3 and column number, starting at 1.
            If myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting = 0 Then
                For intColumn = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    myListColumnNames(intColumn) = String.Format(myGetResource(3), CStr(intColumn + 1))
                Next
            Else
                For intColumn = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    ' Otherwise the setting is a 1-based header row number. With a setting of 2
                    ' the names come from row index 1 as "1. <text>", "2. <text>", and so on.
                    myListColumnNames(intColumn) = (intColumn + 1).ToString & ". " & myFileImportData.SettingData.FileData.CsvData(intColumn, myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting - 1)
                Next
            End If

            For i As Integer = 0 To myListColumnNames.GetUpperBound(0)
                .Columns.Add(myListColumnNames(i), 100, HorizontalAlignment.Left)
            Next

            ReDim strItem(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0))
            ' Data rows start at the index equal to the setting. A setting of 2 skips row indexes
            ' 0 and 1, and a setting of 0 shows every row.
            For j As Integer = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                For i As Integer = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    strItem(i) = myFileImportData.SettingData.FileData.CsvData(i, j)
                Next
                ' One buffer is filled again for each row, and cell i of the view lines up with
                ' CSV column i.
                .Items.Add(New ListViewItem(strItem))
            Next

            .EndUpdate()
        End With
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region " ボタン制御 "

    ' <<設定>>ボタン クリック
    Private Sub btnSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet_Acs.Click
        Cursor.Current = Cursors.WaitCursor
        Dim intItemIndex, intColumnIndex As Integer

        ' Does nothing unless both an item and a column are selected.
        If lstColumns.SelectedIndices.Count < 1 Or lstItems.SelectedIndices.Count < 1 Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        intItemIndex = lstItems.SelectedIndices.Item(0)
        intColumnIndex = lstColumns.SelectedIndices.Item(0)

        ' Several items may point to the same column, and assigning an item again just replaces
        ' its earlier column.
        CType(lstItems.Items(intItemIndex).Tag, CItemSetting).Column = intColumnIndex

        Dim i, j As Integer
        Dim objSetting As CItemSetting

        ' The assignment texts are cleared and rebuilt from every item's Column, so a reassigned
        ' item no longer shows under its old column.
        For i = 0 To lstColumns.Items.Count - 1
            lstColumns.Items(i).SubItems(1).Text = ""
        Next

        For i = 0 To lstItems.Items.Count - 1
            objSetting = CType(lstItems.Items(i).Tag, CItemSetting)
            If objSetting.Column > -1 Then
                If lstColumns.Items(objSetting.Column).SubItems(1).Text = "" Then
                    lstColumns.Items(objSetting.Column).SubItems(1).Text = objSetting.Name
                Else
                    lstColumns.Items(objSetting.Column).SubItems(1).Text &= " ," & objSetting.Name
                End If
            End If
        Next

        ' Moves both selections one row down so the user can map items to columns in sequence.
        ' With item 0 on column 3, the selection moves to item 1 and column 4. The column only
        ' moves if it is not the last one, and nothing moves after the last item.
        If intItemIndex < lstItems.Items.Count - 1 Then
            lstItems.Items(intItemIndex).Selected = False
            lstItems.Items(intItemIndex).Focused = False
            lstItems.Items(intItemIndex + 1).Selected = True
            lstItems.Items(intItemIndex + 1).Focused = True

            If intColumnIndex < lstColumns.Items.Count - 1 Then
                lstColumns.Items(intColumnIndex).Selected = False
                lstColumns.Items(intColumnIndex).Focused = False
                lstColumns.Items(intColumnIndex + 1).Selected = True
                lstColumns.Items(intColumnIndex + 1).Focused = True
            End If
        End If
        '次へボタンの設定
        nextButtonSetting()

        Cursor.Current = Cursors.Default
    End Sub

    '解除ボタンの制御
    Private Sub btnReSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSet_Acs.Click

        Dim i As Integer
        Dim objSetting As CItemSetting

        ' Unassigns every item mapped to the selected column, not just one of them.
        If lstColumns.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        For i = 0 To lstItems.Items.Count - 1
            objSetting = CType(lstItems.Items(i).Tag, CItemSetting)
            ' An item with Column -1 counts as unmapped everywhere in this form.
            If objSetting.Column = lstColumns.SelectedIndices(0) Then
                objSetting.Column = -1
            End If
        Next

        lstColumns.Items(lstColumns.SelectedIndices(0)).SubItems(1).Text = ""

        '次へボタンの設定
        nextButtonSetting()

    End Sub

    ' <次へ>ボタン クリック
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        '20060307_繰り返し設定無し対応 
        Dim objItems As CItemSetting
        ' The key item is row 1 for the ABBR import, the address item added after the name, and
        ' row 0 for the other imports. nextButtonSetting uses the same rule.
        If myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then
            objItems = CType(lstItems.Items(1).Tag, CItemSetting)
        Else
            objItems = CType(lstItems.Items(0).Tag, CItemSetting)
        End If
        Dim i As Integer
        ' The key column must hold text in at least one data row. If the loop finds none,
        ' including when there are no data rows, it ends with i equal to Count and the page stays
        ' open with a warning.
        For i = 0 To lstData.Items.Count - 1
            If lstData.Items(i).SubItems(objItems.Column).Text <> "" Then
                Exit For
            End If
        Next
        If i = lstData.Items.Count Then
            Cursor.Current = Cursors.Default
            MessageUtl.Warning(Me, myGetResource(15))
            Exit Sub
        End If

        ' Saves the mapped items in the order of the item list and leaves out unmapped ones. If
        ' nothing is mapped, ItemSetting stays Nothing.
        With myFileImportData.SettingData
            .ItemSetting = Nothing
            For i = 0 To lstItems.Items.Count - 1
                If CType(lstItems.Items(i).Tag, CItemSetting).Column > -1 Then
                    If .ItemSetting Is Nothing Then
                        ReDim .ItemSetting(0)
                    Else
                        ' Grows the array by one each time and keeps the elements already stored.
                        ReDim Preserve .ItemSetting(.ItemSetting.GetUpperBound(0) + 1)
                    End If
                    .ItemSetting(.ItemSetting.GetUpperBound(0)) = CType(lstItems.Items(i).Tag, CItemSetting)
                End If
            Next
        End With
        myFileImportData.AppSetting.Point = Me.Location
        ' Setting DialogResult closes the modal form. Because the value is Yes, the Closing
        ' handler skips the confirmation.
        DialogResult = DialogResult.Yes
    End Sub

    ' <前へ<ボタン クリック
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        ' Going back throws away this page's mapping, so initListColumns has nothing to restore if
        ' the page opens again.
        myFileImportData.SettingData.ItemSetting = Nothing
        myFileImportData.AppSetting.Point = Me.Location
        DialogResult = DialogResult.No
    End Sub

    ' <Cancel>ボタン クリック
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub FCsvTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Only Cancel, the window close box and other closes without Yes or No reach this point.
        ' The user must confirm before the form closes with a Cancel result.
        If DialogResult <> DialogResult.Yes And DialogResult <> DialogResult.No Then
            If MessageUtl.Question(Me, myGetResource(16)) = DialogResult.Yes Then
                e.Cancel = False
                DialogResult = DialogResult.Cancel
            Else
                ' Keeps the form open. Since myActivate is already True, activating it again does
                ' not rebuild the lists or lose the mapping.
                e.Cancel = True
                Me.Activate()
            End If
        End If

    End Sub

#End Region

#Region " インポート項目のリストボックスの初期設定 "

    'インポート項目のリストボックス
    Private Sub initListItems()

        ' Fills the item list according to the import kind. The first row added is the key item
        ' for the TRACK and USER imports.
        With Me.lstItems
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
                    ' ABBR always adds the name item first. It then adds an address item for the
                    ' email, fax or IFAX send mode, which becomes row 1.
                    Case Fixed.EImportItem.ABBR
                        setlstItems(lstItems, myGetResource(5), FFixed.EItems.ABBR_NAME)
                        Select Case myFileImportData.SettingData.AbbrSendModeSelected
                            Case FFixed.EAbbrSendMode.EMAIL
                                setlstItems(lstItems, myGetResource(6), FFixed.EItems.ABBR_EMAIL)
                            Case FFixed.EAbbrSendMode.FAX
                                setlstItems(lstItems, myGetResource(7), FFixed.EItems.ABBR_FAX)
                            Case FFixed.EAbbrSendMode.IFAX
                                setlstItems(lstItems, myGetResource(8), FFixed.EItems.ABBR_IFAX)
                        End Select
                        ' The search-key item gets label 18 when IsYOMIKANA is off. It gets label
                        ' 19 only when the setting and the current culture are both Japanese, and
                        ' otherwise it is not added.
                        If Not .CommonSetting.IsYOMIKANA Then
                            setlstItems(lstItems, myGetResource(18), FFixed.EItems.ABBR_SERCHKEY)
                            '2008.02.18 よみがな表示
                        ElseIf myFileImportData.Request.CommonSetting.IsJapan AndAlso DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Utility.Culture.IsJapan() Then
                            setlstItems(lstItems, myGetResource(19), FFixed.EItems.ABBR_SERCHKEY)
                        End If
                    Case Fixed.EImportItem.TRACK
                        ' With a password-type track, the password item comes first and becomes
                        ' the key item, followed by info instead of name.
                        If Not .TrackRequestItems.TrackTypePassword Then
                            setlstItems(lstItems, myGetResource(9), FFixed.EItems.TRACK_NAME)
                            setlstItems(lstItems, myGetResource(10), FFixed.EItems.TRACK_PASSWORD)
                        Else
                            setlstItems(lstItems, myGetResource(10), FFixed.EItems.TRACK_PASSWORD)
                            setlstItems(lstItems, myGetResource(11), FFixed.EItems.TRACK_INFO)
                        End If
                    ' For USER, the password item is left out under server authentication, and the
                    ' track item is added only when TrackOnWith is set.
                    Case Fixed.EImportItem.USER
                        setlstItems(lstItems, myGetResource(12), FFixed.EItems.USER_NAME)
                        If Not .UserRequestItems.AuthTypeServer Then
                            setlstItems(lstItems, myGetResource(10), FFixed.EItems.USER_PASSWORD)
                        End If
                        setlstItems(lstItems, myGetResource(13), FFixed.EItems.USER_EMAIL)
                        If .UserRequestItems.TrackOnWith Then
                            setlstItems(lstItems, myGetResource(14), FFixed.EItems.USER_TRACK)
                        End If
                End Select
            End With

            ' Every import kind handled above adds at least one row, so row 0 can be selected.
            .Items(0).Selected = True
        End With
    End Sub
    'インポート項目リストビューのアイテムの追加
    Private Sub setlstItems(ByVal objItems As ListView, _
                            ByVal strName As String, _
                            ByVal enmItems As FFixed.EItems)
        ' A Column of -1 marks a new item as unmapped until Set gives it a column.
        Dim objSetting As New CItemSetting(strName, enmItems, -1)
        With objItems.Items
            .Add(objSetting.Name)
            ' The Tag keeps the CItemSetting object, and Set, Clear and Next all read and change
            ' the mapping through it.
            .Item(objItems.Items.Count - 1).Tag = objSetting
            .Item(objItems.Items.Count - 1).BackColor = Color.White
        End With
    End Sub
#End Region

#Region " 次へボタン制御 "

    '次へボタンの制御
    Private Sub nextButtonSetting()
        ' Next stays disabled until the key item, using the same row choice as btnNext_Acs_Click,
        ' has a column.
        btnNext_Acs.Enabled = False
        If myFileImportData.Request.ImportItem = Fixed.EImportItem.ABBR Then
            '20060307_繰り返し設定無し対応 
            Dim objItem As CItemSetting = CType(lstItems.Items(1).Tag, CItemSetting)
            ' 20060303_繰り返し設定無し
            If objItem.Column > -1 Then
                btnNext_Acs.Enabled = True
            End If
        Else
            Dim objItem As CItemSetting = CType(lstItems.Items(0).Tag, CItemSetting)
            If objItem.Column > -1 Then
                btnNext_Acs.Enabled = True
            End If
        End If
    End Sub
#End Region

#Region " ｱｸﾃｨﾍﾞｰﾄ "

    '初期一覧表示
    Private Sub FCsvTextItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form gets focus. The flag builds the lists only on the
        ' first activation, so later activations keep the user's assignments.
        If Not myActivate Then
            mySetting()
            myActivate = True
        End If
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file from the HelpPath set in myInit, at the keyword registered for this
        ' form.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region

End Class
End Namespace
