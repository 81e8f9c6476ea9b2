' A wizard page that lets the user assign each import item to a column of the parsed CSV or text
' data. The constructor only stores the shared CFileImportData and sets the title and help. The
' lists are built on the first activation: the item list, a preview of the parsed rows and the
' column list, and any mapping already held in SettingData.ItemSetting is copied back into the
' item tags. Set and Reset change the Column held by each item's CItemSetting tag and redraw the
' column list. Next writes the mapped items to ItemSetting and returns Yes, Back clears
' ItemSetting and returns No, and any other close asks first and returns Cancel.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant

Namespace GUI.CsvText
''' <summary>
''' Captions and messages come by number from myGetResource, which is called through MyBase and so
''' belongs to FDialog.
''' </summary>
Friend Class FCsvTextItemSetting
    Inherits DRADEVIO.bt.psa.v3.Library.FileImportLibV30.GUI.Base.FDialog

#Region " コンストラクタ "

    ''' <summary>
    ''' objFileImportData is the wizard state shared with the caller. No list is filled here,
    ''' because mySetting runs on the first activation.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As Data.CFileImportData)
        MyBase.New()

        'このコールは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myFileImportData = objFileImportData

        ' myInit reads Forms, AppSetting and Request from myFileImportData, so it must run after
        ' the field is assigned.
        myInit()

    End Sub

#End Region

#Region " 初期化 "

    Private Sub myInit()

        '各リソースの設定
        Me.myFormResourceSetting(Me.ToolTip1)
        ' The page number is one more than the number of forms already in Forms. For example, 2
        ' forms and a FormMaxPage of 5 give "3/5" in resource 17's format.
        Me.Text = String.Format(MyBase.myGetResource(17), myFileImportData.Forms.Count + 1 & "/" & myFileImportData.AppSetting.FormMaxPage)

        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

    End Sub

#End Region

#Region " 画面表示 "

    'ListViewのColumn設定
    Private Sub mySetting()

        ' Next stays disabled while the lists are rebuilt. nextButtonSetting enables it again at
        ' the end, but only if the required item already has a column.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.Refresh()


        btnNext_Acs.Enabled = False

        'ListView設定
        initListItems()
        ' The order of calls matters. initListItems must run before initListColumns, which copies
        ' saved columns into the item tags. setListViewItem must also run before initListColumns,
        ' because it fills myListColumnNames, which become the rows of lstColumns.
        initListView()
        setListViewItem()

        '対応作成
        initListColumns()
        nextButtonSetting()
        Me.Refresh()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    'ListColumnsの初期表示
    Private Sub initListColumns()

        ' lstColumns has one row per CSV column. Its second cell lists every item mapped to that
        ' column, joined by " ,". Its back colour matches the buttons, while its rows are white.
        With lstColumns
            .Clear()
            .View = System.Windows.Forms.View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True

            .Columns.Add(myGetResource(1), 123, System.Windows.Forms.HorizontalAlignment.Left)
            .Columns.Add(myGetResource(2), 124, System.Windows.Forms.HorizontalAlignment.Left)

            .HideSelection = False
            .HeaderStyle = Windows.Forms.ColumnHeaderStyle.Nonclickable
            .BackColor = btnBack_Acs.BackColor

            Dim intIndex1 As Integer
            For intIndex1 = 0 To myListColumnNames.GetUpperBound(0)
                .Items.Add(myListColumnNames(intIndex1))
                .Items(intIndex1).SubItems.Add("")
                .Items(intIndex1).BackColor = System.Drawing.Color.White
            Next

            ' Restores a mapping saved by an earlier Next. Each saved entry that has a column
            ' appends its Name to that row and sets Column on the lstItems tag whose Items value
            ' matches. Each saved Column must be a valid row index here, so it must be below the
            ' current CSV column count. For example, saved items A and B both on column 0 give "A
            ' ,B" in row 0.
            If Not myFileImportData.SettingData.ItemSetting Is Nothing Then
                Dim intIndex2 As Integer
                For intIndex2 = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                    If myFileImportData.SettingData.ItemSetting(intIndex2).Column > -1 Then
                        If .Items(myFileImportData.SettingData.ItemSetting(intIndex2).Column).SubItems(1).Text = "" Then
                            .Items(myFileImportData.SettingData.ItemSetting(intIndex2).Column).SubItems(1).Text = myFileImportData.SettingData.ItemSetting(intIndex2).Name
                        Else
                            .Items(myFileImportData.SettingData.ItemSetting(intIndex2).Column).SubItems(1).Text &= " ," & myFileImportData.SettingData.ItemSetting(intIndex2).Name
                        End If
                        Dim intIndex As Integer
                        For intIndex = 0 To lstItems.Items.Count - 1
                            If DirectCast(lstItems.Items(intIndex).Tag, Data.Info.Parameter.CItemSetting).Items = myFileImportData.SettingData.ItemSetting(intIndex2).Items Then
                                DirectCast(lstItems.Items(intIndex).Tag, Data.Info.Parameter.CItemSetting).Column = myFileImportData.SettingData.ItemSetting(intIndex2).Column
                            End If
                        Next

                    End If
                Next

            End If
            ' Selecting row 0 needs at least one CSV column.
            .Items(0).Selected = True
        End With

    End Sub

    'ListViewの初期表示
    Private Sub initListView()

        ' Clear removes both columns and items, so the preview starts empty. setListViewItem adds
        ' the columns and rows afterwards.
        With lstData
            .BeginUpdate()

            .Items.Clear()
            .Clear()

            .View = System.Windows.Forms.View.Details
            .MultiSelect = False
            .FullRowSelect = False
            .GridLines = True

            .AllowColumnReorder = False
            .HideSelection = False
            .HoverSelection = False

            .HeaderStyle = Windows.Forms.ColumnHeaderStyle.Nonclickable

            .EndUpdate()

        End With

    End Sub


    'プレビュー用ListView表示
    Private Sub setListViewItem()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.Refresh()

        With lstData

            .BeginUpdate()

            ' CsvData is indexed (column, row): dimension 0 counts columns and dimension 1 counts
            ' rows. So myListColumnNames gets one slot per column.
            ReDim myListColumnNames(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0))

            'ヘッダー行の設定がない場合
            If myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting = 0 Then
                ' A HeaderStartRowSetting of 0 means there is no header row, so each name comes
                ' from resource 3 with a 1-based column number.
                Dim intIndex1 As Integer
                For intIndex1 = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    myListColumnNames(intIndex1) = String.Format(myGetResource(3), (intIndex1 + 1).ToString)
                Next
            Else
                ' Otherwise HeaderStartRowSetting is the 1-based header row. Row
                ' HeaderStartRowSetting - 1 supplies the names, prefixed "1. ", "2. " and so on.
                Dim intIndex1 As Integer
                For intIndex1 = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    myListColumnNames(intIndex1) = (intIndex1 + 1).ToString & ". " & myFileImportData.SettingData.FileData.CsvData(intIndex1, myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting - 1)
                Next
            End If
            Dim intIndex2 As Integer
            For intIndex2 = 0 To myListColumnNames.GetUpperBound(0)
                .Columns.Add(myListColumnNames(intIndex2), 100, System.Windows.Forms.HorizontalAlignment.Left)
            Next

            ' One array is refilled for each row. Each ListViewItem takes the array's current
            ' values when it is built.
            Dim strRecord(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)) As String
            Dim intIndex4 As Integer
            ' Data rows start at index HeaderStartRowSetting, which skips the header and every row
            ' above it. For example, a setting of 2 takes names from row 1 and shows rows 2
            ' onward, while a setting of 0 shows every row.
            For intIndex4 = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                Dim intIndex3 As Integer
                For intIndex3 = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    strRecord(intIndex3) = myFileImportData.SettingData.FileData.CsvData(intIndex3, intIndex4)
                Next
                .Items.Add(New System.Windows.Forms.ListViewItem(strRecord))
            Next

            .EndUpdate()
        End With

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#End Region

#Region " 戻る、次へ "

    'Nextボタン押下処理
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

        ' The required item is the send-mode item at index 1 for ABBR and the first item
        ' otherwise, as in nextButtonSetting.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim intIndex1 As Integer
        Dim objItemSettingNow As Data.Info.Parameter.CItemSetting
        If myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
            objItemSettingNow = lstItems.Items(1).Tag
        Else
            objItemSettingNow = lstItems.Items(0).Tag
        End If

        ' Looks for a non-empty cell in the required item's column. Exit For leaves intIndex1
        ' below the row count, so reaching the count means the column is empty in every row, or
        ' there are no rows. In that case a warning is shown and the dialog stays open.
        For intIndex1 = 0 To lstData.Items.Count - 1
            If lstData.Items(intIndex1).SubItems(objItemSettingNow.Column).Text <> "" Then
                Exit For
            End If
        Next

        If intIndex1 = lstData.Items.Count Then

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Utility.MessageUtl.Warning(Me, myGetResource(15))

        Else

            With myFileImportData.SettingData

                ' ItemSetting is rebuilt from scratch, growing by one slot per mapped item in
                ' lstItems order. Unmapped items (Column -1) are left out, and the array stays
                ' Nothing if no item is mapped. The tag objects themselves are stored.
                .ItemSetting = Nothing

                Dim intIndex2 As Integer
                For intIndex2 = 0 To lstItems.Items.Count - 1
                    If DirectCast(lstItems.Items(intIndex2).Tag, Data.Info.Parameter.CItemSetting).Column > -1 Then
                        If .ItemSetting Is Nothing Then
                            ReDim .ItemSetting(0)
                        Else
                            ReDim Preserve .ItemSetting(.ItemSetting.GetUpperBound(0) + 1)
                        End If
                        .ItemSetting(.ItemSetting.GetUpperBound(0)) = lstItems.Items(intIndex2).Tag
                    End If
                Next

            End With

            ' Setting DialogResult to Yes ends the dialog. The Closing handler lets Yes and No
            ' through without asking.
            myFileImportData.AppSetting.Point = Me.Location
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes

        End If

    End Sub

    ''' <summary>
    ''' Going back discards the mapping, so a later build of this page restores nothing. No, like
    ''' Yes, passes the Closing handler without confirmation.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'データクリア(行列設定用リスト)
        myFileImportData.SettingData.ItemSetting = Nothing

        myFileImportData.AppSetting.Point = Me.Location
        Me.DialogResult = System.Windows.Forms.DialogResult.No

    End Sub

    ''' <summary>
    ''' DialogResult is neither Yes nor No here, so the Closing handler asks the user to confirm.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Any close not made by Next or Back, such as Cancel or the window's close box, asks question
    ''' resource 16. Yes closes with DialogResult Cancel. Any other answer cancels the close and
    ''' reactivates the form.
    ''' </summary>
    Private Sub FCsvTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If Not DialogResult = System.Windows.Forms.DialogResult.Yes And _
           Not DialogResult = System.Windows.Forms.DialogResult.No Then

            If Utility.MessageUtl.Question(Me, myGetResource(16)) = System.Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                DialogResult = System.Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If

        End If

    End Sub

#End Region

#Region " 設定 "

    'インポート設定項目ListViewの設定
    Private Sub initListItems()

        ' Which items are offered depends on Request.ImportItem and its options. Each is added
        ' through setlstItems, so every item starts unmapped. The order is a rule: the required
        ' item sits at index 0, or at index 1 for ABBR, which is where nextButtonSetting and
        ' btnNext look for it.
        With lstItems

            .Clear()

            .View = System.Windows.Forms.View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True

            .Columns.Add(myGetResource(4), 156, System.Windows.Forms.HorizontalAlignment.Left)

            .HideSelection = False
            .HeaderStyle = Windows.Forms.ColumnHeaderStyle.Nonclickable
            .BackColor = btnBack_Acs.BackColor

            With myFileImportData.Request

                Select Case .ImportItem

                    Case Constant.Fixed.EImportItem.ABBR

                        '名前は必須
                        setlstItems(lstItems, myGetResource(5), EItems.ABBR_NAME)
                        'それぞれ必須
                        Select Case myFileImportData.SettingData.AbbrSendModeSelected
                            ' After the name, only the item for the selected send mode is offered.
                            Case EAbbrSendMode.EMAIL
                                setlstItems(lstItems, myGetResource(6), EItems.ABBR_EMAIL)
                            Case EAbbrSendMode.FAX
                                setlstItems(lstItems, myGetResource(7), EItems.ABBR_FAX)
                            Case EAbbrSendMode.IFAX
                                setlstItems(lstItems, myGetResource(8), EItems.ABBR_IFAX)
                        End Select

                    Case Constant.Fixed.EImportItem.TRACK

                        ' A password-type TRACK request drops the name item and puts password
                        ' first, then info. The password item therefore becomes the required first
                        ' item.
                        If Not .TrackRequestItems.TrackTypePassword Then
                            setlstItems(lstItems, myGetResource(9), EItems.TRACK_NAME)
                            setlstItems(lstItems, myGetResource(10), EItems.TRACK_PASSWORD)
                        Else
                            'パスワードとする
                            setlstItems(lstItems, myGetResource(10), EItems.TRACK_PASSWORD)
                            setlstItems(lstItems, myGetResource(11), EItems.TRACK_INFO)
                        End If

                    Case Constant.Fixed.EImportItem.USER

                        setlstItems(lstItems, myGetResource(12), EItems.USER_NAME)


                        '内部認証はパスワード設定なし
                        If Not .UserRequestItems.AuthTypeServer Then
                            setlstItems(lstItems, myGetResource(10), EItems.USER_PASSWORD)
                        End If

                        setlstItems(lstItems, myGetResource(13), EItems.USER_EMAIL)

                        '部門管理On/OFF
                        If .UserRequestItems.TrackOnWith Then
                            setlstItems(lstItems, myGetResource(14), EItems.USER_TRACK)
                        End If

                End Select

            End With

            ' Selecting the first item gives Set a target at once.
            .Items(0).Selected = True

        End With

    End Sub

    'ListItemの追加
    Private Sub setlstItems(ByVal objItems As System.Windows.Forms.ListView, _
                            ByVal strName As String, _
                            ByVal enmItems As Constant.FFixed.EItems)

        ' Column -1 marks the item as unmapped. The CItemSetting is kept in the row's Tag, and
        ' every later read or change of the mapping goes through these tags.
        Dim objItemSetting As New Data.Info.Parameter.CItemSetting(strName, enmItems, -1)

        With objItems.Items
            .Add(objItemSetting.Name)
            .Item(objItems.Items.Count - 1).Tag = objItemSetting
            .Item(objItems.Items.Count - 1).BackColor = System.Drawing.Color.White
        End With

    End Sub

    ''' <summary>
    ''' Set needs a selection in both lists. Without one, it only resets the cursor.
    ''' </summary>
    Private Sub btnSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet_Acs.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If lstColumns.SelectedIndices.Count < 1 Or _
           lstItems.SelectedIndices.Count < 1 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Else

            Dim intIndexItems As Integer = lstItems.SelectedIndices(0)
            Dim intIndexColumns As Integer = lstColumns.SelectedIndices(0)

            ' An item holds one column, but a column may hold several items. So every column's
            ' text is cleared and rebuilt from all the tags rather than patched.
            DirectCast(lstItems.Items(intIndexItems).Tag, Data.Info.Parameter.CItemSetting).Column = intIndexColumns

            Dim intIndex1 As Integer
            For intIndex1 = 0 To lstColumns.Items.Count - 1
                lstColumns.Items(intIndex1).SubItems(1).Text = ""
            Next

            Dim intIndex2 As Integer
            Dim objItem As Data.Info.Parameter.CItemSetting
            For intIndex2 = 0 To lstItems.Items.Count - 1
                objItem = lstItems.Items(intIndex2).Tag
                If objItem.Column > -1 Then
                    If lstColumns.Items(objItem.Column).SubItems(1).Text = "" Then
                        lstColumns.Items(objItem.Column).SubItems(1).Text = objItem.Name
                    Else
                        lstColumns.Items(objItem.Column).SubItems(1).Text &= " ," & objItem.Name
                    End If

                End If
            Next

            ' Both selections then move down one row, so repeated clicks map consecutive items to
            ' consecutive columns. The column moves only when the item does, and neither moves
            ' past its last row. For example, mapping item 0 to column 3 leaves item 1 and column
            ' 4 selected.
            If intIndexItems < lstItems.Items.Count - 1 Then

                lstItems.Items(intIndexItems).Selected = False
                lstItems.Items(intIndexItems).Focused = False
                lstItems.Items(intIndexItems + 1).Selected = True
                lstItems.Items(intIndexItems + 1).Focused = True
                If intIndexColumns < lstColumns.Items.Count - 1 Then
                    lstColumns.Items(intIndexColumns).Selected = False
                    lstColumns.Items(intIndexColumns).Focused = False
                    lstColumns.Items(intIndexColumns + 1).Selected = True
                    lstColumns.Items(intIndexColumns + 1).Focused = True
                End If
            End If


            nextButtonSetting()

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Unmaps every item assigned to the selected column, not only the selected item, then clears
    ''' that column's text. With nothing selected in lstColumns it does nothing.
    ''' </summary>
    Private Sub btnReSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSet_Acs.Click

        If lstColumns.SelectedIndices.Count < 1 Then
        Else
            Dim intIndex1 As Integer
            Dim objItem As Data.Info.Parameter.CItemSetting

            For intIndex1 = 0 To lstItems.Items.Count - 1
                objItem = lstItems.Items(intIndex1).Tag
                If objItem.Column = lstColumns.SelectedIndices(0) Then
                    objItem.Column = -1
                End If
            Next

            lstColumns.Items(lstColumns.SelectedIndices(0)).SubItems(1).Text = ""
            nextButtonSetting()

        End If

    End Sub

    '設定ボタンの設定
    Private Sub nextButtonSetting()
        ' Only the required item must have a column, at index 1 for ABBR and index 0 otherwise.
        ' Other items may stay unmapped.
        btnNext_Acs.Enabled = False

        If myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.ABBR Then
            Dim objItemSetting As Data.Info.Parameter.CItemSetting = lstItems.Items(1).Tag
            If objItemSetting.Column > -1 Then
                btnNext_Acs.Enabled = True
            End If
        Else
            Dim objItemSetting As Data.Info.Parameter.CItemSetting = lstItems.Items(0).Tag
            If objItemSetting.Column > -1 Then
                btnNext_Acs.Enabled = True
            End If
        End If

    End Sub

#End Region

#Region " イベント "

    ''' <summary>
    ''' Activated fires on each return to the form, so myActivate limits the build to the first
    ''' time. Later activations, such as the one after a refused close, keep the user's mapping.
    ''' </summary>
    Private Sub FCsvTextItemSetting_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If Not myActivate Then
            mySetting()
            myActivate = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the help file named by HelpPath with the keyword HelpProvider1 holds for this form.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))

    End Sub

#End Region


#Region " 変数 "

    ''' <summary>
    ''' Shared with the caller. The form reads the request and CSV data from it and writes
    ''' ItemSetting and AppSetting.Point back.
    ''' </summary>
    Private myFileImportData As Data.CFileImportData

    ''' <summary>
    ''' Stays False until the first Activated has built the lists.
    ''' </summary>
    Private myActivate As Boolean

    'プレビュー用ListViewのColumn
    Private myListColumnNames() As String

#End Region

End Class
End Namespace
