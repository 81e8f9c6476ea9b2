' Lets the user map the columns of a parsed CSV file to the fields being imported, as one page of
' a multi-page dialog. The constructor only stores the shared CFileImportData and sets the title
' and help. The lists are built on the first Activated event through mySetting. Each import item
' keeps its mapping in a CItemSetting object stored in its lstItems row Tag, where Column is a CSV
' column index and -1 means unassigned. The Set and Reset buttons change those Tags, and Next
' copies the assigned ones into SettingData.ItemSetting.
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.FFixed
Namespace GUI.CsvText
Partial Friend Class FCsvTextItemSetting
    Inherits DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.GUI.Base.FDialog


#Region "変数宣言部"

    ''' <summary>
    ''' Shared state for the whole import: it supplies the request type, CSV data and header-row
    ''' setting, and it receives the chosen mappings and the window position.
    ''' </summary>
    Private myFileImportData As DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.CFileImportData
    ''' <summary>
    ''' False until the first Activated event has run mySetting, so the lists are built only once.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' One caption per CSV column, filled by setListViewItem and read by initListColumns, so row N
    ''' of lstColumns stands for CsvData column N.
    ''' </summary>
    Private myListColumnNames() As String

#End Region

#Region "コンストラクタ／デストラクタ部"

    ''' <summary>
    ''' Only stores the data and sets the title and help here; the lists are filled later, on
    ''' activation.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.CFileImportData)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。

        InitializeComponent()

        'InitializeComponent() 呼び出しの後に初期化を追加します。
        myFileImportData = objFileImportData
        myInit()

    End Sub

    Private Sub myInit()
        '各コントロールのリソース設定処理
        myFormResourceSetting(ToolTip1)

        ' The page number is the count of pages already in Forms plus one, shown over FormMaxPage,
        ' so with 2 earlier pages and a maximum of 5 the title shows "3/5".
        Me.Text = String.Format(myGetResource(17), CStr(myFileImportData.Forms.Count + 1) + "/" + CStr(myFileImportData.AppSetting.FormMaxPage))

        'ヘルプ
        Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

    End Sub

#End Region

#Region "処理部(ユーザー)"

    ''' <summary>
    ''' Order matters: initListItems must create the item Tags before initListColumns restores saved
    ''' columns into them. setListViewItem must fill myListColumnNames before initListColumns reads
    ''' it.
    ''' </summary>
    Private Sub mySetting()

        'カーソルを砂時計に変更
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        ' Kept disabled until nextButtonSetting checks the required item.
        Me.btnNext_Acs.Enabled = False

        '取り込み項目リストのセット
        initListItems()

        'コンボボックスの初期化およびインポート項目リストの設定
        initListView()

        'リストビューにアイテムをセットする。
        setListViewItem()

        'インポート項目設定前リストコンボボックスにアイテムをセットする。
        initListColumns()

        'ボタンの設定
        nextButtonSetting()

        'カーソルをデフォルトに戻す
        Me.Refresh()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds the column list with two columns, the CSV column caption and the names of the items
    ''' assigned to that column.
    ''' </summary>
    Private Sub initListColumns()
        With Me.lstColumns
            .Clear()
            .View = View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True

            .Columns.Add(myGetResource(1), 123, HorizontalAlignment.Left)
            .Columns.Add(myGetResource(2), 124, HorizontalAlignment.Left)

            .HideSelection = False
            'ヘッダクリック不可への対応
            .HeaderStyle = ColumnHeaderStyle.Nonclickable 'クリック で青背景非表示
            '２０１１．０２．２３　描画修正
            .BackColor = Me.btnBack_Acs.BackColor


            ' Adds one row per CSV column, each with an empty second sub-item for the assigned
            ' names.
            For iIndex As Int32 = 0 To myListColumnNames.GetUpperBound(0)

                .Items.Add(myListColumnNames(iIndex))
                .Items(iIndex).SubItems.Add("")
                .Items(iIndex).BackColor = Color.White

            Next

            ' When SettingData already holds mappings, shows them again and writes their columns
            ' into the new item Tags.
            If Not myFileImportData.SettingData.ItemSetting Is Nothing Then
                'csvファイル設定値での対応
                For iIndex As Int32 = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                    ' A Column of -1 or below means the item is unassigned, so it is skipped.
                    If Not myFileImportData.SettingData.ItemSetting(iIndex).Column <= -1 Then
                        ' Several items may share one column; their names are joined with " ,", so
                        ' Name and Password on the same column show "Name ,Password".
                        If .Items(myFileImportData.SettingData.ItemSetting(iIndex).Column).SubItems(1).Text = "" Then
                            .Items(myFileImportData.SettingData.ItemSetting(iIndex).Column).SubItems(1).Text = myFileImportData.SettingData.ItemSetting(iIndex).Name
                        Else
                            .Items(myFileImportData.SettingData.ItemSetting(iIndex).Column).SubItems(1).Text = .Items(myFileImportData.SettingData.ItemSetting(iIndex).Column).SubItems(1).Text + " ," + myFileImportData.SettingData.ItemSetting(iIndex).Name
                        End If
                        For lstItemCount As Integer = 0 To Me.lstItems.Items.Count - 1
                            ' Items are matched on their Items value, because the Tags are new
                            ' objects created by initListItems and are not the saved ones.
                            If DirectCast(Me.lstItems.Items(lstItemCount).Tag, DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CItemSetting).Items = myFileImportData.SettingData.ItemSetting(iIndex).Items Then
                                DirectCast(Me.lstItems.Items(lstItemCount).Tag, DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CItemSetting).Column = myFileImportData.SettingData.ItemSetting(iIndex).Column
                            End If
                        Next lstItemCount
                    End If
                Next
            End If

            ' Selects the first column row, which needs at least one CSV column.
            .Items(0).Selected = True

        End With

    End Sub

    ''' <summary>
    ''' Resets the data grid to an empty details view; setListViewItem adds its columns and rows
    ''' afterwards.
    ''' </summary>
    Private Sub initListView()

        With Me.lstData
            .BeginUpdate()

            .Items.Clear()
            ' Clear removes the columns as well as the rows, so no headers are left from an
            ' earlier build.
            .Clear()

            .View = View.Details


            .MultiSelect = False
            .FullRowSelect = False
            .GridLines = True

            .AllowColumnReorder = False

            .HideSelection = False

            .HoverSelection = False

            'ヘッダクリック不可への対応
            .HeaderStyle = ColumnHeaderStyle.Nonclickable 'クリック で青背景非表示

            .EndUpdate()

        End With


    End Sub

    ''' <summary>
    ''' CsvData is indexed as (column, row): dimension 0 gives the columns and dimension 1 gives the
    ''' rows.
    ''' </summary>
    Private Sub setListViewItem()

        'カーソルを砂時計に変更
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        Dim lstItems As String()
        Dim iRow As Int32
        Dim iColumn As Int32

        With Me.lstData

            .BeginUpdate()

            'リストビューにヘッダー要素をセットする。

            ReDim myListColumnNames(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0))

            ' A setting of 0 means the file has no header row, so the captions come from resource
            ' 3 with a 1-based column number. Otherwise the header is row HeaderStartRowSetting -
            ' 1, so a setting of 1 reads row 0 and gives captions such as "1. Name".
            If myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting = 0 Then
                '１行目から
                For iIndex As Int32 = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)

                    myListColumnNames(iIndex) = String.Format(myGetResource(3), (iIndex + 1).ToString)

                Next iIndex
            Else

                For iIndex As Int32 = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)

                    myListColumnNames(iIndex) = (iIndex + 1).ToString + ". " + myFileImportData.SettingData.FileData.CsvData(iIndex, myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting - 1)

                Next iIndex

            End If

            For iIndex As Int32 = 0 To myListColumnNames.GetUpperBound(0)

                .Columns.Add(myListColumnNames(iIndex), 100, HorizontalAlignment.Left)

            Next

            'ヘッダーを残して取込み作業
            ReDim lstItems(myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0))

            'csvファイルの各行が格納された配列[]の分Loopしリストにセット。
            For iRow = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)

                '行データを格納
                For iColumn = 0 To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(0)
                    ' Rows are read from HeaderStartRowSetting onward, so the header row is not
                    ' shown as data; with a setting of 1, data starts at row 1.
                    lstItems(iColumn) = myFileImportData.SettingData.FileData.CsvData(iColumn, iRow)

                Next

                .Items.Add(New ListViewItem(lstItems))

            Next

            .EndUpdate()
        End With

        'カーソルをデフォルトに戻す
        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "処理部(ボタン)"

    ''' <summary>
    ''' Checks the required item before saving the mappings and closing with Yes.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        'カーソルを砂時計に変更
        Cursor.Current = Cursors.WaitCursor

        Dim iIndex As Int32
        Dim objItemSetting As DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CItemSetting

        '１つでも必須項目が設定されていれば、次へ進む
        If myFileImportData.Request.ImportItem = DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.Fixed.EImportItem.ABBR Then
            ' For ABBR the required item is the second row of lstItems; for any other type it is
            ' the first row.
            objItemSetting = Me.lstItems.Items.Item(1).Tag
        Else
            objItemSetting = Me.lstItems.Items.Item(0).Tag
        End If

        ' Looks for any data row with a non-blank value in the required item's column.
        For iIndex = 0 To Me.lstData.Items.Count - 1
            If Me.lstData.Items(iIndex).SubItems(objItemSetting.Column).Text <> "" Then
                Exit For
            End If
        Next iIndex

        ' The loop reaches Items.Count only when no row had a value, or when there are no rows at
        ' all. In that case a warning is shown and the dialog stays open.
        If iIndex = Me.lstData.Items.Count Then
            'カーソルをデフォルトに戻す
            Cursor.Current = Cursors.Default
            DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility.MessageUtl.Warning(Me, myGetResource(15))
            Exit Sub
        End If

        ' Works on the shared SettingData itself, so the rebuilt ItemSetting is what later pages
        ' see.
        Dim settingData As DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CSettingData = myFileImportData.SettingData

        'ユーザー目CSV項目のコレクションクリア

        settingData.ItemSetting = Nothing

        ' Rebuilds ItemSetting in lstItems order, holding only the assigned items and growing one
        ' slot at a time. With three items and the second unassigned, it ends with two entries.
        For iIndex = 0 To Me.lstItems.Items.Count - 1

            If CType(Me.lstItems.Items.Item(iIndex).Tag, DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CItemSetting).Column > -1 Then

                If settingData.ItemSetting Is Nothing Then
                    ReDim settingData.ItemSetting(0)
                Else

                    ReDim Preserve settingData.ItemSetting(settingData.ItemSetting.GetUpperBound(0) + 1)

                End If

                ' Stores the Tag object itself, so ItemSetting refers to the same CItemSetting
                ' instances that this page edits.
                settingData.ItemSetting(settingData.ItemSetting.GetUpperBound(0)) = Me.lstItems.Items(iIndex).Tag

            End If

        Next

        ' Saves the window position in AppSetting.Point.
        myFileImportData.AppSetting.Point = Me.Location

        ' Setting DialogResult closes the modal dialog; the Closing handler sees Yes and asks no
        ' question.
        Me.DialogResult = Windows.Forms.DialogResult.Yes

    End Sub

    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        'カーソルを砂時計に変更
        Cursor.Current = Cursors.WaitCursor

        ' Going back discards every mapping made on this page.
        myFileImportData.SettingData.ItemSetting = Nothing
        myFileImportData.AppSetting.Point = Me.Location

        Me.DialogResult = Windows.Forms.DialogResult.No

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close leaves DialogResult as neither Yes nor No, so the Closing handler asks for
        ' confirmation.
        Me.Close()

    End Sub

