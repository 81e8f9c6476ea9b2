' Lets the user choose which records of a loaded address, track or user file get imported, and
' writes the chosen ones into the request's result. On first activation mySetting fills the list,
' either from the device objects of a binary file or from the mapped columns of a CSV or XLS
' table, and marks rows whose key already exists in the target. The first column of each row holds
' a marker string. The selection handlers, the duplicate check, the counter and the import all
' read that marker back, so it is the state they share. The Import button checks the selected
' count against the request's limit, builds the result objects and closes with Yes, while Back
' closes with No.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Utility
Namespace GUI.Common
Friend Class FFileImportSelectRecord
    Inherits DRADEVIO.bt.psa.v3.Library.FileImportLibV32.GUI.Base.FDialog

    '**************************************************
    '  定数
    '**************************************************
    '**************************************************
    '  変数
    '**************************************************
    Private myFileImportData As CFileImportData
    ''' <summary>
    ''' Snapshot built by setListViewSelected, reallocated on every call to the current row count.
    ''' Index 0 holds each row's marker text and index 1 its key from sub-item 1, so the pairwise
    ''' duplicate scan compares and updates plain strings.
    ''' </summary>
    Private mySelectAndKeys(,) As String
    ''' <summary>
    ''' Stays False until the first Activated event and guards mySetting, so the list is built once
    ''' even though Activated fires each time the form regains focus.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' One flag per list column, sized in mySetting after the columns exist. True means the last
    ''' click on that column sorted it ascending, so the next click on it sorts descending.
    ''' </summary>
    Private mySortAscending() As Boolean

    ''' <summary>
    ''' Row markers written into the first column: selected, not selected, key already present in
    ''' the import target, and key repeated among this list's own selected rows. They are loaded
    ''' from resources in mySetting before setListViewItem writes the already-present marker.
    ''' </summary>
    Private SELECTED_TEXT_SELECT As String
    Private SELECTED_TEXT_UNSELECT As String
    Private SELECTED_TEXT_DUP_IN As String
    Private SELECTED_TEXT_DUP_ME As String

    '**************************************************
    '  関数
    '**************************************************
    ' コンストラクタ
    Public Sub New(ByVal objFileImportData As CFileImportData)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' 初期設定
        myFileImportData = objFileImportData
        ' myInit reads myFileImportData, so the field must be assigned before it runs.
        Me.myInit()
    End Sub

    ' 初期設定
    Private Sub myInit()
        'ヘルプの名前空間設定
        myFormResourceSetting(Me.ToolTip1)
        ' The title shows this dialog's page position: with two earlier forms recorded and a
        ' maximum of 5 pages, the inserted text is "3/5".
        Me.Text = String.Format(Me.myGetResource(15), CStr(myFileImportData.Forms.Count + 1) & "/" & CStr(myFileImportData.AppSetting.FormMaxPage))
        Me.HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath
        myContextMenuResourceSetting(Me.mnuSelect, "mnuSelect")
        ' Back is offered only when earlier forms are recorded in Forms.
        Me.btnBack_Acs.Enabled = (myFileImportData.Forms.Count > 0)

    End Sub

    ' 画面表示時の処理
    Private Sub mySetting()

        ' Builds the whole screen on first activation. The wait cursor is set and the form
        ' refreshed so the change shows before the slow list loading starts.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.Refresh()

        ' ラベル表示
        SELECTED_TEXT_SELECT = myGetResource(1)
        ' The unselected marker is an empty string, so new rows, whose first column starts blank,
        ' count as not selected. The double-click handler relies on this when it tests the text
        ' against "".
        SELECTED_TEXT_UNSELECT = ""
        SELECTED_TEXT_DUP_IN = myGetResource(3)
        SELECTED_TEXT_DUP_ME = myGetResource(4)
        ' リスト項目設定
        initListView()
        setListViewItem()
        ' The columns must exist before the sort flag array is sized from their count; ReDim
        ' leaves every flag False.
        ReDim Me.mySortAscending(Me.lstData.Columns.Count - 1)
        'インポートボタン押下可能性設定
        btnImport_Acs.Enabled = False
        'ボタン押下可能性設定
        setSelectEnabled()
        ' For every import type except abbreviations, column 1 starts flagged as ascending, so the
        ' first click on that column sorts it descending.
        If myFileImportData.Request.ImportItem <> Constant.Fixed.EImportItem.ABBR Then
            Me.mySortAscending(1) = True
        End If

        ' 読込み自動変換部分の設定
        If myFileImportData.Request.AbbrRequestItems.AutoChange And myFileImportData.Request.ImportItem = Constant.Fixed.EImportItem.ABBR AndAlso myFileImportData.SettingData.FileData.FileClass <> Constant.Fixed.EFileClass.BIN Then
            Me.grpAutoChange.Visible = True
            ' In fax send mode the e-mail extraction box is hidden and the fax cut box moves up
            ' into its place. The group loses that height while its top moves down by the same
            ' amount, so its bottom edge stays put. In any other mode the fax cut box is hidden
            ' and the group shrinks the same way.
            If myFileImportData.SettingData.AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.FAX Then
                Me.chkAutoChangeEmailExtraction_Acs.Visible = False
                With Me.chkAutoChangeFaxCut_Acs
                    .Top = .Top - Me.chkAutoChangeEmailExtraction_Acs.Height
                End With
                With Me.grpAutoChange
                    .Height = .Height - Me.chkAutoChangeEmailExtraction_Acs.Height
                    .Top = .Top + Me.chkAutoChangeEmailExtraction_Acs.Height
                End With
            Else
                Me.chkAutoChangeFaxCut_Acs.Visible = False
                With Me.grpAutoChange
                    .Height = .Height - Me.chkAutoChangeFaxCut_Acs.Height
                    .Top = .Top + Me.chkAutoChangeFaxCut_Acs.Height
                End With
            End If
        End If

        Me.Refresh()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default 'Waitカーソル

    End Sub

    ' リスト項目初期化
    Private Sub initListView()
        ' Resets the list to an empty details view. Clear removes columns as well as items, so
        ' setListViewItem can add a fresh column set. Multi-select and full-row select let the
        ' handlers act on several highlighted rows at once, and clickable headers raise
        ' ColumnClick for sorting.
        With Me.lstData
            .BeginUpdate()
            .Items.Clear()
            .Clear()
            .View = View.Details
            .MultiSelect = True
            .FullRowSelect = True
            .GridLines = True
            .AllowColumnReorder = False
            .HideSelection = False
            .HoverSelection = False
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .EndUpdate()
        End With
    End Sub

    ' リスト項目設定
    Private Sub setListViewItem()
        With Me.lstData
            ' Repainting is held until EndUpdate below, after all rows, markers and column widths
            ' are in place.
            .BeginUpdate()
            ' Binary files already hold device objects, so rows are filled from their fields and
            ' each row's Tag keeps the object for importDataSetting to add. Every column layout
            ' starts with the marker column, so data starts at sub-item 1.
            If myFileImportData.SettingData.FileData.FileClass = Constant.Fixed.EFileClass.BIN Then
                .Columns.Add(Me.myGetResource(5), 50, HorizontalAlignment.Left)
                Select Case myFileImportData.Request.ImportItem
                    Case Constant.Fixed.EImportItem.ABBR
                        .Columns.Add(Me.myGetResource(6), 110, HorizontalAlignment.Left)
                        .Columns.Add(Me.myGetResource(7), 100, HorizontalAlignment.Left)
                        .Columns.Add(Me.myGetResource(8), 150, HorizontalAlignment.Left)
                    Case Constant.Fixed.EImportItem.TRACK
                        ' For password-type tracks the list shows password and info instead of the
                        ' name. The same switch picks the key item in IsKeyItem and the fields
                        ' filled for each row below.
                        If myFileImportData.Request.TrackRequestItems.TrackTypePassword = False Then
                            .Columns.Add(Me.myGetResource(9), 350, HorizontalAlignment.Left)
                        Else
                            .Columns.Add(Me.myGetResource(10), 150, HorizontalAlignment.Left)
                            .Columns.Add(Me.myGetResource(11), 150, HorizontalAlignment.Left)
                        End If
                    Case Constant.Fixed.EImportItem.USER
                        .Columns.Add(Me.myGetResource(12), 120, HorizontalAlignment.Left)
                        .Columns.Add(Me.myGetResource(13), 200, HorizontalAlignment.Left)
                End Select
                Select Case myFileImportData.Request.ImportItem
                    Case Constant.Fixed.EImportItem.ABBR
                        Dim objAbbr As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
                        For Each objAbbr In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Address.AbbrCollection
                            ' An abbreviation is listed only if its send mode string matches one
                            ' of these cases and the request enables that mode; any other send
                            ' mode is skipped. The third column shows the field specific to that
                            ' mode.
                            Select Case objAbbr.SendConfiguration.AddressInfo.SendMode
                                Case "Email"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email Then
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(Me.myGetResource(19))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Fax"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax Then
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(Me.myGetResource(20))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Ifax"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax Then
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(Me.myGetResource(21))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Smb"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb Then
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(Me.myGetResource(22))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.SmbMode.Host)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Ftp"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp Then
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(Me.myGetResource(23))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.FtpServerMode.User)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "IPAddressFax"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPAddressFax Then
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(Me.myGetResource(24))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "SipFax"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.SipFax Then
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(Me.myGetResource(25))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                            End Select
                        Next
                    Case Constant.Fixed.EImportItem.TRACK
                        Dim objTrack As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
                        ' Every track and user is listed without filtering. The value placed in
                        ' sub-item 1 is what the already-present check below compares.
                        For Each objTrack In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.TrackCollection
                            .Items.Add("")
                            If myFileImportData.Request.TrackRequestItems.TrackTypePassword = False Then
                                .Items(.Items.Count - 1).SubItems.Add(objTrack.TrackSetting.TrackName)
                            Else
                                .Items(.Items.Count - 1).SubItems.Add(objTrack.TrackSetting.TrackPassword)
                                .Items(.Items.Count - 1).SubItems.Add(objTrack.TrackSetting.TrackInfo)
                            End If
                            .Items(.Items.Count - 1).Tag = objTrack
                        Next
                    Case Constant.Fixed.EImportItem.USER
                        Dim objUser As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
                        For Each objUser In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.UserCollection
                            .Items.Add("")
                            .Items(.Items.Count - 1).SubItems.Add(objUser.AuthUserSetting.UserName)
                            .Items(.Items.Count - 1).SubItems.Add(objUser.AuthUserSetting.Address)
                            .Items(.Items.Count - 1).Tag = objUser
                        Next
                End Select
            Else
                ' File path: the list columns are the item settings mapped to a file column
                ' (Column > -1), in setting order, placed after the marker column.
                Dim strListItems() As String
                Dim intI, intJ, intK, intCount As Integer
                Dim blnKey As Boolean
                .Columns.Add(Me.myGetResource(5), 80, HorizontalAlignment.Left)
                For intI = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                    If myFileImportData.SettingData.ItemSetting(intI).Column > -1 Then
                        .Columns.Add(myFileImportData.SettingData.ItemSetting(intI).Name, 80, HorizontalAlignment.Left)
                        intCount += 1
                    End If
                Next
                ' Sized intCount, giving intCount + 1 slots. Slot 0 is the marker column and is
                ' never assigned, so each row starts unselected. Slots 1 to intCount take the
                ' mapped values and are all overwritten for each row, because the same settings
                ' are mapped every time.
                ReDim strListItems(intCount)
                ' CsvData is indexed as (column, row), so its dimension 1 runs over rows; rows
                ' before HeaderStartRowSetting are skipped.
                For intK = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                    blnKey = False
                    intJ = 0
                    For intI = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                        If myFileImportData.SettingData.ItemSetting(intI).Column > -1 Then
                            ' The search key value is not taken as it stands but derived from the
                            ' mapped cell, either as a reading or as a search key depending on
                            ' IsYOMIKANA.
                            If myFileImportData.SettingData.ItemSetting(intI).Items = Constant.FFixed.EItems.ABBR_SERCHKEY Then
                                If myFileImportData.Request.CommonSetting.IsYOMIKANA = True Then
                                    strListItems(intJ + 1) = CommonUtl.GetYomigana(Me.Handle, myFileImportData.SettingData.FileData.CsvData(myFileImportData.SettingData.ItemSetting(intI).Column, intK), myFileImportData.Request.CommonSetting.IsJapan)
                                Else
                                    strListItems(intJ + 1) = CommonUtl.GetSearchKey(Me.Handle, myFileImportData.SettingData.FileData.CsvData(myFileImportData.SettingData.ItemSetting(intI).Column, intK), myFileImportData.Request.CommonSetting.IsJapan)
                                End If
                            Else
                                strListItems(intJ + 1) = myFileImportData.SettingData.FileData.CsvData(myFileImportData.SettingData.ItemSetting(intI).Column, intK)
                            End If
                            ' A row is added only when at least one key item, as chosen by
                            ' IsKeyItem, has a non-empty value. For example, an abbreviation row
                            ' with a name but empty e-mail, fax and Ifax cells is dropped.
                            If strListItems(intJ + 1) <> "" And IsKeyItem(intI) Then
                                blnKey = True
                            End If
                            intJ += 1
                        End If
                    Next
                    If blnKey = True Then
                        .Items.Add(New ListViewItem(strListItems))
                    End If
                Next
            End If
            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If
            With myFileImportData.Request
                '取り込み済みデータのチェック
                If .ImportItem = Constant.Fixed.EImportItem.TRACK And .TrackRequestItems.KeyList Is Nothing = False Then
                    Dim intI, intJ As Integer
                    For intI = 0 To Me.lstData.Items.Count - 1
                        For intJ = 0 To .TrackRequestItems.KeyList.Count - 1
                            If Me.lstData.Items(intI).SubItems(1).Text = CStr(.TrackRequestItems.KeyList(intJ)) Then
                                Me.lstData.Items(intI).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next
                    Next
                End If
                If .ImportItem = Constant.Fixed.EImportItem.USER And .UserRequestItems.KeyList Is Nothing = False Then
                    Dim intI, intJ As Integer
                    For intI = 0 To Me.lstData.Items.Count - 1
                        For intJ = 0 To .UserRequestItems.KeyList.Count - 1
                            If Me.lstData.Items(intI).SubItems(1).Text = CStr(.UserRequestItems.KeyList(intJ)) Then
                                Me.lstData.Items(intI).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next
                    Next
                End If
            End With
            ' For file-based lists, a width of -2 makes the ListView size each column to its
            ' header. Binary lists keep the fixed widths given above.
            If myFileImportData.SettingData.FileData.FileClass <> Constant.Fixed.EFileClass.BIN Then
                Dim intI As Integer
                For intI = 0 To .Columns.Count - 1
                    .Columns(intI).Width = -2
                Next
            End If
            .EndUpdate()
            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If
            Me.btnSelect_Acs.Focus()
            .Focus()
            ' This shows the number of listed rows, not the number selected.
            Me.lblListCount_No.Text = .Items.Count.ToString()
        End With
    End Sub

    ' キー項目区分
    Private Function IsKeyItem(ByVal intCol As Integer) As Boolean
        ' intCol is an index into ItemSetting, as passed by setListViewItem. Key items are e-mail,
        ' fax or Ifax for abbreviations, the name or the password for tracks depending on
        ' TrackTypePassword, and the user name for users. Every other case falls through to False.
        With myFileImportData
            Select Case .Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    Select Case .SettingData.ItemSetting(intCol).Items
                        Case Constant.FFixed.EItems.ABBR_EMAIL, Constant.FFixed.EItems.ABBR_FAX, Constant.FFixed.EItems.ABBR_IFAX
                            Return True
                    End Select
                Case Constant.Fixed.EImportItem.TRACK
                    If .Request.TrackRequestItems.TrackTypePassword = False Then
                        If .SettingData.ItemSetting(intCol).Items = Constant.FFixed.EItems.TRACK_NAME Then
                            Return True
                        End If
                    Else
                        If .SettingData.ItemSetting(intCol).Items = Constant.FFixed.EItems.TRACK_PASSWORD Then
                            Return True
                        End If
                    End If
                Case Constant.Fixed.EImportItem.USER
                    If .SettingData.ItemSetting(intCol).Items = Constant.FFixed.EItems.USER_NAME Then
                        Return True
                    End If
            End Select
        End With
        Return False
    End Function

    ' ヘッダークリック(ソート)
    Private Sub lstData_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lstData.ColumnClick
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Dim intI As Integer
            ' Clicking the column last sorted ascending switches it to descending. Every other
            ' column's flag is cleared, so a newly clicked column starts ascending; column 1 is
            ' the exception before any click, because mySetting pre-set it. Any exception only
            ' restores the cursor.
            For intI = 0 To Me.lstData.Columns.Count - 1
                If intI = e.Column Then
                    If Me.mySortAscending(intI) = False Then
                        ' 昇順
                        Me.lstData.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                        mySortAscending(intI) = True
                    Else
                        Me.lstData.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                        mySortAscending(intI) = False
                    End If
                Else
                    mySortAscending(intI) = False
                End If
            Next
            Me.lstData.Sort()

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ' ダブルクリック(選択のON/OFF)
    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstData.DoubleClick
        ' A double-click toggles all highlighted rows by the state of the first one. If its marker
        ' is empty (not selected), all are selected; otherwise all are unselected.
        If Me.lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If
        setListViewSelected(Me.lstData.Items(Me.lstData.SelectedIndices(0)).Text = "")
    End Sub

    ' 選択ボタン
    Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect_Acs.Click
        setListViewSelected(True)
        ' Focus returns to the list so keyboard selection can continue after the button click.
        Me.lstData.Focus()
    End Sub

    ' 解除ボタン
    Private Sub btnUnSelect_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnSelect_Acs.Click
        setListViewSelected(False)
        Me.lstData.Focus()
    End Sub

    ' 右クリック(選択)
    Private Sub mnuSelect_Select_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSelect_Select.Click
        setListViewSelected(True)
    End Sub

    ' 右クリック(解除)
    Private Sub mnuSelect_UnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSelect_UnSelect.Click
        setListViewSelected(False)
    End Sub

    ' ListView選択処理
    Private Sub setListViewSelected(ByVal selected As Boolean)
        ' With no highlighted rows nothing changes, and counts and button states keep their last
        ' values.
        If Me.lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim intI, intJ, intM As Integer

        For intI = 0 To Me.lstData.SelectedIndices.Count - 1
            With Me.lstData.Items(Me.lstData.SelectedIndices(intI))
                ' Rows marked as already present are left as they are, so they can never become
                ' selected.
                If .Text <> SELECTED_TEXT_DUP_IN Then
                    If selected Then
                        .Text = SELECTED_TEXT_SELECT
                    Else
                        .Text = SELECTED_TEXT_UNSELECT
                    End If
                End If
            End With
        Next

        ' Abbreviations skip the duplicate check. For the other types, earlier duplicate marks are
        ' first reset to selected and then recomputed over all rows, so unselecting one row of a
        ' pair clears the other's mark.
        If myFileImportData.Request.ImportItem <> Constant.Fixed.EImportItem.ABBR Then
            ' 選択値の重複チェック
            For intI = 0 To Me.lstData.Items.Count - 1
                With Me.lstData.Items(intI)
                    If .Text = SELECTED_TEXT_DUP_ME Then
                        .Text = SELECTED_TEXT_SELECT
                    End If
                End With
            Next

            ReDim mySelectAndKeys(1, Me.lstData.Items.Count - 1)
            For intI = 0 To Me.lstData.Items.Count - 1
                With Me.lstData.Items(intI)
                    mySelectAndKeys(0, intI) = .SubItems(0).Text    '選択状態
                    mySelectAndKeys(1, intI) = .SubItems(1).Text    '主キー
                End With
            Next
            ' Each selected row is compared with every later row that is selected or already
            ' marked as a duplicate, and equal keys mark both. Example: rows A, B and C are
            ' selected with the same key. A against B marks both, and A against C marks C. B is
            ' then skipped because its snapshot state is no longer selected, leaving all three
            ' marked.
            For intI = 0 To Me.lstData.Items.Count - 1
                If mySelectAndKeys(0, intI) = SELECTED_TEXT_SELECT Then
                    For intJ = intI + 1 To Me.lstData.Items.Count - 1
                        If mySelectAndKeys(0, intJ) = SELECTED_TEXT_SELECT Or mySelectAndKeys(0, intJ) = SELECTED_TEXT_DUP_ME Then
                            If mySelectAndKeys(1, intI) = mySelectAndKeys(1, intJ) Then
                                mySelectAndKeys(0, intI) = SELECTED_TEXT_DUP_ME
                                mySelectAndKeys(0, intJ) = SELECTED_TEXT_DUP_ME
                                Me.lstData.Items(intI).Text = SELECTED_TEXT_DUP_ME
                                Me.lstData.Items(intJ).Text = SELECTED_TEXT_DUP_ME
                            End If
                        End If
                    Next
                End If
            Next
        End If

        ' Only rows carrying the plain selected marker are counted, so duplicates and
        ' already-present rows are excluded. The Import button state and chkImport both use this
        ' count through lblSelectCount_No.
        For intI = 0 To Me.lstData.Items.Count - 1
            With Me.lstData.Items(intI)
                If .Text = SELECTED_TEXT_SELECT Then
                    intM += 1
                End If
            End With
        Next

        Me.lblSelectCount_No.Text = intM.ToString()
        'インポートボタン押下可能性設定
        btnImport_Acs.Enabled = intM > 0
        'ボタン押下可能性設定
        setSelectEnabled()

    End Sub

    'ボタン押下可能性設定
    Private Sub setSelectEnabled()
        ' With nothing highlighted, both buttons and both menu entries are disabled.
        If Me.lstData.SelectedIndices.Count < 1 Then
            Me.btnSelect_Acs.Enabled = False
            Me.btnUnSelect_Acs.Enabled = False
            Me.mnuSelect_Select.Enabled = False
            Me.mnuSelect_UnSelect.Enabled = False
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim intI As Integer
        Dim blnSelect, blnUnSelect As Boolean
        With Me.lstData
            ' Select is enabled when any highlighted row is unselected. Unselect is enabled when
            ' any is selected or marked as a duplicate. Rows marked as already present enable
            ' neither.
            For intI = 0 To .SelectedIndices.Count - 1
                With .SelectedItems(intI)
                    If blnUnSelect = False AndAlso .Text = SELECTED_TEXT_UNSELECT Then
                        blnUnSelect = True
                    End If
                    If blnSelect = False AndAlso (.Text = SELECTED_TEXT_SELECT Or .Text = SELECTED_TEXT_DUP_ME) Then
                        blnSelect = True
                    End If
                End With
            Next
        End With
        Me.btnSelect_Acs.Enabled = blnUnSelect
        Me.btnUnSelect_Acs.Enabled = blnSelect
        Me.mnuSelect_Select.Enabled = blnUnSelect
        Me.mnuSelect_UnSelect.Enabled = blnSelect
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ' キーボード処理
    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstData.KeyUp

        'ボタン押下可能性設定
        setSelectEnabled()

        ' Button states are refreshed first because the key may have moved the highlight. The menu
        ' key then opens the context menu near the first highlighted row.
        If Me.lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Dim posPopup As Point

        Select Case e.KeyCode
            Case Keys.Apps
                ' メニュー
                posPopup.X = Me.lstData.Items(Me.lstData.SelectedIndices(0)).Bounds.X + 10
                posPopup.Y = Me.lstData.Items(Me.lstData.SelectedIndices(0)).Bounds.Y + 10
                If posPopup.Y > (Me.lstData.Size.Height - 20) Then
                    posPopup.Y = Me.lstData.Size.Height - 20
                End If
                If posPopup.X < 0 Then
                    posPopup.X = 0
                End If
                If posPopup.Y < 20 Then
                    posPopup.Y = 20
                End If
                Me.mnuSelect.Show(Me.lstData, posPopup)
        End Select

    End Sub

    ' マウスクリック
    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lstData.MouseUp

        'ボタン押下可能性設定
        setSelectEnabled()

        ' Mouse clicks refresh the button states the same way. A right click opens the menu 10
        ' pixels right of and below the pointer.
        If Me.lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Dim posPopup As Point

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' メニュー
            posPopup.X = e.X + 10
            posPopup.Y = e.Y + 10
            Me.mnuSelect.Show(Me.lstData, posPopup)
        End If

    End Sub

    ' データ取り込み
    Private Sub importDataSetting()
        Dim intI, intJ As Integer

        ' Adds each row carrying the plain selected marker to the result collection for the
        ' request's import type; rows marked as duplicates or already present are never added.
        With myFileImportData
            ' For files, a new object is built per selected row. Sub-item intJ + 1 is read for
            ' setting intJ, and the setting's item kind decides which field receives it.
            If .SettingData.FileData.FileClass <> Constant.Fixed.EFileClass.BIN Then
                ' CSV & XLS
                Dim blnSet, blnKey As Boolean
                Select Case .Request.ImportItem
                    Case Constant.Fixed.EImportItem.ABBR
                        Dim objAbbr As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
                        For intI = 0 To Me.lstData.Items.Count - 1
                            If Me.lstData.Items(intI).Text = SELECTED_TEXT_SELECT Then
                                objAbbr = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
                                blnSet = False
                                blnKey = False
                                ' First pass: finds whether any setting is a search key item. If
                                ' none is, the name also fills the search key unless IsYOMIKANA is
                                ' on.
                                For intJ = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    With .SettingData.ItemSetting(intJ)
                                        If .Items = Constant.FFixed.EItems.ABBR_SERCHKEY Then
                                            blnKey = True
                                        End If
                                    End With
                                Next
                                For intJ = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    With .SettingData.ItemSetting(intJ)
                                        Select Case .Items
                                            Case Constant.FFixed.EItems.ABBR_NAME
                                                blnSet = True
                                                objAbbr.Name = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                                If blnKey = False AndAlso Not myFileImportData.Request.CommonSetting.IsYOMIKANA Then
                                                    objAbbr.SearchKey = CommonUtl.GetSearchKey(Me.Handle, objAbbr.Name, myFileImportData.Request.CommonSetting.IsJapan)
                                                End If
                                            Case Constant.FFixed.EItems.ABBR_EMAIL
                                                ' Each of the e-mail, fax and Ifax cases overwrites
                                                ' SendMode, so the last of them in setting order
                                                ' decides the send mode.
                                                objAbbr.SendConfiguration.AddressInfo.SendMode = "Email"
                                                objAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                            Case Constant.FFixed.EItems.ABBR_FAX
                                                objAbbr.SendConfiguration.AddressInfo.SendMode = "Fax"
                                                objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                            Case Constant.FFixed.EItems.ABBR_IFAX
                                                objAbbr.SendConfiguration.AddressInfo.SendMode = "Ifax"
                                                objAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                            Case Constant.FFixed.EItems.ABBR_SERCHKEY
                                                objAbbr.SearchKey = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                        End Select
                                    End With
                                Next
                                ' When neither a name nor a search key setting exists, the search
                                ' key is built from an empty string.
                                If blnSet = False AndAlso blnKey = False Then
                                    objAbbr.SearchKey = CommonUtl.GetSearchKey(Me.Handle, "", .Request.CommonSetting.IsJapan)
                                End If
                                ' Rows built from CSV or XLS are new objects and are flagged
                                ' Appended. Only rows marked SELECTED_TEXT_SELECT are imported.
                                objAbbr.EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                                .Result.DataObjectV32.DeviceData.Address.AbbrCollection.Add(objAbbr)
                            End If
                        Next
                    Case Constant.Fixed.EImportItem.TRACK
                        Dim objTrack As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
                        For intI = 0 To Me.lstData.Items.Count - 1
                            If Me.lstData.Items(intI).Text = SELECTED_TEXT_SELECT Then
                                objTrack = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
                                For intJ = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    With .SettingData.ItemSetting(intJ)
                                        Select Case .Items
                                            Case Constant.FFixed.EItems.TRACK_NAME
                                                objTrack.TrackSetting.TrackName = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                            Case Constant.FFixed.EItems.TRACK_PASSWORD
                                                objTrack.TrackSetting.TrackPassword = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                            Case Constant.FFixed.EItems.TRACK_INFO
                                                objTrack.TrackSetting.TrackInfo = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                        End Select
                                    End With
                                Next
                                ' Track and user objects built from a file are flagged Appended
                                ' like abbreviations.
                                objTrack.EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                                .Result.DataObjectV32.DeviceData.Authentication.TrackCollection.Add(objTrack)
                            End If
                        Next
                    Case Constant.Fixed.EImportItem.USER
                        Dim objUser As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
                        For intI = 0 To Me.lstData.Items.Count - 1
                            If Me.lstData.Items(intI).Text = SELECTED_TEXT_SELECT Then
                                objUser = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
                                For intJ = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    With .SettingData.ItemSetting(intJ)
                                        Select Case .Items
                                            Case Constant.FFixed.EItems.USER_NAME
                                                objUser.AuthUserSetting.UserName = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                            Case Constant.FFixed.EItems.USER_PASSWORD
                                                objUser.AuthUserSetting.Password = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                            Case Constant.FFixed.EItems.USER_EMAIL
                                                objUser.AuthUserSetting.Address = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                            Case Constant.FFixed.EItems.USER_TRACK
                                                objUser.AuthUserSetting.TrackName = Me.lstData.Items(intI).SubItems(intJ + 1).Text
                                        End Select
                                    End With
                                Next
                                objUser.EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                                .Result.DataObjectV32.DeviceData.Authentication.UserCollection.Add(objUser)
                            End If
                        Next
                End Select
            Else
                ' BIN
                Select Case .Request.ImportItem
                    Case Constant.Fixed.EImportItem.ABBR
                        For intI = 0 To Me.lstData.Items.Count - 1
                            If Me.lstData.Items(intI).Text = SELECTED_TEXT_SELECT Then
                                ' For binary files, the object held in the row's Tag is added as
                                ' it is. No edit flag is set here, unlike the objects built from
                                ' file rows.
                                .Result.DataObjectV32.DeviceData.Address.AbbrCollection.Add(CType(Me.lstData.Items(intI).Tag, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr))
                            End If
                        Next
                    Case Constant.Fixed.EImportItem.TRACK
                        For intI = 0 To Me.lstData.Items.Count - 1
                            If Me.lstData.Items(intI).Text = SELECTED_TEXT_SELECT Then
                                .Result.DataObjectV32.DeviceData.Authentication.TrackCollection.Add(CType(Me.lstData.Items(intI).Tag, DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo))
                            End If
                        Next
                    Case Constant.Fixed.EImportItem.USER
                        For intI = 0 To Me.lstData.Items.Count - 1
                            If Me.lstData.Items(intI).Text = SELECTED_TEXT_SELECT Then
                                .Result.DataObjectV32.DeviceData.Authentication.UserCollection.Add(CType(Me.lstData.Items(intI).Tag, DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo))
                            End If
                        Next
                End Select
            End If

            ' 読込み自動変換の設定
            Select Case .Request.ImportItem
                Case Constant.Fixed.EImportItem.ABBR
                    ' The auto-conversion check states are recorded for abbreviation imports only.
                    .Result.AbbrAutoChange.NameMaxLength = Me.chkAutoChangeNameMaxLength_Acs.Checked
                    .Result.AbbrAutoChange.EmailExtraction = Me.chkAutoChangeEmailExtraction_Acs.Checked
                    .Result.AbbrAutoChange.FaxCut = Me.chkAutoChangeFaxCut_Acs.Checked
            End Select
        End With

    End Sub

    ' 取り込みボタン
    Private Sub btnImport_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport_Acs.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' When the count exceeds the limit, DialogResult None keeps the dialog open. Otherwise the
        ' result is filled and Yes closes it, which the Closing handler lets through without
        ' asking.
        If Me.chkImport = False Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        importDataSetting()

        Me.DialogResult = Windows.Forms.DialogResult.Yes

    End Sub

    ' 取り込み件数チェック
    Private Function chkImport() As Boolean
        With myFileImportData
            ' Compares the limit for the request's limit mode with the selected count shown in
            ' lblSelectCount_No. For list selection, ImportStartRow picks the start-row limit
            ' instead of the select-row limit. LIMIT_NO accepts any count. Example: with a limit
            ' of 100, 101 selected rows show the warning and return False, while 100 pass.
            Select Case .Request.ImportLimitSetting.Limit
                Case Constant.Fixed.ELimit.LIST_SELECT
                    If .SettingData.ImportStartRow = True Then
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
                Case Constant.Fixed.ELimit.LIMIT_YES
                    If .Request.ImportLimitSetting.LimitMaxRowCount < CInt(Me.lblSelectCount_No.Text) Then
                        MessageUtl.Warning(Me, String.Format(Me.myGetResource(18), .Request.ImportLimitSetting.LimitMaxRowCount))
                        Me.lstData.Focus()
                        Return False
                    End If
                Case Constant.Fixed.ELimit.LIMIT_NO
            End Select
        End With
        Return True
    End Function

    ' 戻るボタン
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack_Acs.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        ' Back stores the form position in AppSetting.Point and returns No, which the Closing
        ' handler lets through without asking.
        myFileImportData.AppSetting.Point = Me.Location
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    End Sub

    ' キャンセルボタン
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Cancel only closes the form; because DialogResult is then neither Yes nor No, the
        ' Closing handler asks for confirmation.
        Me.Close()
    End Sub

    ' ウィンドウクローズ
    Private Sub FFileImportSelectRecord_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Any close other than import (Yes) or back (No), including the window's close box, asks
        ' the confirmation question. Yes lets the form close with Cancel, and any other answer
        ' keeps the dialog open and active.
        If Me.DialogResult <> Windows.Forms.DialogResult.Yes And Me.DialogResult <> Windows.Forms.DialogResult.No Then
            If MessageUtl.Question(Me, myGetResource(17)) = System.Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If
    End Sub

    'アクティベート
    Private Sub FFileImportSelectRecord_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The list is built only on the first activation, so later activations keep the user's
        ' markers and sort state.
        If Me.myActivate = False Then
            Me.mySetting()
            Me.myActivate = True
        End If
    End Sub

    ' ヘルプリンク
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help file set in myInit, using the keyword configured for this form.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))
    End Sub

End Class
End Namespace
