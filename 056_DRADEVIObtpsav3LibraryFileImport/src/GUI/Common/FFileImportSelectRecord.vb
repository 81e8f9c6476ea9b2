' Shows the records read for a file import in a ListView, lets the user mark which rows to take,
' and writes the marked rows into the shared import data's Result before closing with
' DialogResult.Yes. The constructor only sets up the title, help and menu text; the list is built
' on first activation by mySetting, which calls initListView and then setListViewItem. Each row's
' status lives only in its first column's text (one of the SELECTED_TEXT_* markers). The select
' and unselect handlers, the duplicate check, the counters and the final copy in importDataSetting
' all read and write that text. The Import, Back and Cancel buttons choose the DialogResult, and
' the Closing handler asks for confirmation only when the result is neither Yes nor No.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace GUI.Common
Friend Class FFileImportSelectRecord
    Inherits Base.FDialog

    '*****メンバー変数*****
    Private myFileImportData As Data.CFileImportData

    ''' <summary>
    ''' Two-row snapshot rebuilt on each selection change: row 0 holds every list item's status text
    ''' and row 1 its first data column, which is used as the duplicate key. Index 1 of the second
    ''' dimension is the list item index.
    ''' </summary>
    Private mySelectAndKeys(,) As String

    ''' <summary>
    ''' Set once the first Activated event has run mySetting, so later activations (for example
    ''' after a message box or the close confirmation) do not rebuild the list.
    ''' </summary>
    Private myActivate As Boolean
    ''' <summary>
    ''' One flag per list column; True means the last sort of that column was ascending, so the next
    ''' click on it sorts descending.
    ''' </summary>
    Private mySortAscending() As Boolean

    '実行状態選択用
    Private SELECTED_TEXT_SELECT As String
    ''' <summary>
    ''' Status markers written to a row's first column. SELECT marks a row to import. UNSELECT is
    ''' blank, which matches the blank text new rows are added with, so every row starts unselected.
    ''' DUP_IN marks rows matching the request's key list; selection never changes them. DUP_ME
    ''' marks selected rows whose key repeats within the list. Only rows showing exactly SELECT are
    ''' counted and imported.
    ''' </summary>
    Private SELECTED_TEXT_UNSELECT As String
    Private SELECTED_TEXT_DUP_IN As String
    Private SELECTED_TEXT_DUP_ME As String

    '*****初期処理*****
    '
    '[FFileImportSelectRecord]
    '
    '   第１引数[objFileImportData] obj : プロパティよりセットされたファイル読込みデータクラスのオブジェクト
    '   
    '   機能：起動時処理を行う
    '   備考：
    '
    Public Sub New(ByVal objFileImportData As Data.CFileImportData)
        ' InitializeComponent must run before myInit, because myInit writes to controls that the
        ' designer code creates.
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        myFileImportData = objFileImportData
        ' myInit needs myFileImportData assigned first, since every setting it applies is read
        ' from that object.
        myInit()

    End Sub

    '*****メソッド*****
    '
    '[myInit]
    '
    '   機能：初期化処理
    '   備考：
    '
    Private Sub myInit()

        '明細行関連初期処理
        myFormResourceSetting(ToolTip1)
        ' The page position is shown as the current form count plus one over the configured
        ' maximum, inserted into a resource format. For example, with one earlier form and a
        ' maximum of 3, the text "2/3" is passed to String.Format.
        Text = String.Format(myGetResource(15), myFileImportData.Forms.Count + 1 & "/" & myFileImportData.AppSetting.FormMaxPage)

        'ヘルプ
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath

        myContextMenuResourceSetting(mnuSelect, "mnuSelect")

        ' Back is only usable when at least one earlier form is recorded in the shared Forms
        ' collection.
        btnBack_Acs.Enabled = (myFileImportData.Forms.Count > 0)

    End Sub

    '
    '[mySetting]
    '
    '   機能：起動時設定処理
    '   備考：
    '
    Private Sub mySetting()

        ' Runs once, from the first Activated event. The wait cursor and Refresh make the form
        ' paint before the list, which may be long, is filled.
        Cursor.Current = Cursors.WaitCursor
        Refresh()

        '選択状態選択用
        SELECTED_TEXT_SELECT = myGetResource(1)
        ' The unselected marker is blank. Items.Add("") in setListViewItem therefore creates rows
        ' that already read as unselected.
        SELECTED_TEXT_UNSELECT = ""
        SELECTED_TEXT_DUP_IN = myGetResource(3)
        SELECTED_TEXT_DUP_ME = myGetResource(4)

        '明細行初期化
        initListView()

        '明細行設定
        setListViewItem()

        '並び順番号
        ReDim mySortAscending(lstData.Columns.Count - 1)

        '読込みボタン
        btnImport_Acs.Enabled = False

        '選択ボタン制御
        setSelectEnabled()

        '名前ソートへの設定
        If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
            ' mySortAscending is resized after setListViewItem has created the columns, so it has
            ' exactly one flag per column. Presetting column 1 to True for non-address imports
            ' makes the first click on that column sort descending, as if it were already sorted
            ' ascending.
            mySortAscending(1) = True
        End If

        '自動変換チェックボックスの表示・非表示設定
        If myFileImportData.Request.AbbrRequestItems.AutoChange And
        myFileImportData.Request.ImportItem = EImportItem.ABBR AndAlso
        myFileImportData.SettingData.FileData.FileClass <> EFileClass.BIN Then

            '自動変換 使用
            grpAutoChange.Visible = True

            ' The auto-change group appears only when the request enables auto change, the import
            ' is for address entries and the file is not binary. Inside it, the send mode decides
            ' which of the two optional checkboxes stays visible.
            If myFileImportData.SettingData.AbbrSendModeSelected = Constant.FFixed.EAbbrSendMode.FAX Then

                'Faxの時はFaxカットのみ表示
                chkAutoChangeEmailExtraction_Acs.Visible = False
                ' With the email checkbox hidden, the fax checkbox moves up into its slot.
                With chkAutoChangeFaxCut_Acs
                    .Top = .Top - chkAutoChangeEmailExtraction_Acs.Height
                End With
                ' The group shrinks by the hidden checkbox's height and moves down by the same
                ' amount, so its bottom edge stays put. For example, top 100 and height 80 with a
                ' 20-pixel checkbox become top 120 and height 60, so the bottom stays at 180.
                With grpAutoChange
                    .Height = .Height - chkAutoChangeEmailExtraction_Acs.Height
                    .Top = .Top + chkAutoChangeEmailExtraction_Acs.Height
                End With

            Else

                'Faxの時以外はFaxカットを非表示
                chkAutoChangeFaxCut_Acs.Visible = False
                ' Same bottom-anchored shrink as in the fax branch, using the fax checkbox's
                ' height.
                With grpAutoChange
                    .Height = .Height - chkAutoChangeFaxCut_Acs.Height
                    .Top = .Top + chkAutoChangeFaxCut_Acs.Height
                End With

            End If

        End If

        ' Restores the normal cursor only after all controls have been laid out and repainted.
        Refresh()
        Cursor.Current = Cursors.Default

    End Sub

    '
    '[initListView]
    '
    '   機能：ListView の初期化
    '   備考：
    '
    Private Sub initListView()

        ' BeginUpdate and EndUpdate pause repainting while the list is reset.
        With lstData
            .BeginUpdate()
            .Items.Clear()
            ' Clear removes the columns as well as the items, so setListViewItem always adds its
            ' columns to an empty header.
            .Clear()

            .View = View.Details
            .MultiSelect = True
            .FullRowSelect = True
            .GridLines = True
            .AllowColumnReorder = False

            .HideSelection = False
            .HoverSelection = False

            ' Clickable headers are required for lstData_ColumnClick to fire and sort the list.
            .HeaderStyle = ColumnHeaderStyle.Clickable

            .EndUpdate()
        End With

    End Sub

    '
    '[setListViewItem]
    '
    '   機能：ListView の明細の設定
    '   備考：
    '
    Private Sub setListViewItem()

        Dim i As Integer
        Dim j As Integer
        Dim intItemCol As Integer

        Dim strValues() As String
        Dim J_work As Integer

        Dim blnKeyDataExist As Boolean

        Dim k As Integer
        Dim l As Integer
        Dim m As Integer
        Dim n As Integer

        With lstData

            .BeginUpdate()

            'インポートアイテムごとに表示項目を設定
            If myFileImportData.SettingData.FileData.FileClass = EFileClass.BIN Then
                'BINのときデバイスのデータを取込む(一覧の項目固定)

                .Columns.Add(myGetResource(5), 50, HorizontalAlignment.Left)

                ' For binary files the columns are fixed for each import type. Column 0 is always
                ' the status column, and data columns start at SubItems(1). The duplicate checks
                ' later compare against that first data column.
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        .Columns.Add(myGetResource(6), 110, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(7), 100, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(8), 150, HorizontalAlignment.Left)
                    Case EImportItem.TRACK
                        ' Track rows show either a single name column or a password column and an
                        ' info column, chosen by the request's TrackTypePassword flag. The data
                        ' loop below follows the same choice, so the cell count matches the
                        ' headers.
                        If Not myFileImportData.Request.TrackRequestItems.TrackTypePassword Then
                            '"トラック名"のとき
                            .Columns.Add(myGetResource(9), 350, HorizontalAlignment.Left)
                        Else
                            '"パスワード"のとき
                            .Columns.Add(myGetResource(10), 150, HorizontalAlignment.Left)
                            .Columns.Add(myGetResource(11), 150, HorizontalAlignment.Left)
                        End If
                    Case EImportItem.USER
                        .Columns.Add(myGetResource(12), 120, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(13), 200, HorizontalAlignment.Left)
                End Select

                'インポートアイテムごとにデータを設定
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        '宛先名
                        For Each objAbbr As Device.Address.CAbbr In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Address.AbbrCollection
                            ' Only entries whose send mode is one of the listed strings and is
                            ' enabled in the request's options get a row. Any other send-mode
                            ' string falls through the Select Case and is not listed.
                            Select Case objAbbr.SendConfiguration.AddressInfo.SendMode
                                Case "Email"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email Then
                                        '(メール)
                                        .Items.Add("")
                                        ' Each row gets a blank status, then the name, a resource
                                        ' label for the send mode, and the destination value for
                                        ' that mode.
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(myGetResource(19))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo)
                                        ' The device object is kept in Tag so that
                                        ' importDataSetting can copy the original object into the
                                        ' Result for binary files instead of rebuilding it.
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Fax"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Fax Then
                                        '(ファクス)
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(myGetResource(20))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Ifax"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IFax Then
                                        '(Ifax)
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(myGetResource(21))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Smb"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Smb Then
                                        '(ネットワークフォルダー)
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(myGetResource(22))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.SmbMode.Host)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "Ftp"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Ftp Then
                                        '(ＦＴＰサーバー)
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(myGetResource(23))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.FtpServerMode.User)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "IPAddressFax"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.IPAddressFax Then
                                        '(IP FAX)
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(myGetResource(24))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                                Case "SipFax"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.SipFax Then
                                        '(SIP FAX)
                                        .Items.Add("")
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.Name)
                                        .Items(.Items.Count - 1).SubItems.Add(myGetResource(25))
                                        .Items(.Items.Count - 1).SubItems.Add(objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber)
                                        .Items(.Items.Count - 1).Tag = objAbbr
                                    End If
                            End Select
                        Next

                    Case EImportItem.TRACK
                        'トラック
                        For Each objTrack As Device.UserAuth.CTrackInfo In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.TrackCollection
                            ' Every track in the collection is listed. Unlike address entries,
                            ' there is no filter.
                            .Items.Add("")
                            If Not myFileImportData.Request.TrackRequestItems.TrackTypePassword Then
                                .Items(.Items.Count - 1).SubItems.Add(objTrack.TrackSetting.TrackName)
                            Else
                                .Items(.Items.Count - 1).SubItems.Add(objTrack.TrackSetting.TrackPassword)
                                .Items(.Items.Count - 1).SubItems.Add(objTrack.TrackSetting.TrackInfo)
                            End If
                            .Items(.Items.Count - 1).Tag = objTrack
                        Next

                    Case EImportItem.USER
                        'ユーザー
                        For Each objUser As Device.UserAuth.CUserInfo In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.UserCollection
                            .Items.Add("")
                            .Items(.Items.Count - 1).SubItems.Add(objUser.AuthUserSetting.UserName)
                            .Items(.Items.Count - 1).SubItems.Add(objUser.AuthUserSetting.Address)
                            .Items(.Items.Count - 1).Tag = objUser
                        Next
                End Select

            Else
                'BIN以外のとき項目設定をもとに表示を設定

                .Columns.Add(myGetResource(5), 80, HorizontalAlignment.Left)

                ' Counts the item settings mapped to a file column (Column > -1). Only those get a
                ' list column, in item-setting order after the status column.
                intItemCol = 0
                For i = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                    If myFileImportData.SettingData.ItemSetting(i).Column > -1 Then
                        .Columns.Add(myFileImportData.SettingData.ItemSetting(i).Name, 80, HorizontalAlignment.Left)
                        intItemCol = intItemCol + 1
                    End If
                Next

                ' ReDim with an upper bound of intItemCol gives one slot for the status column
                ' (index 0, never assigned) plus one per mapped item. For example, 3 mapped items
                ' give indices 0 to 3. The same array is refilled for every file row.
                ReDim strValues(intItemCol)

                ' CsvData is indexed as (column, row). Rows run from the configured header start
                ' row to the last row in the second dimension.
                For j = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                    blnKeyDataExist = False
                    J_work = 0
                    For i = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                        If myFileImportData.SettingData.ItemSetting(i).Column > -1 Then

                            ' A search-key item is not taken from the file as is. Its value is
                            ' passed through GetSearchKey, or through GetYomigana when IsYOMIKANA
                            ' is set, together with the form handle and the IsJapan flag.
                            If myFileImportData.SettingData.ItemSetting(i).Items = EItems.ABBR_SERCHKEY Then
                                '検索キー
                                If myFileImportData.Request.CommonSetting.IsYOMIKANA Then
                                    '名前(よみ)
                                    strValues(J_work + 1) = Utility.CommonUtl.GetYomigana(Me.Handle, myFileImportData.SettingData.FileData.CsvData(myFileImportData.SettingData.ItemSetting(i).Column, j), myFileImportData.Request.CommonSetting.IsJapan)
                                Else
                                    strValues(J_work + 1) = Utility.CommonUtl.GetSearchKey(Me.Handle, myFileImportData.SettingData.FileData.CsvData(myFileImportData.SettingData.ItemSetting(i).Column, j), myFileImportData.Request.CommonSetting.IsJapan)
                                End If
                            Else
                                strValues(J_work + 1) = myFileImportData.SettingData.FileData.CsvData(myFileImportData.SettingData.ItemSetting(i).Column, j)
                            End If

                            '[メッセージ]少なくとも１つキーアイテムが空の行は空白にする　"少なくとも１つはキーになる項目の値が必須"　""
                            If strValues(J_work + 1) <> "" And IsKeyItem(i) Then
                                ' A row is kept only if at least one key item, as decided by
                                ' IsKeyItem, has a non-empty value. For example, an address row
                                ' with a name but empty email, fax and Ifax cells is dropped.
                                blnKeyDataExist = True
                            End If
                            J_work = J_work + 1

                        End If
                    Next
                    ' Rows without any key value are skipped entirely, so the record count label
                    ' shows only listed rows.
                    If blnKeyDataExist Then
                        .Items.Add(New ListViewItem(strValues))
                    End If
                Next

            End If

            '選択状態の初期化

            If .Items.Count > 0 Then
                ' Selecting the first row lets setSelectEnabled, called next in mySetting, enable
                ' the Select button as soon as the dialog opens.
                .Items(0).Selected = True
            End If

            'トラック名(重複行分)
            With myFileImportData.Request
                ' Track and user rows whose first data column equals an entry in the request's key
                ' list are marked DUP_IN. That marker is never overwritten by selection, so those
                ' rows can never be imported. The inner loop stops at the first match.
                If .ImportItem = EImportItem.TRACK And Not .TrackRequestItems.KeyList Is Nothing Then
                    For j = 0 To lstData.Items.Count - 1
                        For k = 0 To .TrackRequestItems.KeyList.Count - 1
                            If lstData.Items(j).SubItems(1).Text = CStr(.TrackRequestItems.KeyList(k)) Then
                                lstData.Items(j).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next
                    Next
                End If
                'ユーザ(重複行分)
                If .ImportItem = EImportItem.USER And Not .UserRequestItems.KeyList Is Nothing Then
                    For j = 0 To lstData.Items.Count - 1
                        For k = 0 To .UserRequestItems.KeyList.Count - 1
                            If lstData.Items(j).SubItems(1).Text = CStr(.UserRequestItems.KeyList(k)) Then
                                lstData.Items(j).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next
                    Next
                End If
            End With

            ' Binary imports keep their fixed widths; file imports, which use a placeholder width
            ' of 80, are resized.
            If myFileImportData.SettingData.FileData.FileClass <> EFileClass.BIN Then
                '列幅調整
                For n = 0 To .Columns.Count - 1
                    ' A width of -2 tells the ListView to size the column automatically to its
                    ' header.
                    .Columns(n).Width = -2
                Next
            End If

            .EndUpdate()

            ' The selection is set again after EndUpdate, before focus is given to the list.
            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If
            btnSelect_Acs.Focus()
            .Focus()

            'レコード件数
            lblListCount_No.Text = .Items.Count.ToString


        End With

    End Sub

    '
    '[IsKeyItem]
    '
    '   機能：キーになる項目かどうかの判断を行う
    '   備考：
    '
    '   第１引数[intCol]           : 処理の対象となる項目の項目設定上のインデックス
    '   戻り値[Boolean]            : True  = キーになる項目  
    '                                False = キーにならない項目
    Private Function IsKeyItem(ByVal intCol As Integer) As Boolean

        With myFileImportData

            ' intCol is an index into ItemSetting, not a list column. Address entries are keyed by
            ' email, fax or Ifax; tracks by name or password, depending on TrackTypePassword;
            ' users by name. Any other combination is not a key.
            Select Case .Request.ImportItem

                Case EImportItem.ABBR
                    Select Case .SettingData.ItemSetting(intCol).Items
                        Case EItems.ABBR_EMAIL, EItems.ABBR_FAX, EItems.ABBR_IFAX
                            Return True
                    End Select

                Case EImportItem.TRACK
                    If Not .Request.TrackRequestItems.TrackTypePassword Then
                        If .SettingData.ItemSetting(intCol).Items = EItems.TRACK_NAME Then
                            Return True
                        End If
                    Else
                        If .SettingData.ItemSetting(intCol).Items = EItems.TRACK_PASSWORD Then
                            Return True
                        End If
                    End If

                Case EImportItem.USER
                    If .SettingData.ItemSetting(intCol).Items = EItems.USER_NAME Then
                        Return True
                    End If

            End Select

        End With

        Return False

    End Function

    '
    '[lstData_ColumnClick]
    '
    '   機能：ListView のヘッダークリック時の処理 (データの並び順を入替える)
    '   備考：
    '
    Private Sub lstData_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstData.ColumnClick

        ' Any exception while sorting is caught and only the cursor is restored, so a failed sort
        ' leaves the list in its current order.
        Try
            Cursor.Current = Cursors.WaitCursor

            ' The clicked column's flag toggles and all other flags reset. For example, clicking
            ' column 2 twice sorts it ascending and then descending; then clicking column 3 and
            ' back on column 2 starts again with ascending.
            For i As Integer = 0 To lstData.Columns.Count - 1
                If i = e.Column Then
                    ' Setting ListViewItemSorter gives the list a comparer for the clicked column;
                    ' the explicit Sort call below then reorders the rows.
                    If Not mySortAscending(i) Then
                        lstData.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                        mySortAscending(i) = True
                    Else
                        lstData.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                        mySortAscending(i) = False
                    End If
                Else
                    mySortAscending(i) = False
                End If
            Next i

            lstData.Sort()

            Cursor.Current = Cursors.Default

        Catch ex As Exception
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    '
    '[lstData_DoubleClick]
    '
    '   機能：ListView ダブルクリック時の処理 (「選択」ボタン/「解除」ボタン機能 相当)
    '   備考：
    '
    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick

        ' The first selected row decides what a double click does for the whole selection.
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        ' If the first selected row is unselected, all selected rows become selected; otherwise
        ' they become unselected. A DUP_IN row is not blank, so it leads to unselect, and its own
        ' marker stays unchanged.
        setListViewSelected(lstData.Items(lstData.SelectedIndices(0)).Text = SELECTED_TEXT_UNSELECT)

    End Sub

    '
    '[btnSelect_Acs_Click]
    '
    '   機能：ListView の「選択」ボタン押下時の処理
    '   備考：
    '
    Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click

        ' Focus goes back to the list so keyboard selection can continue after the button click.
        setListViewSelected(True)
        lstData.Focus()

    End Sub

    '
    '[btnUnSelect_Acs_Click]
    '
    '   機能：ListView の「解除」ボタン押下時の処理
    '   備考：
    '
    Private Sub btnUnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click

        setListViewSelected(False)
        lstData.Focus()

    End Sub

    '
    '[mnuSelect_Select_Click]
    '
    '   機能：ListView の行の選択を設定するボタン押下時の処理
    '   備考：
    '
    Private Sub mnuSelect_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect_Select.Click

        setListViewSelected(True)

    End Sub

    '
    '[mnuSelect_UnSelect_Click]
    '
    '   機能：ListView の行の選択を解除するボタン押下時の処理
    '   備考：
    '
    Private Sub mnuSelect_UnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect_UnSelect.Click

        setListViewSelected(False)

    End Sub

    '
    '[setListViewSelected]
    '
    '   機能：ListView の選択状態の設定（「選択」ボタン/「解除」ボタン共通処理）
    '   備考：
    '
    '   第１引数[blnSelect] bln  = True : 選択時の処理 (False : 解除時)
    '
    Private Sub setListViewSelected(ByVal blnSelect As Boolean)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim SelectedCount As Integer

        ' Exiting when nothing is selected also guarantees that the list has at least one item
        ' before mySelectAndKeys is resized below.
        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        For i = 0 To lstData.SelectedIndices.Count - 1
            With lstData.Items(lstData.SelectedIndices(i))
                ' Rows marked DUP_IN are never changed, whichever action is requested.
                If .Text <> SELECTED_TEXT_DUP_IN Then
                    If blnSelect = True Then
                        .Text = SELECTED_TEXT_SELECT
                    Else
                        .Text = SELECTED_TEXT_UNSELECT
                    End If
                End If
            End With
        Next i

        '重複数
        If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
            ' Duplicate checks apply only to track and user imports. Earlier DUP_ME marks are
            ' first turned back into SELECT, so that duplicates are recomputed from the current
            ' selection alone.
            For j = 0 To lstData.Items.Count - 1
                With lstData.Items(j)
                    If .Text = SELECTED_TEXT_DUP_ME Then
                        .Text = SELECTED_TEXT_SELECT
                    End If
                End With
            Next
            ' The status and key of every row are copied into mySelectAndKeys, and the pairwise
            ' comparison below runs on that copy.
            ReDim mySelectAndKeys(1, lstData.Items.Count - 1)
            '重複キーごとの件数のために選択状態とキーの状態を配列に設定
            For j = 0 To lstData.Items.Count - 1
                mySelectAndKeys(0, j) = lstData.Items(j).SubItems(0).Text
                mySelectAndKeys(1, j) = lstData.Items(j).SubItems(1).Text
            Next
            ' Every selected row is compared with every later row that is SELECT or DUP_ME. Rows
            ' with equal keys are both marked DUP_ME. For example, with three selected rows keyed
            ' "x", "x" and "y", the two "x" rows become DUP_ME and only the "y" row stays SELECT,
            ' giving a count of 1.
            For j = 0 To lstData.Items.Count - 1
                If mySelectAndKeys(0, j) = SELECTED_TEXT_SELECT Then
                    For k = j + 1 To lstData.Items.Count - 1
                        ' Including DUP_ME here catches a third or later copy of a key. For
                        ' example, with three selected "x" rows, row 0 is paired with row 1 and
                        ' then with row 2, so all three are marked.
                        If mySelectAndKeys(0, k) = SELECTED_TEXT_SELECT Or mySelectAndKeys(0, k) = SELECTED_TEXT_DUP_ME Then
                            If mySelectAndKeys(1, j) = mySelectAndKeys(1, k) Then
                                '重複
                                mySelectAndKeys(0, j) = SELECTED_TEXT_DUP_ME
                                mySelectAndKeys(0, k) = SELECTED_TEXT_DUP_ME
                                lstData.Items(j).Text = SELECTED_TEXT_DUP_ME
                                lstData.Items(k).Text = SELECTED_TEXT_DUP_ME
                            End If
                        End If
                    Next k
                End If
            Next
        End If

        ' Only exact SELECT rows are counted. DUP_ME and DUP_IN rows are excluded from the count,
        ' and for the same reason importDataSetting does not copy them.
        For m = 0 To lstData.Items.Count - 1
            If lstData.Items(m).Text = SELECTED_TEXT_SELECT Then
                SelectedCount = SelectedCount + 1
            End If
        Next

        lblSelectCount_No.Text = SelectedCount.ToString
        ' The count label is also the value chkImport parses with CInt. Import is enabled only
        ' after this method has written it, so chkImport never reads a stale value.
        btnImport_Acs.Enabled = (SelectedCount > 0)

        ' The button states are refreshed after the statuses change, so Select and Unselect
        ' reflect the new statuses of the selected rows.
        setSelectEnabled()

        Cursor.Current = Cursors.Default

    End Sub

    '
    '[setSelectEnabled]
    '
    '   機能：ListView の「選択」ボタン/「解除」ボタンの有効状態を設定
    '   備考：
    '
    Private Sub setSelectEnabled()

        Dim blnSelected As Boolean
        Dim blnUnSelected As Boolean

        Dim i As Integer

        ' With nothing selected, both buttons and both menu items are disabled.
        If lstData.SelectedIndices.Count < 1 Then
            btnSelect_Acs.Enabled = False
            btnUnSelect_Acs.Enabled = False
            mnuSelect_Select.Enabled = False
            mnuSelect_UnSelect.Enabled = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        With lstData
            ' Select is enabled if any selected row is blank, and Unselect if any selected row is
            ' SELECT or DUP_ME. A selection made only of DUP_IN rows enables neither.
            For i = 0 To .SelectedIndices.Count - 1
                With .SelectedItems(i)
                    If Not blnUnSelected AndAlso .Text = SELECTED_TEXT_UNSELECT Then blnUnSelected = True
                    If Not blnSelected AndAlso (.Text = SELECTED_TEXT_SELECT Or .Text = SELECTED_TEXT_DUP_ME) Then blnSelected = True
                End With
            Next
        End With
        ' The context menu items mirror the buttons, so the keyboard, mouse and menu paths offer
        ' the same actions.
        btnSelect_Acs.Enabled = blnUnSelected
        btnUnSelect_Acs.Enabled = blnSelected
        mnuSelect_Select.Enabled = blnUnSelected
        mnuSelect_UnSelect.Enabled = blnSelected

        Cursor.Current = Cursors.Default

    End Sub

    '
    '[lstData_KeyUp]
    '
    '   機能：ListView でキー入力が解放されたときの処理
    '   備考：
    '
    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp

        Dim p As Point

        '選択状態制御
        setSelectEnabled()

        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        Select Case e.KeyCode
            ' The Apps (context menu) key opens the menu 10 pixels inside the first selected row.
            ' The clamping below keeps the point within the list vertically: first at most the
            ' height minus 20, then at least 20, so the lower bound wins on a very short list.
            Case Keys.Apps
                '座標取得
                p.X = lstData.Items(lstData.SelectedIndices(0)).Bounds.X + 10
                p.Y = lstData.Items(lstData.SelectedIndices(0)).Bounds.Y + 10

                ' For example, on a list 200 pixels high, a row at Y = 250 gives a menu Y of 180.
                If p.Y > lstData.Size.Height - 20 Then
                    p.Y = lstData.Size.Height - 20
                End If
                If p.X < 0 Then
                    p.X = 0
                End If
                If p.Y < 20 Then
                    p.Y = 20
                End If

                'メニュー表示
                mnuSelect.Show(lstData, p)


        End Select

    End Sub

    '
    '[lstData_MouseUp]
    '
    '   機能：ListView でクリック解放時の処理
    '   備考：
    '
    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp

        Dim p As Point

        '選択状態制御
        setSelectEnabled()

        If lstData.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        ' setSelectEnabled has already run above, so the menu items match the current selection
        ' when a right click opens the menu at the cursor plus 10 pixels.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'メニュー表示
            p.X = e.X + 10
            p.Y = e.Y + 10
            mnuSelect.Show(lstData, p)
        End If

    End Sub

    '
    '[importDataSetting]
    '
    '   機能：インポートデータ(一覧で選択されているデータのみ)情報の設定
    '   備考：
    '
    Private Sub importDataSetting()

        Dim intR As Integer

        Dim blnName As Boolean
        Dim i As Integer

        Dim intRow As Integer

        'BINデータのコピー
        If myFileImportData.SettingData.FileData.FileClass = EFileClass.BIN Then
            'BINのとき
            Select Case myFileImportData.Request.ImportItem
                ' For binary files the device objects kept in each selected row's Tag are added to
                ' the matching Result collection. Rows that are not exactly SELECT are skipped.
                Case EImportItem.ABBR
                    For j As Integer = 0 To lstData.Items.Count - 1
                        If lstData.Items(j).Text = SELECTED_TEXT_SELECT Then
                            myFileImportData.Result.DataObjectV31.DeviceData.Address.AbbrCollection.Add(CType(lstData.Items(j).Tag, Device.Address.CAbbr))
                        End If
                    Next
                Case EImportItem.TRACK
                    For i = 0 To lstData.Items.Count - 1
                        If lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                            myFileImportData.Result.DataObjectV31.DeviceData.Authentication.TrackCollection.Add(CType(lstData.Items(i).Tag, Device.UserAuth.CTrackInfo))
                        End If
                    Next
                Case EImportItem.USER
                    For intR = 0 To lstData.Items.Count - 1

                        If lstData.Items(intR).Text = SELECTED_TEXT_SELECT Then
                            myFileImportData.Result.DataObjectV31.DeviceData.Authentication.UserCollection.Add(CType(lstData.Items(intR).Tag, Device.UserAuth.CUserInfo))
                        End If
                    Next

            End Select

        Else

            'BINデータ以外のコピー
            Select Case myFileImportData.Request.ImportItem
                Case EImportItem.ABBR

                    ' For file imports a new object is built for each SELECT row from the row's
                    ' cells and then appended to the Result.
                    For intRow = 0 To lstData.Items.Count - 1

                        If lstData.Items(intRow).Text = SELECTED_TEXT_SELECT Then

                            Dim objWk As New Device.Address.CAbbr
                            Dim blnNameExist As Boolean
                            Dim blnSerchKey As Boolean

                            blnNameExist = False
                            blnSerchKey = False

                            '検索キーの存在チェック
                            For intCol As Integer = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)

                                ' This pass only records whether any item setting is a search-key
                                ' item; it does not check whether that item is mapped. The result
                                ' decides whether the name is used to generate a search key.
                                Select Case myFileImportData.SettingData.ItemSetting(intCol).Items
                                    Case EItems.ABBR_SERCHKEY
                                        blnSerchKey = True
                                End Select

                            Next

                            ' Each item setting at index intCol is read from SubItems(intCol + 1),
                            ' since list column 0 is the status column. When several send-mode
                            ' items are present, the last one in item-setting order decides
                            ' SendMode.
                            For intCol As Integer = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                                Select Case myFileImportData.SettingData.ItemSetting(intCol).Items
                                    Case EItems.ABBR_NAME
                                        blnNameExist = True
                                        ' When there is no search-key item and IsYOMIKANA is off,
                                        ' the search key is generated from the name. With
                                        ' IsYOMIKANA on, no search key is set in this case.
                                        objWk.Name = lstData.Items(intRow).SubItems(intCol + 1).Text
                                        If Not blnSerchKey AndAlso Not myFileImportData.Request.CommonSetting.IsYOMIKANA Then
                                            objWk.SearchKey = Utility.CommonUtl.GetSearchKey(Me.Handle, objWk.Name, myFileImportData.Request.CommonSetting.IsJapan)
                                        End If
                                    Case EItems.ABBR_EMAIL
                                        objWk.SendConfiguration.AddressInfo.SendMode = "Email"
                                        objWk.SendConfiguration.AddressInfo.EmailMode.ToInfo = lstData.Items(intRow).SubItems(intCol + 1).Text
                                    Case EItems.ABBR_FAX
                                        objWk.SendConfiguration.AddressInfo.SendMode = "Fax"
                                        objWk.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = lstData.Items(intRow).SubItems(intCol + 1).Text
                                    Case EItems.ABBR_IFAX
                                        objWk.SendConfiguration.AddressInfo.SendMode = "Ifax"
                                        objWk.SendConfiguration.AddressInfo.IfaxMode.ToInfo = lstData.Items(intRow).SubItems(intCol + 1).Text
                                    Case EItems.ABBR_SERCHKEY
                                        '検索キー
                                        objWk.SearchKey = lstData.Items(intRow).SubItems(intCol + 1).Text
                                    Case Else
                                        Continue For
                                End Select

                            Next

                            '名前が存在しない場合
                            If Not blnNameExist AndAlso Not blnSerchKey Then
                                ' When neither a name item nor a search-key item exists, the
                                ' search key is still set, from GetSearchKey called with an empty
                                ' string.
                                objWk.SearchKey = Utility.CommonUtl.GetSearchKey(Me.Handle, "", myFileImportData.Request.CommonSetting.IsJapan)
                            End If

                            ' Marking the new object as Appended sets its edit flag before it is
                            ' added to the Result collection.
                            objWk.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended

                            myFileImportData.Result.DataObjectV31.DeviceData.Address.AbbrCollection.Add(objWk)

                        End If

                    Next

                Case EImportItem.TRACK

                    For intRow = 0 To lstData.Items.Count - 1

                        If lstData.Items(intRow).Text = SELECTED_TEXT_SELECT Then
                            Dim objWk As New Device.UserAuth.CTrackInfo

                            ' Track fields are filled from SubItems(intCol + 1) for each item
                            ' setting; other item types are ignored. The new object is marked
                            ' Appended before it is added.
                            For intCol As Integer = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)

                                Select Case myFileImportData.SettingData.ItemSetting(intCol).Items
                                    Case EItems.TRACK_NAME
                                        objWk.TrackSetting.TrackName = lstData.Items(intRow).SubItems(intCol + 1).Text
                                    Case EItems.TRACK_PASSWORD
                                        objWk.TrackSetting.TrackPassword = lstData.Items(intRow).SubItems(intCol + 1).Text
                                    Case EItems.TRACK_INFO
                                        objWk.TrackSetting.TrackInfo = lstData.Items(intRow).SubItems(intCol + 1).Text
                                    Case Else
                                        Continue For
                                End Select

                            Next

                            objWk.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended

                            myFileImportData.Result.DataObjectV31.DeviceData.Authentication.TrackCollection.Add(objWk)

                        End If


                    Next

                Case EImportItem.USER

                    For intR = 0 To lstData.Items.Count - 1

                        If lstData.Items(intR).Text = SELECTED_TEXT_SELECT Then
                            ' User name, password, email and track are taken from SubItems(intCol
                            ' + 1); other item settings are ignored.
                            Dim objWk As New Device.UserAuth.CUserInfo

                            For intCol As Integer = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)

                                Select Case myFileImportData.SettingData.ItemSetting(intCol).Items
                                    Case EItems.USER_NAME
                                        objWk.AuthUserSetting.UserName = lstData.Items(intR).SubItems(intCol + 1).Text
                                    Case EItems.USER_PASSWORD
                                        objWk.AuthUserSetting.Password = lstData.Items(intR).SubItems(intCol + 1).Text
                                    Case EItems.USER_EMAIL
                                        objWk.AuthUserSetting.Address = lstData.Items(intR).SubItems(intCol + 1).Text
                                    Case EItems.USER_TRACK
                                        objWk.AuthUserSetting.TrackName = lstData.Items(intR).SubItems(intCol + 1).Text
                                    Case Else
                                        Continue For
                                End Select

                            Next

                            objWk.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended

                            myFileImportData.Result.DataObjectV31.DeviceData.Authentication.UserCollection.Add(objWk)

                        End If

                    Next

            End Select

        End If

        '名前前文字数制限カットチェックボックス
        Select Case myFileImportData.Request.ImportItem
            ' The three auto-change checkbox states are copied to the Result for address imports,
            ' including boxes that mySetting hid, which are then read as they stand.
            Case EImportItem.ABBR
                myFileImportData.Result.AbbrAutoChange.NameMaxLength = chkAutoChangeNameMaxLength_Acs.Checked
                myFileImportData.Result.AbbrAutoChange.EmailExtraction = chkAutoChangeEmailExtraction_Acs.Checked
                myFileImportData.Result.AbbrAutoChange.FaxCut = chkAutoChangeFaxCut_Acs.Checked
        End Select

    End Sub

    '
    '[btnImport_Acs_Click]
    '
    '   機能：「読込み」ボタン押下時の処理
    '   備考：
    '
    Private Sub btnImport_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport_Acs.Click

        Cursor.Current = Cursors.WaitCursor

        ' On a failed limit check the form's DialogResult is reset to None, so the modal dialog
        ' stays open and the user can change the selection.
        If Not chkImport() Then
            Cursor.Current = Cursors.Default
            DialogResult = DialogResult.None
            Exit Sub
        End If
        ' The Result is filled before DialogResult is set to Yes. Setting it closes the dialog,
        ' and the Closing handler lets Yes through without asking.
        importDataSetting()

        'Result セット

        Me.DialogResult = DialogResult.Yes

    End Sub

    '
    '[chkImport]
    '
    '   機能：変換処理直前チェック
    '   備考：
    '
    '   戻り値[Boolean]: True       = OK
    '                    False      = キャンセル
    Private Function chkImport() As Boolean

        With myFileImportData

            ' The selected count is checked against the request's limit mode. LIST_SELECT uses
            ' ListStartRowCount or ListSelectRowCount depending on SettingData.ImportStartRow,
            ' LIMIT_YES uses LimitMaxRowCount, and LIMIT_NO always passes.
            Select Case .Request.ImportLimitSetting.Limit

                Case ELimit.LIST_SELECT
                    If .SettingData.ImportStartRow Then
                        ' The check fails only when the limit is strictly below the count. For
                        ' example, with a limit of 100, 100 selected rows pass and 101 raise the
                        ' warning with the limit shown in the message.
                        If .Request.ImportLimitSetting.ListStartRowCount < CInt(lblSelectCount_No.Text) Then
                            Library.FileImportLibV31.Utility.MessageUtl.Warning(Me, String.Format(myGetResource(18), .Request.ImportLimitSetting.ListStartRowCount))
                            lstData.Focus()
                            Return False
                        End If
                    Else
                        If .Request.ImportLimitSetting.ListSelectRowCount < CInt(lblSelectCount_No.Text) Then
                            Library.FileImportLibV31.Utility.MessageUtl.Warning(Me, String.Format(myGetResource(18), .Request.ImportLimitSetting.ListSelectRowCount))
                            lstData.Focus()
                            Return False
                        End If
                    End If

                Case ELimit.LIMIT_YES
                    If .Request.ImportLimitSetting.LimitMaxRowCount < CInt(lblSelectCount_No.Text) Then
                        Library.FileImportLibV31.Utility.MessageUtl.Warning(Me, String.Format(myGetResource(18), .Request.ImportLimitSetting.LimitMaxRowCount))
                        lstData.Focus()
                        Return False
                    End If

                Case ELimit.LIMIT_NO

            End Select

        End With

        Return True

    End Function

    '
    '[btnBack_Acs_Click]
    '
    '   機能：「<戻る」ボタン押下時の処理
    '   備考：
    '
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        ' DialogResult No closes the dialog without the cancel question. The form's current
        ' position is stored in the shared AppSetting.Point.
        DialogResult = DialogResult.No
        myFileImportData.AppSetting.Point = MyBase.Location
        Cursor.Current = Cursors.WaitCursor
    End Sub

    '
    '[btnCancel_Click]
    '
    '   機能：「Cancel」ボタン押下時の処理
    '   備考：
    '
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Close raises Closing with DialogResult still None, so the user is asked to confirm the
        ' cancel. The title bar close button takes the same path.
        Me.Close()

    End Sub

    '
    '[FFileImportSelectRecord_Closing]
    '
    '   機能：画面の閉じるイベント(キャンセル確認メッセージ表示)
    '   備考：
    '
    Private Sub FFileImportSelectRecord_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Only results other than Yes (Import) and No (Back) count as cancelling.
        If Not DialogResult = DialogResult.Yes And Not DialogResult = DialogResult.No Then
            'ダイアログの表示結果が「はい、いいえ」でないときはキャンセル扱い
            If Utility.MessageUtl.Question(Me, myGetResource(17)) = DialogResult.Yes Then
                ' When the user confirms, the form's DialogResult becomes Cancel.
                e.Cancel = False
                DialogResult = DialogResult.Cancel
            Else
                ' When the user declines, the close is cancelled and the form is reactivated. The
                ' myActivate guard stops that from rebuilding the list.
                e.Cancel = True
                Activate()
            End If
        End If
    End Sub

    '
    '[FFileImportSelectRecord_Activated]
    '
    '   機能：画面表示時の初期化処理
    '   備考：
    '
    Private Sub FFileImportSelectRecord_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' mySetting runs only on the first activation, once the form is being shown, and later
        ' activations return here.
        If myActivate Then
            Exit Sub
        End If
        mySetting()
        myActivate = True

    End Sub

    '
    '[lnkHelp_LinkClicked]
    '
    '   機能：ヘルプ表示
    '   備考：
    '
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        ' Opens the help file path set in myInit, using the help keyword registered for this form
        ' in HelpProvider1.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))

    End Sub

End Class
End Namespace