#End Region

#Region "処理部(フォーム)"

    Private Sub FCsvTextItemSetting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Only closes that did not come from Next or Back ask the question. Answering Yes closes
        ' the dialog with a Cancel result; any other answer cancels the close and brings the form
        ' to the front again.
        If Not (Me.DialogResult = Windows.Forms.DialogResult.Yes) And Not (Me.DialogResult = Windows.Forms.DialogResult.No) Then
            Select Case DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility.MessageUtl.Question(Me, myGetResource(16))

                Case Windows.Forms.DialogResult.Yes
                    e.Cancel = False
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel

                Case Else
                    e.Cancel = True
                    Me.Activate()   'BGFILEIMP-10 ×ボタン押下時にポップアップが消える 20110220
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Builds the list of import items for the request type; the row order decides which item is
    ''' the required one checked by Next.
    ''' </summary>
    Private Sub initListItems()

        With Me.lstItems
            .Clear()
            .View = View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True

            .Columns.Add(myGetResource(4), 156, HorizontalAlignment.Left)

            .HideSelection = False
            'ヘッダクリック不可への対応
            .HeaderStyle = ColumnHeaderStyle.Nonclickable 'クリック で青背景非表示
            '２０１１．０２．２３　描画修正
            .BackColor = Me.btnBack_Acs.BackColor

            Dim objRequest As DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.CRequest
            objRequest = myFileImportData.Request

            Select Case objRequest.ImportItem
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.Fixed.EImportItem.TRACK
                    ' When TrackTypePassword is set, the password row comes first, making it the
                    ' required item instead of the track name.
                    If objRequest.TrackRequestItems.TrackTypePassword = False Then
                        Call setlstItems(Me.lstItems, myGetResource(9), EItems.TRACK_NAME)   'トラック名
                        Call setlstItems(Me.lstItems, myGetResource(10), EItems.TRACK_PASSWORD)   'トラックパスワード
                    Else
                        Call setlstItems(Me.lstItems, myGetResource(10), EItems.TRACK_PASSWORD)   'トラックパスワード
                        Call setlstItems(Me.lstItems, myGetResource(9), EItems.TRACK_NAME)   'トラック名
                    End If


                ' The user name is always the first and required row; the password row is added
                ' only without server authentication, and the track row only when TrackOnWith is
                ' set.
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.Fixed.EImportItem.USER

                    Call setlstItems(Me.lstItems, myGetResource(12), EItems.USER_NAME)   'ユーザー名

                    If objRequest.UserRequestItems.AuthTypeServer = False Then
                        Call setlstItems(Me.lstItems, myGetResource(10), EItems.USER_PASSWORD)   'パスワード
                    End If
                    If objRequest.UserRequestItems.TrackOnWith = True Then
                        Call setlstItems(Me.lstItems, myGetResource(14), EItems.USER_TRACK) 'トラック名
                    End If

            End Select

            ' Selects the first row, which needs at least one item to have been added above.
            .Items(0).Selected = True

        End With

    End Sub

    ''' <summary>
    ''' Adds one row whose Tag is a new CItemSetting with Column -1, meaning not yet assigned.
    ''' </summary>
    Private Sub setlstItems(ByVal objItems As ListView, ByVal strName As String, ByVal enmItems As EItems)
        Dim objParam As New DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CItemSetting(strName, enmItems, -1)

        With objItems.Items
            .Add(objParam.Name)
            .Item(objItems.Items.Count - 1).Tag = objParam
            .Item(objItems.Items.Count - 1).BackColor = Color.White
        End With

    End Sub

    ''' <summary>
    ''' Assigns the selected item to the selected CSV column, then redraws every column's assigned
    ''' names from the Tags.
    ''' </summary>
    Private Sub btnSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet_Acs.Click
        'カーソルを砂時計に変更
        Cursor.Current = Cursors.WaitCursor

        ' Does nothing unless both lists have a selection.
        If Me.lstColumns.SelectedIndices.Count < 1 Or Me.lstItems.SelectedIndices.Count < 1 Then
            'カーソルをデフォルトに戻す
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim iItems As Integer = Me.lstItems.SelectedIndices(0)
        Dim iColumns As Integer = Me.lstColumns.SelectedIndices(0)
        Dim objItem As DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CItemSetting

        CType(Me.lstItems.Items(iItems).Tag, DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CItemSetting).Column = iColumns

        Dim iIndex As Int32
        ' Clears all assigned names first, so an item moved to another column leaves no stale name
        ' behind.
        For iIndex = 0 To Me.lstColumns.Items.Count - 1
            Me.lstColumns.Items(iIndex).SubItems(1).Text = ""
        Next

        For iIndex = 0 To Me.lstItems.Items.Count - 1
            objItem = Me.lstItems.Items(iIndex).Tag
            If Not objItem.Column <= -1 Then
                If Me.lstColumns.Items(objItem.Column).SubItems(1).Text = "" Then
                    Me.lstColumns.Items(objItem.Column).SubItems(1).Text = objItem.Name
                Else
                    Me.lstColumns.Items(objItem.Column).SubItems(1).Text = Me.lstColumns.Items(objItem.Column).SubItems(1).Text + " ," + objItem.Name
                End If
            End If
        Next

        ' Moves the selection to the next item and the next column to speed up mapping in
        ' sequence. Mapping item 0 to column 0 selects item 1 and column 1. Nothing moves after
        ' the last item, and the column moves only when the item did.
        If iItems >= Me.lstItems.Items.Count - 1 Then
            '終了
        Else

            Me.lstItems.Items(iItems).Selected = False
            Me.lstItems.Items(iItems).Focused = False
            Me.lstItems.Items(iItems + 1).Selected = True
            Me.lstItems.Items(iItems + 1).Focused = True


            If iColumns >= Me.lstColumns.Items.Count - 1 Then
                '終了
            Else
                Me.lstColumns.Items(iColumns).Selected = False
                Me.lstColumns.Items(iColumns).Focused = False
                Me.lstColumns.Items(iColumns + 1).Selected = True
                Me.lstColumns.Items(iColumns + 1).Focused = True

            End If

        End If

        '次へボタンの使用判定
        nextButtonSetting()

        'カーソルをデフォルトに戻す
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Unassigns every item mapped to the selected column and clears that column's name text.
    ''' </summary>
    Private Sub btnReSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSet_Acs.Click

        If Me.lstColumns.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Dim iIndex As Int32
        Dim item As DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CItemSetting

        For iIndex = 0 To Me.lstItems.Items.Count - 1
            item = Me.lstItems.Items(iIndex).Tag

            If item.Column = Me.lstColumns.SelectedIndices(0) Then
                item.Column = -1
            End If

        Next

        Me.lstColumns.Items(Me.lstColumns.SelectedIndices(0)).SubItems(1).Text = ""

        '次へボタンの使用判定
        nextButtonSetting()

    End Sub

    ''' <summary>
    ''' Enables Next only when the required item (the second row for ABBR, otherwise the first) has
    ''' a column.
    ''' </summary>
    Private Sub nextButtonSetting()

        '初期はfalse
        Me.btnNext_Acs.Enabled = False

        '１つでも必須項目が設定されていればtrue
        If myFileImportData.Request.ImportItem = DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.Fixed.EImportItem.ABBR Then
            Dim objItemSetting As DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CItemSetting
            objItemSetting = Me.lstItems.Items.Item(1).Tag
            If objItemSetting.Column > -1 Then
                Me.btnNext_Acs.Enabled = True
            End If
        Else
            Dim objItemSetting As DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter.CItemSetting
            objItemSetting = Me.lstItems.Items.Item(0).Tag
            If objItemSetting.Column > -1 Then
                Me.btnNext_Acs.Enabled = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Activated runs each time the form gains focus, so the flag limits setup to the first time,
    ''' once the form is visible.
    ''' </summary>
    Private Sub FCsvTextItemSetting_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If Not Me.myActivate Then
            Me.mySetting()
            Me.myActivate = True
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Opens help from the HelpPath set in myInit, using the keyword the HelpProvider holds for
    ''' this form.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub


End Class
End Namespace
