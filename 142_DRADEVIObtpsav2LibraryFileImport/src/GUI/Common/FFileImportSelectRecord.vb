' Lists the records of an import file so the user can mark which ones to import, then writes the
' marked records into the import result. The shared CFileImportData carries the request, the
' parsed file and its settings, and the Result. The constructor stores it, and the first Activated
' event builds the list. The Import button then copies every row whose first column holds the
' select marker into Result. All selection logic reads and writes only that first-column marker
' text, and the dialog result Yes, No or Cancel tells the caller whether to go on, go back or
' stop.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.Base
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility


Namespace GUI.Common
Friend Class FFileImportSelectRecord
    Inherits FDialog

#Region " private field"

    ''' <summary>
    ''' Shared import state: request options, parsed file data and settings, app settings, and the
    ''' Result that importDataSetting fills.
    ''' </summary>
    Private myFileImportData As CFileImportData
    ''' <summary>
    ''' Two-row snapshot built in setListViewSelected: row 0 holds each list row's marker text and
    ''' row 1 holds its key from the second column, so the duplicate scan works on plain strings
    ''' instead of ListView items.
    ''' </summary>
    Private mySelectAndKeys(,) As String
    ''' <summary>
    ''' Set after the first Activated event so that mySetting runs only once.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' One flag per list column, sized in mySetting once the columns exist; True means the last
    ''' sort on that column was ascending, so the next click on it sorts descending.
    ''' </summary>
    Private mySortAscending() As Boolean
    ''' <summary>
    ''' Marker texts for a row's first column; they are loaded in mySetting, so no comparison
    ''' against them is meaningful before that.
    ''' </summary>
    Private SELECTED_TEXT_SELECT As String
    Private SELECTED_TEXT_UNSELECT As String
    ''' <summary>
    ''' Marks rows whose key equals an entry in the request's KeyList; select and unselect never
    ''' change such rows, so they are never counted or imported.
    ''' </summary>
    Private SELECTED_TEXT_DUP_IN As String
    ''' <summary>
    ''' Marks selected rows that share a key with another selected row; these are neither counted
    ''' nor imported until the clash is removed.
    ''' </summary>
    Private SELECTED_TEXT_DUP_ME As String

#End Region

#Region "コンストラクタ処理"

    ''' <summary>
    ''' The list is not built here but on the first activation, so the form can appear before the
    ''' data is loaded.
    ''' </summary>
    Public Sub New(ByVal objFileImportData As CFileImportData)

        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で、初期化を追加します。
        myFileImportData = objFileImportData

        ' Needs myFileImportData to be set on the line above.
        myInit()

    End Sub

#End Region

#Region "コントロール初期化処理"

    ''' <summary>
    ''' Localizes the form and its context menu and points help at the request's help path. It shows
    ''' the page position in the title: with two earlier forms and FormMaxPage 4, "3/4" is placed
    ''' into the format string from resource 15.
    ''' </summary>
    Private Sub myInit()
        ' ローカライズ設定
        myFormResourceSetting(ToolTip1)

        ' タイトルバーの現在ページ数と表示

        Me.Text = String.Format(myGetResource(15), myFileImportData.Forms.Count + 1 & "/" & myFileImportData.AppSetting.FormMaxPage)

        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        ' コンテキストメニューにローカライズ設定
        myContextMenuResourceSetting(mnuSelect, "mnuSelect")

        ' Back is enabled only when an earlier wizard form exists in Forms.
        btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0

    End Sub

#End Region

#Region "フォーム初期化設定"

    ''' <summary>
    ''' Builds everything that depends on the data: marker texts, columns and rows, sort flags,
    ''' button states and the auto-change group. The ReDim of mySortAscending must follow
    ''' setListViewItem, because the column count is known only after the columns are added.
    ''' </summary>
    Private Sub mySetting()

        ' The wait cursor and refresh let the form paint before the list, which can be long, is
        ' filled.
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()


        ' 選択及びサーチキーリソースを取得
        SELECTED_TEXT_SELECT = myGetResource(1)
        ' Matches the text that rows are created with in setListViewItem, so every new row starts
        ' unselected.
        SELECTED_TEXT_UNSELECT = ""
        SELECTED_TEXT_DUP_IN = myGetResource(3)
        SELECTED_TEXT_DUP_ME = myGetResource(4)

        'ListView初期化
        initListView()

        'ListView
        setListViewItem()

        'その他
        ReDim mySortAscending(lstData.Columns.Count - 1)
        ' Import stays off until setListViewSelected counts at least one selected row.
        btnImport_Acs.Enabled = False

        'クリック状況により表示
        setSelectEnabled()

        ' For every item type except ABBR the second column starts flagged as ascending, so the
        ' first click on it sorts descending; all other columns sort ascending on their first
        ' click.
        If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
            mySortAscending(1) = True
        End If

        ' The auto-change options appear only for ABBR requests with AutoChange on and a non-BIN
        ' file.
        If myFileImportData.Request.AbbrRequestItems.AutoChange = True And myFileImportData.Request.ImportItem = EImportItem.ABBR Then
            If myFileImportData.SettingData.FileData.FileClass <> EFileClass.BIN Then
                grpAutoChange.Visible = True

                If myFileImportData.SettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX Then
                    chkAutoChangeEmailExtraction_Acs.Visible = False
                    ' Both branches shrink the group by the hidden box's height and move its top
                    ' down by the same amount, so its bottom edge stays put: Top 300, Height 90
                    ' and a box height of 20 give Top 320 and Height 70, with the bottom still at
                    ' 390.
                    chkAutoChangeFaxCut_Acs.Top -= chkAutoChangeEmailExtraction_Acs.Height
                    grpAutoChange.Height -= chkAutoChangeEmailExtraction_Acs.Height
                    grpAutoChange.Top += chkAutoChangeEmailExtraction_Acs.Height
                Else
                    chkAutoChangeFaxCut_Acs.Visible = False
                    grpAutoChange.Height -= chkAutoChangeFaxCut_Acs.Height
                    grpAutoChange.Top += chkAutoChangeFaxCut_Acs.Height
                End If
            End If
        End If

        Me.Refresh()
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Resets the list to an empty detail view with no columns; setListViewItem adds the columns
    ''' afterwards, so calling this alone leaves a list without headers.
    ''' </summary>
    Private Sub initListView()

        With Me.lstData
            'ColumnsCollection リセット
            .BeginUpdate()
            .Items.Clear()
            ' Clear on the ListView itself also removes the columns, which Items.Clear does not.
            .Clear()
            .View = View.Details
            ' Multi-select lets select and unselect act on many rows at once, since
            ' setListViewSelected walks all SelectedIndices.
            .MultiSelect = True
            .FullRowSelect = True
            .GridLines = True
            .AllowColumnReorder = False
            ' Keeps the highlighted rows visible while focus is on the buttons.
            .HideSelection = False
            .HoverSelection = False
            ' Clickable headers raise ColumnClick, which drives sorting.
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .EndUpdate()
        End With

    End Sub


#End Region

#Region "リスト設定"

    ''' <summary>
    ''' Fills the columns and rows. Every layout reserves column 0 for the marker, so data starts at
    ''' subitem 1, and subitem 1 is the key used in duplicate checks. For BIN files, rows come from
    ''' the device data and keep the source object in Tag; for other files, rows come from CsvData
    ''' and carry only text.
    ''' </summary>
    Private Sub setListViewItem()
        Dim objAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
        Dim objTrack As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
        Dim objUser As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
        Dim intSettingItemCount As Integer
        Dim i As Integer
        Dim j As Integer
        Dim strData() As String
        Dim blnKey As Boolean
        Dim k As Integer
        Dim l As Integer
        Dim m As Integer
        Dim n As Integer
        Dim p As Integer

        With Me.lstData
            .BeginUpdate()


            ' BIN column sets depend on the item type and use fixed widths, while CSV columns are
            ' auto-sized below.
            If myFileImportData.SettingData.FileData.FileClass = EFileClass.BIN Then
                .Columns.Add(myGetResource(5), 50, HorizontalAlignment.Left)

                Select Case myFileImportData.Request.ImportItem

                    Case EImportItem.ABBR
                        .Columns.Add(myGetResource(6), 110, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(7), 100, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(8), 150, HorizontalAlignment.Left)


                    Case EImportItem.TRACK


                        ' With TrackTypePassword off, a single wide name column is shown; with it
                        ' on, password and info columns are shown.
                        If myFileImportData.Request.TrackRequestItems.TrackTypePassword = False Then

                            .Columns.Add(myGetResource(9), 350, HorizontalAlignment.Left)

                        Else

                            .Columns.Add(myGetResource(10), 150, HorizontalAlignment.Left)
                            .Columns.Add(myGetResource(11), 150, HorizontalAlignment.Left)

                        End If

                    Case EImportItem.USER

                        .Columns.Add(myGetResource(12), 120, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(13), 200, HorizontalAlignment.Left)
                End Select


                Select Case myFileImportData.Request.ImportItem

                    Case EImportItem.ABBR

                        ' Only abbreviations whose send mode is switched on in SendModeOptions get
                        ' a row. The mode string must match one of the five cases exactly, or the
                        ' entry is skipped. Each row shows the name, a localized mode label and
                        ' one mode-specific value, and Tag keeps the CAbbr for importDataSetting.
                        For Each objAbbr In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Address.AbbrCollection

                            Select Case (objAbbr.SendConfiguration.AddressInfo.SendMode)
                                Case "Email"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email = True Then
                                        ' Adding "" creates the row with the unselected marker;
                                        ' the following lines append subitems to the last item in
                                        ' the list.
                                        .Items.Add("")
                                        .Items.Item(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items.Item(.Items.Count - 1).SubItems.Add(myGetResource(19))
                                        .Items.Item(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo)
                                        .Items.Item(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Fax"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax = True Then

                                        .Items.Add("")
                                        .Items.Item(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items.Item(.Items.Count - 1).SubItems.Add(myGetResource(20))
                                        .Items.Item(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
                                        .Items.Item(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Ifax"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax = True Then

                                        .Items.Add("")
                                        .Items.Item(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items.Item(.Items.Count - 1).SubItems.Add(myGetResource(21))
                                        .Items.Item(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo)
                                        .Items.Item(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Smb"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb = True Then

                                        .Items.Add("")
                                        .Items.Item(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items.Item(.Items.Count - 1).SubItems.Add(myGetResource(22))
                                        .Items.Item(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.SmbMode.Host)
                                        .Items.Item(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Ftp"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp = True Then
                                        .Items.Add("")
                                        .Items.Item(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items.Item(.Items.Count - 1).SubItems.Add(myGetResource(23))
                                        .Items.Item(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.FtpServerMode.User)
                                        .Items.Item(.Items.Count - 1).Tag = objAbbr
                                    End If
                            End Select
                        Next

                    Case EImportItem.TRACK

                        ' Every track becomes a row whose columns match the header choice above;
                        ' the second column, either name or password, is the key for duplicate
                        ' checks.
                        For Each objTrack In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.TrackCollection
                            .Items.Add("")
                            If myFileImportData.Request.TrackRequestItems.TrackTypePassword = False Then
                                .Items.Item(.Items.Count - 1).SubItems.Add(objTrack.TrackSetting.TrackName)
                            Else
                                .Items.Item(.Items.Count - 1).SubItems.Add(objTrack.TrackSetting.TrackPassword)
                                .Items.Item(.Items.Count - 1).SubItems.Add(objTrack.TrackSetting.TrackInfo)

                            End If
                            .Items.Item(.Items.Count - 1).Tag = objTrack
                        Next

                    Case EImportItem.USER

                        ' Every user becomes a row, and the user name in the second column is the
                        ' key.
                        For Each objUser In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.UserCollection
                            .Items.Add("")
                            .Items.Item(.Items.Count - 1).SubItems.Add(objUser.AuthUserSetting.UserName)
                            .Items.Item(.Items.Count - 1).SubItems.Add(objUser.AuthUserSetting.Address)
                            .Items.Item(.Items.Count - 1).Tag = objUser
                        Next
                End Select
            Else
                ' For non-BIN files the header is the marker column followed by one column per
                ' mapped ItemSetting entry (Column > -1), in ItemSetting order.
                .Columns.Add(myGetResource(5), 80, HorizontalAlignment.Left)
                'ADDINなし
                'ListViewヘッダー設定
                For i = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                    If myFileImportData.SettingData.ItemSetting(i).Column > -1 Then
                        .Columns.Add(myFileImportData.SettingData.ItemSetting(i).Name, 80, HorizontalAlignment.Left)
                        intSettingItemCount += 1
                    End If
                Next
                ' VB sizes by upper bound, so three mapped items give strData(0 To 3): slot 0 for
                ' the marker column and slots 1 to 3 for the cells.
                ReDim strData(intSettingItemCount)
                'ListView値設定

                For j = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)

                    ' Each file row j, from HeaderStartRowSetting to the last row of CsvData,
                    ' which is indexed column first and then row, is copied cell by cell into
                    ' strData.
                    blnKey = False
                    k = 0
                    For l = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                        If myFileImportData.SettingData.ItemSetting(l).Column > -1 Then
                            ' k counts only mapped items, so the cells fill strData(1) onward in
                            ' the same order as the headers.
                            strData(k + 1) = myFileImportData.SettingData.FileData.CsvData(myFileImportData.SettingData.ItemSetting(l).Column, j)
                            ' A row is kept only if at least one key item (see IsKeyItem) is
                            ' non-empty; for ABBR, a row that has a name but blank e-mail, fax and
                            ' i-fax cells is dropped.
                            If strData(k + 1) <> "" And IsKeyItem(l) = True Then blnKey = True
                            k += 1
                        End If
                    Next
                    If blnKey = True Then
                        .Items.Add(New ListViewItem(strData))
                    End If
                Next
            End If

            ' Preselecting the first row gives setSelectEnabled, which mySetting calls next, a
            ' highlighted row to evaluate.
            If .Items.Count > 0 Then
                .Items.Item(0).Selected = True
            End If

            With myFileImportData.Request
                ' For TRACK, a row whose second-column text equals any KeyList entry gets the
                ' DUP_IN marker, and Exit For stops at the first match.
                If .ImportItem = EImportItem.TRACK And .TrackRequestItems.KeyList Is Nothing = False Then
                    '取り込み済みチェック処理

                    For m = 0 To lstData.Items.Count - 1
                        For n = 0 To .TrackRequestItems.KeyList.Count - 1
                            If lstData.Items.Item(m).SubItems(1).Text = CType(.TrackRequestItems.KeyList(n), String) Then
                                lstData.Items.Item(m).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next
                    Next

                End If

                ' The same check runs for USER against the user KeyList.
                If .ImportItem = EImportItem.USER And .UserRequestItems.KeyList Is Nothing = False Then
                    '取り込み済みチェック処理

                    For m = 0 To lstData.Items.Count - 1
                        For n = 0 To .UserRequestItems.KeyList.Count - 1
                            If lstData.Items.Item(m).SubItems(1).Text = CType(.UserRequestItems.KeyList(n), String) Then
                                lstData.Items.Item(m).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next
                    Next


                End If
            End With

            ' A width of -2 makes WinForms auto-size each column to its header text, while BIN
            ' files keep the fixed widths set above.
            If myFileImportData.SettingData.FileData.FileClass <> EFileClass.BIN Then
                For p = 0 To .Columns.Count - 1
                    .Columns(p).Width = -2
                Next
            End If

            .EndUpdate()

            If .Items.Count > 0 Then
                .Items.Item(0).Selected = True
            End If
            ' Focusing the button and then the list leaves keyboard focus on the list with its
            ' first row highlighted.
            btnSelect_Acs.Focus()
            .Focus()
            ' The total includes DUP_IN rows and any other rows that cannot be imported.
            lblListCount_No.Text = .Items.Count.ToString
        End With

    End Sub

    ''' <summary>
    ''' Tells whether the ItemSetting at index intCol is a key field for the current item type. For
    ''' ABBR that means e-mail, fax or i-fax, but not the name. For TRACK it means the name or the
    ''' password, depending on TrackTypePassword, and for USER it means the user name. Any other
    ''' setting or item type returns False.
    ''' </summary>
    Private Function IsKeyItem(ByVal intCol As Integer) As Boolean
        With myFileImportData
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    Select Case .SettingData.ItemSetting(intCol).Items
                        Case FFixed.EItems.ABBR_EMAIL, FFixed.EItems.ABBR_FAX, FFixed.EItems.ABBR_IFAX
                            Return True
                    End Select
                Case EImportItem.TRACK
                    If .Request.TrackRequestItems.TrackTypePassword = False Then
                        If .SettingData.ItemSetting(intCol).Items = FFixed.EItems.TRACK_NAME Then Return True
                    Else
                        If .SettingData.ItemSetting(intCol).Items = FFixed.EItems.TRACK_PASSWORD Then Return True
                    End If
                Case EImportItem.USER

                    If .SettingData.ItemSetting(intCol).Items = FFixed.EItems.USER_NAME Then Return True
            End Select
        End With
        Return False
    End Function




#End Region

#Region "全選択コントロール"

    ''' <summary>
    ''' Toggles the sort direction of the clicked column and resets every other column's flag.
    ''' Clicking column 2 twice sorts it ascending and then descending; clicking column 3 then sorts
    ''' ascending, and going back to column 2 starts ascending again.
    ''' </summary>
    Private Sub lstData_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstData.ColumnClick

        'Sort
        Dim intSortCnt As Integer

        Try

            Cursor.Current = Cursors.WaitCursor

            For intSortCnt = 0 To lstData.Columns.Count - 1
                If intSortCnt = e.Column Then
                    If mySortAscending(intSortCnt) = False Then
                        lstData.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                        mySortAscending(intSortCnt) = True
                    Else
                        lstData.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                        mySortAscending(intSortCnt) = False
                    End If
                Else
                    mySortAscending(intSortCnt) = False
                End If
            Next
            ' Sorting only reorders rows, and each row's marker text and Tag move with it, so the
            ' selection survives.
            lstData.Sort()
            Cursor.Current = Cursors.Default

        Catch ex As Exception

            ' Any exception during sorting is swallowed, and only the cursor is restored.
            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Uses the first highlighted row to pick the action for every highlighted row: if that row
    ''' shows the unselected marker, all are selected; otherwise all are unselected.
    ''' </summary>
    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick
        If lstData.SelectedIndices.Count < 1 Then
            Return
        End If
        setListViewSelected(lstData.Items.Item(lstData.SelectedIndices(0)).Text = "")
    End Sub

    ''' <summary>
    ''' The buttons and the context menu items all route to setListViewSelected; the buttons hand
    ''' focus back to the list so keyboard selection can continue.
    ''' </summary>
    Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
        setListViewSelected(True)
        lstData.Focus()
    End Sub

    Private Sub btnUnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click
        setListViewSelected(False)
        lstData.Focus()
    End Sub

    Private Sub mnuSelect_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect_Select.Click
        setListViewSelected(True)
    End Sub

    Private Sub mnuSelect_UnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect_UnSelect.Click
        setListViewSelected(False)
    End Sub


    ''' <summary>
    ''' Applies select or unselect to the highlighted rows, then recomputes the duplicate markers
    ''' and the selected count. DUP_IN rows are left untouched, and for ABBR the duplicate scan is
    ''' skipped, so every selected ABBR row counts.
    ''' </summary>
    Private Sub setListViewSelected(ByVal blnSelect As Boolean)
        Dim intSelectCount As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim m As Integer
        Dim n As Integer

        ' With nothing highlighted, neither the markers nor the count change.
        If lstData.SelectedIndices.Count < 1 Then
            Return
        End If

        Cursor.Current = Cursors.WaitCursor


        '選択されている行を設定する。
        For i = 0 To lstData.SelectedIndices.Count - 1
            With lstData.Items.Item(lstData.SelectedIndices(i))
                If .Text <> SELECTED_TEXT_DUP_IN Then
                    If blnSelect = True Then
                        .Text = SELECTED_TEXT_SELECT
                    Else
                        '被選択状態でDUPの場合、一旦選択を解除する
                        .Text = SELECTED_TEXT_UNSELECT
                    End If
                End If
            End With
        Next

        'リストが宛先の場合は、別処理
        If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then

            '被選択状態でDUPの状態を一旦Clearしキーのインデク配列DUP判定を行う
            For j = 0 To lstData.Items.Count - 1
                ' Every DUP_ME row is first turned back into a plain selection so duplicates are
                ' recomputed from scratch; unselecting one side of a clash therefore frees the
                ' other.
                With lstData.Items.Item(j)

                    If .Text = SELECTED_TEXT_DUP_ME Then
                        lstData.Items.Item(j).Text = SELECTED_TEXT_SELECT
                    End If

                End With
            Next

            '全てのデータを内部的に持つ（処理速度向上の為）
            ReDim mySelectAndKeys(1, lstData.Items.Count - 1)
            ' Snapshot of each row's marker and key (see mySelectAndKeys), taken after the reset
            ' above.
            For k = 0 To lstData.Items.Count - 1

                mySelectAndKeys(0, k) = lstData.Items.Item(k).SubItems(0).Text
                mySelectAndKeys(1, k) = lstData.Items.Item(k).SubItems(1).Text

            Next

            '選択状態でDUP判定（DUPされたものはDUPして表示）
            For l = 0 To lstData.Items.Count - 1

                ' Each selected row is compared with every later row that is selected or already
                ' DUP_ME, and a key match marks both. For example, rows A "x", B "y" and C "x",
                ' all selected, make A and C DUP_ME, so only B counts and the label shows 1. With
                ' three rows sharing a key, the first row's inner loop marks all three.
                If mySelectAndKeys(0, l) = SELECTED_TEXT_SELECT Then
                    For m = l + 1 To lstData.Items.Count - 1
                        If mySelectAndKeys(0, m) = SELECTED_TEXT_SELECT Or mySelectAndKeys(0, m) = SELECTED_TEXT_DUP_ME Then
                            If mySelectAndKeys(1, l) = mySelectAndKeys(1, m) Then
                                mySelectAndKeys(0, l) = SELECTED_TEXT_DUP_ME
                                mySelectAndKeys(0, m) = SELECTED_TEXT_DUP_ME

                                ' The list is updated together with the snapshot, so the count
                                ' below sees the new markers.
                                lstData.Items.Item(l).Text = SELECTED_TEXT_DUP_ME
                                lstData.Items.Item(m).Text = SELECTED_TEXT_DUP_ME
                            End If
                        End If
                    Next
                End If
            Next

        End If

        '次の処理の為、選択件数を再取得
        For n = 0 To lstData.Items.Count - 1
            ' Only rows with the plain select marker count, leaving out DUP_ME and DUP_IN rows;
            ' this is the number chkImport checks and the set importDataSetting imports.
            If lstData.Items.Item(n).Text = SELECTED_TEXT_SELECT Then
                intSelectCount += 1
            End If
        Next

        lblSelectCount_No.Text = intSelectCount.ToString
        ' Import stays disabled while no row holds the plain select marker.
        btnImport_Acs.Enabled = intSelectCount > 0

        setSelectEnabled()

    End Sub

    ''' <summary>
    ''' Enables Select when any highlighted row is unselected, and Unselect when any highlighted row
    ''' is selected or DUP_ME. With nothing highlighted, or only DUP_IN rows highlighted, both
    ''' buttons and both menu items are off.
    ''' </summary>
    Private Sub setSelectEnabled()

        Dim blnSelectEnabled As Boolean
        Dim blnUnSelectEnabled As Boolean
        Dim i As Integer

        If lstData.SelectedIndices.Count < 1 Then

            btnSelect_Acs.Enabled = False
            btnUnSelect_Acs.Enabled = False
            mnuSelect_Select.Enabled = False
            mnuSelect_UnSelect.Enabled = False

        Else

            Cursor.Current = Cursors.WaitCursor

            With Me.lstData

                For i = 0 To .SelectedIndices.Count - 1
                    With .SelectedItems(i)

                        If blnSelectEnabled = False Then
                            If .Text = SELECTED_TEXT_UNSELECT Then blnSelectEnabled = True
                        End If

                        If blnUnSelectEnabled = False Then
                            If (.Text = SELECTED_TEXT_SELECT) Or (.Text = SELECTED_TEXT_DUP_ME) Then blnUnSelectEnabled = True
                        End If

                    End With
                Next

            End With

            btnSelect_Acs.Enabled = blnSelectEnabled
            btnUnSelect_Acs.Enabled = blnUnSelectEnabled
            mnuSelect_Select.Enabled = blnSelectEnabled
            mnuSelect_UnSelect.Enabled = blnUnSelectEnabled

            Cursor.Current = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Refreshes the button state after keyboard selection changes; the Apps key opens the context
    ''' menu near the first highlighted row.
    ''' </summary>
    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp

        setSelectEnabled()

        If lstData.SelectedIndices.Count < 1 Then
            Return
        End If

        Select Case e.KeyCode
            Case Keys.Apps
                Dim Point As Point
                ' The menu is placed 10 pixels into the row. Y is capped at the list height minus
                ' 20 and then raised to at least 20, so in a list under 40 pixels high the lower
                ' bound wins; X is kept non-negative.
                Point.X = lstData.Items.Item(lstData.SelectedIndices(0)).Bounds.X + 10
                Point.Y = lstData.Items.Item(lstData.SelectedIndices(0)).Bounds.Y + 10
                If Point.Y > lstData.Size.Height - 20 Then Point.Y = lstData.Size.Height - 20
                If Point.X < 0 Then Point.X = 0
                If Point.Y < 20 Then Point.Y = 20
                mnuSelect.Show(lstData, Point)

        End Select
    End Sub

    ''' <summary>
    ''' A right-click opens the menu 10 pixels right of and below the pointer, but only when a row
    ''' is highlighted; the button state is refreshed either way.
    ''' </summary>
    Private Sub lstData_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp

        setSelectEnabled()

        If lstData.SelectedIndices.Count < 1 Then
            Return
        End If

        If e.Button = MouseButtons.Right Then
            Dim Point As Point
            Point.X = e.X + 10
            Point.Y = e.Y + 10

            mnuSelect.Show(lstData, Point)

        End If

    End Sub

#End Region

#Region "ボタンコントロール"

    ''' <summary>
    ''' Writes every row with the plain select marker into Result. For BIN files the device object
    ''' kept in Tag is added as is. For other files a new object is built from the row's cells and
    ''' flagged Appended. For ABBR, the three auto-change check boxes are also copied.
    ''' </summary>
    Private Sub importDataSetting()
        Dim blnNameSet As Boolean
        Dim objAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
        Dim n As Integer
        Dim objTrack As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
        Dim p As Integer
        Dim objUser As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
        Dim r As Integer
        Dim s As Integer
        Dim t As Integer
        Dim u As Integer
        Dim v As Integer
        Dim w As Integer

        With myFileImportData
            If .SettingData.FileData.FileClass = EFileClass.BIN Then
                Select Case .Request.ImportItem
                    Case EImportItem.ABBR

                        For r = 0 To lstData.Items.Count - 1
                            If lstData.Items.Item(r).Text = SELECTED_TEXT_SELECT Then
                                ' Tag holds the CAbbr, CTrackInfo or CUserInfo that
                                ' setListViewItem stored for the row.
                                .Result.DataObject.DeviceData.Address.AbbrCollection.Add(lstData.Items.Item(r).Tag)
                            End If
                        Next

                    Case EImportItem.TRACK

                        For s = 0 To lstData.Items.Count - 1
                            If lstData.Items.Item(s).Text = SELECTED_TEXT_SELECT Then
                                .Result.DataObject.DeviceData.Authentication.TrackCollection.Add(lstData.Items.Item(s).Tag)

                            End If
                        Next
                    Case EImportItem.USER
                        For t = 0 To lstData.Items.Count - 1
                            If lstData.Items.Item(t).Text = SELECTED_TEXT_SELECT Then
                                .Result.DataObject.DeviceData.Authentication.UserCollection.Add(lstData.Items.Item(t).Tag)

                            End If
                        Next
                End Select
            Else
                Select Case .Request.ImportItem
                    Case EImportItem.ABBR
                        For u = 0 To lstData.Items.Count - 1
                            If lstData.Items.Item(u).Text = SELECTED_TEXT_SELECT Then
                                objAbbr = New DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
                                blnNameSet = False
                                ' For each setting index v, the cell is read from subitem v + 1;
                                ' if several settings set SendMode, the last one in ItemSetting
                                ' order decides.
                                For v = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    Select Case .SettingData.ItemSetting(v).Items
                                        Case FFixed.EItems.ABBR_NAME
                                            blnNameSet = True
                                            objAbbr.Name = lstData.Items.Item(u).SubItems(v + 1).Text
                                            ' The search key is derived from the name by
                                            ' CommonUtl, using the form's window handle and the
                                            ' request's IsJapan flag.
                                            objAbbr.SearchKey = CommonUtl.GetSearchKey(Me.Handle, objAbbr.Name, .Request.CommonSetting.IsJapan)
                                        Case FFixed.EItems.ABBR_EMAIL
                                            objAbbr.SendConfiguration.AddressInfo.SendMode = "Email"
                                            objAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo = lstData.Items.Item(u).SubItems(v + 1).Text
                                        Case FFixed.EItems.ABBR_FAX
                                            objAbbr.SendConfiguration.AddressInfo.SendMode = "Fax"
                                            objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = lstData.Items.Item(u).SubItems(v + 1).Text
                                        Case FFixed.EItems.ABBR_IFAX
                                            objAbbr.SendConfiguration.AddressInfo.SendMode = "Ifax"
                                            objAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo = lstData.Items.Item(u).SubItems(v + 1).Text
                                    End Select
                                Next
                                ' Without a name setting, the search key is still filled, computed
                                ' from an empty name.
                                If blnNameSet = False Then
                                    objAbbr.SearchKey = CommonUtl.GetSearchKey(Me.Handle, "", .Request.CommonSetting.IsJapan)
                                End If
                                objAbbr.EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                                .Result.DataObject.DeviceData.Address.AbbrCollection.Add(objAbbr)
                            End If
                        Next

                    Case EImportItem.TRACK
                        For w = 0 To lstData.Items.Count - 1
                            If lstData.Items.Item(w).Text = SELECTED_TEXT_SELECT Then
                                ' Tracks follow the same pattern; fields without a matching
                                ' setting keep whatever value the new object starts with.
                                objTrack = New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
                                For n = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    Select Case .SettingData.ItemSetting(n).Items
                                        Case FFixed.EItems.TRACK_NAME
                                            objTrack.TrackSetting.TrackName = lstData.Items.Item(w).SubItems(n + 1).Text
                                        Case FFixed.EItems.TRACK_PASSWORD
                                            objTrack.TrackSetting.TrackPassword = lstData.Items.Item(w).SubItems(n + 1).Text
                                        Case FFixed.EItems.TRACK_INFO
                                            objTrack.TrackSetting.TrackInfo = lstData.Items.Item(w).SubItems(n + 1).Text
                                    End Select
                                Next
                                objTrack.EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                                .Result.DataObject.DeviceData.Authentication.TrackCollection.Add(objTrack)
                            End If
                        Next
                    Case EImportItem.USER
                        For w = 0 To lstData.Items.Count - 1
                            If lstData.Items.Item(w).Text = SELECTED_TEXT_SELECT Then
                                ' Users follow the same pattern, taking name, password, e-mail
                                ' address and track name from the mapped cells.
                                objUser = New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
                                For p = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    Select Case .SettingData.ItemSetting(p).Items
                                        Case FFixed.EItems.USER_NAME
                                            objUser.AuthUserSetting.UserName = lstData.Items.Item(w).SubItems(p + 1).Text

                                        Case FFixed.EItems.USER_PASSWORD
                                            objUser.AuthUserSetting.Password = lstData.Items.Item(w).SubItems(p + 1).Text
                                        Case FFixed.EItems.USER_EMAIL
                                            objUser.AuthUserSetting.Address = lstData.Items.Item(w).SubItems(p + 1).Text
                                        Case FFixed.EItems.USER_TRACK
                                            objUser.AuthUserSetting.TrackName = lstData.Items.Item(w).SubItems(p + 1).Text
                                    End Select
                                Next
                                objUser.EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                                .Result.DataObject.DeviceData.Authentication.UserCollection.Add(objUser)
                            End If
                        Next
                End Select

            End If

            ' Copied for every ABBR import, even when grpAutoChange was hidden, so the check
            ' boxes' designer states go into Result in that case.
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    .Result.AbbrAutoChange.NameMaxLength = chkAutoChangeNameMaxLength_Acs.Checked
                    .Result.AbbrAutoChange.EmailExtraction = chkAutoChangeEmailExtraction_Acs.Checked
                    .Result.AbbrAutoChange.FaxCut = chkAutoChangeFaxCut_Acs.Checked
            End Select

        End With


    End Sub

    ''' <summary>
    ''' Runs the limit check first; on failure the result stays None and the Closing handler's
    ''' Yes/No test does not apply. Only after importDataSetting has run is the result set to Yes,
    ''' which the Closing handler treats as a normal exit without asking.
    ''' </summary>
    Private Sub btnImport_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport_Acs.Click
        Cursor.Current = Cursors.WaitCursor

        '限度チェック
        If chkImport() = False Then
            Cursor.Current = Cursors.Default
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Return
        End If

        importDataSetting()

        Me.DialogResult = System.Windows.Forms.DialogResult.Yes

    End Sub

    ''' <summary>
    ''' Compares the selected count shown in lblSelectCount_No with the limit the request chooses.
    ''' LIST_SELECT uses ListStartRowCount when ImportStartRow is set and ListSelectRowCount
    ''' otherwise, and LIMIT_YES uses LimitMaxRowCount. With a limit of 100, selecting 101 rows
    ''' shows the warning and returns False, while 100 passes; LIMIT_NO and any other value accept
    ''' any count.
    ''' </summary>
    Private Function chkImport() As Boolean

        With myFileImportData
            Select Case .Request.ImportLimitSetting.Limit
                Case ELimit.LIST_SELECT
                    If .SettingData.ImportStartRow = True Then
                        ' The label holds a number here because Import is enabled only in
                        ' setListViewSelected, which writes the label just before.
                        If .Request.ImportLimitSetting.ListStartRowCount < CInt(lblSelectCount_No.Text) Then
                            MessageUtl.Warning(Me, _
                                                  String.Format(myGetResource(18), _
                                                       .Request.ImportLimitSetting.ListStartRowCount))
                            lstData.Focus()
                            Return False
                        End If
                    Else
                        If .Request.ImportLimitSetting.ListSelectRowCount < CInt(lblSelectCount_No.Text) Then
                            MessageUtl.Warning(Me, _
                                                  String.Format(myGetResource(18), _
                                                       .Request.ImportLimitSetting.ListSelectRowCount))
                            lstData.Focus()
                            Return False
                        End If
                    End If
                Case ELimit.LIMIT_YES
                    If .Request.ImportLimitSetting.LimitMaxRowCount < CInt(lblSelectCount_No.Text) Then
                        MessageUtl.Warning(Me, _
                                              String.Format(myGetResource(18), _
                                                   .Request.ImportLimitSetting.LimitMaxRowCount))
                        lstData.Focus()
                        Return False
                    End If
                Case ELimit.LIMIT_NO
            End Select
        End With

        Return True

    End Function

    ''' <summary>
    ''' Result No tells the caller to step back, and the form position is saved in AppSetting.Point.
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.No
        myFileImportData.AppSetting.Point = Me.Location
        Cursor.Current = Cursors.WaitCursor

    End Sub

    ''' <summary>
    ''' Closing from here goes through the Closing handler, which asks for confirmation because the
    ''' result is neither Yes nor No.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

#End Region

#Region "クロージング処理設定"

    ''' <summary>
    ''' Any close other than Import (Yes) or Back (No), such as Cancel or the title-bar button, asks
    ''' the user first. Answering Yes sets the Cancel result and lets the form close; any other
    ''' answer keeps the form open and reactivates it.
    ''' </summary>
    Private Sub FFileImportSelectRecord_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' 「次へ」「戻る」ボタンが押下されていない場合
        If (Me.DialogResult <> System.Windows.Forms.DialogResult.Yes) And _
           (Me.DialogResult <> System.Windows.Forms.DialogResult.No) Then

            ' 画面終了確認
            If MessageUtl.Question(Me, myGetResource(17)) = System.Windows.Forms.DialogResult.Yes Then

                ' 継続しない
                e.Cancel = False

                ' キャンセル
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

            Else

                e.Cancel = True

                ' Fromのアクティブ化
                Me.Activate()

            End If

        End If

    End Sub

#End Region

#Region "Activated処理"

    ''' <summary>
    ''' Activated fires each time the form regains focus, for example after a message box closes, so
    ''' myActivate limits mySetting to the first time.
    ''' </summary>
    Private Sub FFileImportSelectRecord_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If Not myActivate Then
            mySetting()
            myActivate = True
        End If


    End Sub

#End Region

#Region "Help制御"

    ''' <summary>
    ''' Opens the help file named by HelpNamespace at the help keyword that HelpProvider1 holds for
    ''' this form.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

#End Region

End Class
End Namespace
