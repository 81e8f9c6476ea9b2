' Shows the records of an import file in a list so the user can pick which ones to import, then
' writes the picked records into the shared import data's Result. Columns and rows are built once,
' on the first activation, either from device objects read from a .bin file or from the mapped
' columns of a CSV/TSV grid. The first column of each row holds a text marker for its state:
' selected, unselected, already present, or duplicated among the selections. Select and unselect
' commands from the buttons, the context menu and double-click rewrite those markers, recount the
' selections and re-enable the controls. Import checks the row limit, converts every selected row
' into a device object and closes with Yes; Back closes with No, and any other close asks for
' confirmation.
Imports System.Windows.Forms.ListView

Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Data.CFileImportData
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant

Imports dvc = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace GUI.Common
''' <summary>
''' A dialog page built on FDialog that takes its texts, tooltips and context-menu resources from
''' inherited helpers such as myGetResource. All of its input and output passes through one
''' CFileImportData object.
''' </summary>
Friend Class FFileImportSelectRecord
    Inherits DRADEVIO.bt.psa.v3.Library.FileImportLibV30.GUI.Base.FDialog

#Region "メンバー変数定義"

    ''' <summary>
    ''' Shared import state handed in by the constructor: the request (item kind, limits, key
    ''' lists), the parsed file with its settings, the page list and the Result collections this
    ''' form fills on import.
    ''' </summary>
    Private myFileImportData As Data.CFileImportData
    ''' <summary>
    ''' Snapshot built by setListViewSelected. Row 0 holds each list row's state marker and row 1
    ''' its first data column, which is the key compared when looking for duplicates among selected
    ''' rows.
    ''' </summary>
    Private mySelectAndKeys(,) As String
    ''' <summary>
    ''' False until the first Activated event has run mySetting, so that the one-time setup is not
    ''' repeated each time the form regains focus.
    ''' </summary>
    Private myActivate As Boolean

    ''' <summary>ソート順記録</summary>
    ''' <remarks></remarks>
    Private mySortAscending() As Boolean

#Region "共通定数定義"

    ''' <summary>
    ''' Row-state markers written into the first list column. They are loaded in mySetting, so they
    ''' stay Nothing until the first activation. DUP_IN marks rows whose key is in the request's key
    ''' list, and such rows can never be toggled. DUP_ME marks selected rows that share a key with
    ''' another selected row. Only rows carrying the SELECT marker are counted and imported.
    ''' </summary>
    Private SELECTED_TEXT_SELECT As String
    Private SELECTED_TEXT_UNSELECT As String
    Private SELECTED_TEXT_DUP_IN As String
    Private SELECTED_TEXT_DUP_ME As String

#End Region


#End Region

#Region "初期処理"
    ''' <summary>
    ''' コンストラクタ 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal objFileImportData As Data.CFileImportData)
        '初期処理
        MyBase.New()
        InitializeComponent()

        '引数保管
        myFileImportData = objFileImportData

        '追加初期処理 
        myInit()
    End Sub

    ''' <summary>
    ''' 追加初期処理 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        
        'ウィンドウTips・カーソル　リソース設定
        Me.myFormResourceSetting(ToolTip1)

        ' The title shows the page position. With two earlier pages in Forms and FormMaxPage 4,
        ' the formatted argument is 3/4.
        Me.Text = String.Format(Me.myGetResource(15), _
                                myFileImportData.Forms.Count + 1 & "/" & myFileImportData.AppSetting.FormMaxPage)

        ' Help表示設定
        HelpProvider1.HelpNamespace = myFileImportData.Request.CommonSetting.HelpPath
        'コンテキストメニュー　リソース設定
        Me.myContextMenuResourceSetting(mnuSelect, "mnuSelect")

        ' Back is possible only when an earlier page exists in Forms, so the first page shows it
        ' disabled.
        btnBack_Acs.Enabled = myFileImportData.Forms.Count > 0

    End Sub

    ''' <summary>
    ''' フォーム設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mySetting()
        'カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor
        ' Repaints before the slow list building, so the form and the wait cursor are drawn while
        ' it runs.
        Me.Refresh()

        ' 共通定数取得
        SELECTED_TEXT_SELECT = Me.myGetResource(1)
        ' Matches the first-column text that setListViewItem gives .bin rows, so those rows start
        ' unselected and count as targets for the Select command.
        SELECTED_TEXT_UNSELECT = ""
        ' The markers are loaded before the list is filled because setListViewItem writes DUP_IN
        ' into rows whose key appears in the request's key list.
        SELECTED_TEXT_DUP_IN = Me.myGetResource(3)
        SELECTED_TEXT_DUP_ME = Me.myGetResource(4)

        ' リストビュー項目設定
        initListView()
        ' Columns are added here after initListView cleared them, so the sort array sized below
        ' matches the final column count.
        setListViewItem()

        ' One flag per column, all False at first, meaning the first click on a column sorts it
        ' ascending.
        ReDim mySortAscending(lstData.Columns.Count - 1)
        ' Import stays disabled until setListViewSelected counts at least one selected row.
        btnImport_Acs.Enabled = False

        ' Sets Select/Unselect availability from the row that setListViewItem left highlighted.
        setSelectEnabled()

        'ソート方法の設定 2006/11/13
        If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then
            ' For every item kind except ABBR, column 1 is flagged as already ascending, so the
            ' first click on that column sorts it descending.
            mySortAscending(1) = True
        End If

        'カギカッコE_Mail自動変換処理
        If myFileImportData.Request.AbbrRequestItems.AutoChange = True And _
            (myFileImportData.Request.ImportItem = EImportItem.ABBR) Then

            ' The auto-change options appear only for CSV/TSV abbreviation imports when AutoChange
            ' is requested. For .bin files the group is not touched.
            If myFileImportData.SettingData.FileData.FileClass <> EFileClass.BIN Then
                '設定項目を表示
                grpAutoChange.Visible = True
                ' In FAX send mode the e-mail option is hidden and the fax option moves up into
                ' its place. The group shrinks by that height and moves down by the same amount,
                ' so its bottom edge stays put. Example: a 20-pixel checkbox gives the group Top +
                ' 20 and Height - 20.
                If myFileImportData.SettingData.AbbrSendModeSelected = FFixed.EAbbrSendMode.FAX Then
                    chkAutoChangeEmailExtraction_Acs.Visible = False
                    chkAutoChangeFaxCut_Acs.Top = chkAutoChangeFaxCut_Acs.Top - chkAutoChangeEmailExtraction_Acs.Height
                    grpAutoChange.Height = grpAutoChange.Height - chkAutoChangeEmailExtraction_Acs.Height
                    grpAutoChange.Top = grpAutoChange.Top + chkAutoChangeEmailExtraction_Acs.Height
                Else
                    ' Any other send mode hides the fax option instead. The group again shrinks
                    ' and moves down by the hidden checkbox's height, keeping its bottom edge
                    ' fixed.
                    chkAutoChangeFaxCut_Acs.Visible = False
                    grpAutoChange.Height = grpAutoChange.Height - chkAutoChangeFaxCut_Acs.Height
                    grpAutoChange.Top = grpAutoChange.Top + chkAutoChangeFaxCut_Acs.Height
                End If
            End If
        End If

        ' 再表示
        Me.Refresh()
        'カーソルを元に戻す
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' リストビュー　初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initListView()
        ' Resets the list to a detail grid with full-row, multi-row selection and clickable
        ' headers. Clear removes both items and columns, so setListViewItem always starts with no
        ' columns.
        With lstData
            .BeginUpdate()


            'リストビュー設定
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

    ''' <summary>
    ''' リストビュー項目　設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setListViewItem()
        ' Builds the columns and rows inside one BeginUpdate/EndUpdate pair. Column 0 is always
        ' the state marker and the data columns follow it, so sub-item 1 is the first data value.
        ' The duplicate checks here and in setListViewSelected treat that value as the row's key.
        With lstData
            .BeginUpdate()

            ' A .bin file yields device objects. Each row keeps its object in Tag, so
            ' importDataSetting can hand that same object to Result.
            If myFileImportData.SettingData.FileData.FileClass = EFileClass.BIN Then
                '.bin の場合

                '項目列の設定
                .Columns.Add(myGetResource(5), 50, HorizontalAlignment.Left)
                ' The column set depends on the item kind and, for TRACK, on TrackTypePassword:
                ' either one name column, or a password column followed by an info column.
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        '短縮項目 2006/11/13
                        .Columns.Add(myGetResource(6), 110, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(7), 100, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(8), 150, HorizontalAlignment.Left)
                    Case EImportItem.TRACK
                        'ユーザー設定 （デフォルト）
                        If Not myFileImportData.Request.TrackRequestItems.TrackTypePassword Then
                            .Columns.Add(myGetResource(9), 350, HorizontalAlignment.Left)
                        Else
                            .Columns.Add(myGetResource(10), 150, HorizontalAlignment.Left)
                            .Columns.Add(myGetResource(11), 150, HorizontalAlignment.Left)
                        End If
                    Case EImportItem.USER
                        'ユーザー設定 （デフォルト）
                        .Columns.Add(myGetResource(12), 120, HorizontalAlignment.Left)
                        .Columns.Add(myGetResource(13), 200, HorizontalAlignment.Left)
                End Select

                'データの挿入
                Select Case myFileImportData.Request.ImportItem
                    Case EImportItem.ABBR
                        Dim objAbbr As dvc.Address.CAbbr
                        '短縮項目 2006/11/13
                        '短縮項目の作成
                        For Each objAbbr In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Address.AbbrCollection

                            ' A row is added only for the send modes listed here, and only when
                            ' that mode's option flag in the request is on. An abbreviation with
                            ' any other SendMode string, or with a disabled mode, gets no row.
                            ' Each row shows the name, a resource label for the mode and that
                            ' mode's main address field.
                            Select Case objAbbr.SendConfiguration.AddressInfo.SendMode
                                Case "Email"
                                    If myFileImportData.Request.AbbrRequestItems.SendModeOptions.Email Then
                                        ' Each row is added with an empty first column and then
                                        ' filled through the last index, Items.Count - 1.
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
                    Case EImportItem.TRACK

                        '操作パネル上での追加
                        Dim objTrack As dvc.UserAuth.CTrackInfo
                        ' One row per track. In password mode the key column holds the password,
                        ' otherwise the name, matching the columns added above.
                        For Each objTrack In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.TrackCollection

                            '無名の項目を挿入 ... 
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

                        '操作パネル上での追加
                        Dim objUserInfo As dvc.UserAuth.CUserInfo
                        ' One row per user, showing the user name in the key column and then the
                        ' address.
                        For Each objUserInfo In myFileImportData.SettingData.FileData.Device.DeviceDataB02.Authentication.UserCollection

                            '無名の項目を挿入 ... 
                            .Items.Add("")
                            .Items(.Items.Count - 1).SubItems.Add(objUserInfo.AuthUserSetting.UserName)
                            .Items(.Items.Count - 1).SubItems.Add(objUserInfo.AuthUserSetting.Address)
                            .Items(.Items.Count - 1).Tag = objUserInfo
                        Next
                End Select

            Else
                '.csv 、 .tsv の場合

                '項目列の設定
                .Columns.Add(myGetResource(5), 80, HorizontalAlignment.Left)
                ' Counts the mapped items (Column > -1) while adding one column for each of them,
                ' in ItemSetting order.
                Dim intAddCount As Integer = 0
                For i As Integer = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                    If myFileImportData.SettingData.ItemSetting(i).Column > -1 Then
                        .Columns.Add(myFileImportData.SettingData.ItemSetting(i).Name, 80, HorizontalAlignment.Left)
                        intAddCount += 1
                    End If
                Next
                ' Holds intAddCount + 1 slots. Slot 0 is the state column and is never assigned;
                ' slots 1 to intAddCount receive the mapped values, so 3 mapped items give indices
                ' 0 to 3. Every mapped slot is overwritten for each row, so reusing the array
                ' never carries values from one row to the next.
                Dim arrCsv(intAddCount) As String

                'データの挿入
                For i As Integer = myFileImportData.SettingData.CsvTextDelimiterSetting.HeaderStartRowSetting To myFileImportData.SettingData.FileData.CsvData.GetUpperBound(1)
                    ' CsvData is indexed (column, row), and the loop runs from the configured
                    ' start row to the last row, both ends inclusive. A row is shown only when at
                    ' least one key item (see IsKeyItem) is non-empty, so rows whose key cells are
                    ' all empty are dropped.
                    Dim blnItemMustInputed As Boolean = False
                    Dim plusIndex As Integer = 0

                    'csvファイルの項目を挿入
                    For j As Integer = 0 To myFileImportData.SettingData.ItemSetting.GetUpperBound(0)
                        If myFileImportData.SettingData.ItemSetting(j).Column > -1 Then

                            ' plusIndex counts the mapped items seen so far, so values pack into
                            ' consecutive slots even when some ItemSetting entries are unmapped.
                            arrCsv(plusIndex + 1) = myFileImportData.SettingData.FileData.CsvData(myFileImportData.SettingData.ItemSetting(j).Column, i)

                            '必須の項目が入力されている場合フラグを立てる
                            If arrCsv(plusIndex + 1) <> "" And IsKeyItem(j) Then blnItemMustInputed = True

                            plusIndex += 1
                        End If
                    Next

                    '必須の項目が入力されている場合のみ追加する
                    If blnItemMustInputed Then
                        ' The ListViewItem is built from the array's strings: the first becomes
                        ' the item text and the rest become its sub-items.
                        .Items.Add(New ListViewItem(arrCsv))
                    End If

                Next
            End If

            ' Highlights the first row so the Select command has a target straight away. This is
            ' repeated after EndUpdate below.
            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If

            '操作パネルまたはファイルに被っているものがあれば、選択状態を表す文字列に変更
            With myFileImportData.Request
                ' Rows whose key column equals an entry of the request's key list get the DUP_IN
                ' marker. setListViewSelected never changes that marker and importDataSetting
                ' never imports such rows. Each list entry is converted with CStr before
                ' comparing. ABBR rows get no such check.
                If .ImportItem = EImportItem.TRACK And Not .TrackRequestItems.KeyList Is Nothing Then
                    For i As Integer = 0 To lstData.Items.Count - 1
                        For j As Integer = 0 To .TrackRequestItems.KeyList.Count - 1
                            ' Exit For stops at the first matching key, since one match is enough
                            ' to mark the row.
                            If lstData.Items(i).SubItems(1).Text = CStr(.TrackRequestItems.KeyList(j)) Then
                                lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next
                    Next
                End If
                If .ImportItem = EImportItem.USER And Not .UserRequestItems.KeyList Is Nothing Then
                    For i As Integer = 0 To lstData.Items.Count - 1
                        For j As Integer = 0 To .UserRequestItems.KeyList.Count - 1
                            If lstData.Items(i).SubItems(1).Text = CStr(.UserRequestItems.KeyList(j)) Then
                                lstData.Items(i).SubItems(0).Text = SELECTED_TEXT_DUP_IN
                                Exit For
                            End If
                        Next
                    Next
                End If
            End With

            '.binで無ければ表示列幅を自動的に調整する
            If myFileImportData.SettingData.FileData.FileClass <> EFileClass.BIN Then
                ' Width -2 is the ListView autosize setting based on the column header. .bin
                ' columns keep the fixed widths set above.
                For i As Integer = 0 To .Columns.Count - 1
                    .Columns(i).Width = -2
                Next
            End If

            '追加終了
            .EndUpdate()
            If .Items.Count > 0 Then
                .Items(0).Selected = True
            End If
            btnSelect_Acs.Focus()
            .Focus()

            ' Shows how many rows are listed after the send-mode or key-item filtering.
            lblListCount_No.Text = .Items.Count.ToString
        End With
    End Sub

#End Region

#Region "チェック処理"
    ''' <summary>
    ''' 必須項目かどうか
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IsKeyItem(ByVal intCol As Integer) As Boolean
        ' Decides which mapped CSV item makes a row worth listing. For ABBR that is any of the
        ' e-mail, fax or i-fax items; for TRACK the name, or the password in password mode; for
        ' USER the user name. Any other item or import kind gives False. intCol indexes
        ' ItemSetting, not a list column.
        With myFileImportData

            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    Select Case .SettingData.ItemSetting(intCol).Items
                        Case FFixed.EItems.ABBR_EMAIL, FFixed.EItems.ABBR_FAX, FFixed.EItems.ABBR_IFAX
                            Return True
                    End Select
                Case EImportItem.TRACK
                    If Not .Request.TrackRequestItems.TrackTypePassword Then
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

    ''' <summary>
    ''' インポート可能かチェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Function chkImport() As Boolean
        ' Compares the selected-row count shown in lblSelectCount_No with the request's limit.
        ' When the count is exceeded it warns with the limit value, focuses the list and returns
        ' False. Example: a limit of 100 accepts 100 selected rows and rejects 101. LIMIT_NO, and
        ' any limit kind not listed, accepts any count.
        With myFileImportData

            '行数制限のチェック
            Select Case .Request.ImportLimitSetting.Limit
                Case ELimit.LIST_SELECT
                    ' When a start row is set, the list-select limit comes from ListStartRowCount,
                    ' otherwise from ListSelectRowCount.
                    If .SettingData.ImportStartRow Then
                        '開始行指定時：選択行数
                        If .Request.ImportLimitSetting.ListStartRowCount < CInt(lblSelectCount_No.Text) Then
                            MessageUtl.Warning(Me, String.Format(myGetResource(18), .Request.ImportLimitSetting.ListStartRowCount))
                            lstData.Focus()
                            Return False
                        End If
                    Else
                        '選択行数
                        If .Request.ImportLimitSetting.ListSelectRowCount < CInt(lblSelectCount_No.Text) Then
                            MessageUtl.Warning(Me, String.Format(myGetResource(18), .Request.ImportLimitSetting.ListSelectRowCount))
                            lstData.Focus()
                            Return False
                        End If
                    End If
                Case ELimit.LIMIT_YES
                    '最大行数
                    If .Request.ImportLimitSetting.LimitMaxRowCount < CInt(lblSelectCount_No.Text) Then
                        MessageUtl.Warning(Me, String.Format(myGetResource(18), .Request.ImportLimitSetting.LimitMaxRowCount))
                        lstData.Focus()
                        Return False
                    End If

                Case ELimit.LIMIT_NO
                    '制限なし
            End Select

        End With

        Return True
    End Function

#End Region

#Region "選択処理"
    ''' <summary>
    ''' リストビューのダブルクリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick
        ' Double-click toggles according to the first highlighted row. If its first column is
        ' empty, the unselected marker, all highlighted rows are selected; otherwise they are all
        ' unselected. Nothing happens when no row is highlighted.
        If lstData.SelectedIndices.Count < 1 Then Exit Sub

        setListViewSelected(lstData.Items(lstData.SelectedIndices(0)).Text = "")
    End Sub

    ''' <summary>
    ''' 選択処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
        ' Marks every highlighted row selected, then moves focus from the button back to the list.
        setListViewSelected(True)
        lstData.Focus()
    End Sub

    ''' <summary>
    ''' 解除処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnUnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click
        setListViewSelected(False)
        lstData.Focus()
    End Sub

    ''' <summary>
    ''' 選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mnuSelect_Select_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelect_Select.Click
        ' Context-menu counterpart of the Select button.
        setListViewSelected(True)
    End Sub

    ''' <summary>
    ''' 解除
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub mnuSelect_UnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelect_UnSelect.Click
        ' Context-menu counterpart of the Unselect button.
        setListViewSelected(False)
    End Sub

    ''' <summary>
    ''' 選択処理
    ''' </summary>
    ''' <param name="blnSelect">選択True, 解除False</param>
    ''' <remarks></remarks>
    Private Sub setListViewSelected(ByVal blnSelect As Boolean)
        ' Applies the select or unselect command to the highlighted rows. It then rebuilds the
        ' duplicate markers, the selected count, the Import button state and the command states.
        ' Rows marked DUP_IN are skipped and keep their marker.
        If lstData.SelectedIndices.Count < 1 Then Exit Sub

        Dim i As Integer, j As Integer
        Dim lngSelectCount As Integer

        'カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        With lstData

            '選択の設定
            For i = 0 To .SelectedIndices.Count - 1
                With .Items(.SelectedIndices(i))
                    If .Text <> SELECTED_TEXT_DUP_IN Then
                        If blnSelect Then
                            '選択の場合 
                            .Text = SELECTED_TEXT_SELECT
                        Else
                            '解除の場合 
                            .Text = SELECTED_TEXT_UNSELECT
                        End If 'Select End
                    End If
                End With
            Next

            ' For ABBR imports duplicates are not checked, so several selected rows with the same
            ' first data value all stay selected.
            If myFileImportData.Request.ImportItem <> EImportItem.ABBR Then

                'リストビュー内の被ってる行を解除
                For i = 0 To .Items.Count - 1
                    ' Every DUP_ME marker is first turned back into SELECT, so duplicates are
                    ' recomputed from scratch. Unselecting one of two duplicates therefore leaves
                    ' the other one plainly selected.
                    With .Items(i)
                        '取り消し線を消す
                        If .Text = SELECTED_TEXT_DUP_ME Then
                            ' 全てのListViewItemの表記を解除
                            .Text = SELECTED_TEXT_SELECT
                        End If
                    End With
                Next

                '選択行と被っているものがあれば、それを逐一上書きする。 
                ReDim mySelectAndKeys(1, .Items.Count - 1)
                ' Snapshot of markers and keys. The pairwise pass below reads and updates this
                ' copy while updating the list texts alongside it.
                For i = 0 To .Items.Count - 1
                    mySelectAndKeys(0, i) = .Items(i).SubItems(0).Text
                    mySelectAndKeys(1, i) = .Items(i).SubItems(1).Text
                Next

                ' Compares each SELECT row with every later SELECT or DUP_ME row by key, and any
                ' match marks both rows DUP_ME. Example: three selected rows with key A. Row 0
                ' matches rows 1 and 2, so all three end up DUP_ME and none is counted or
                ' imported. The outer check reads the marker once, so row i keeps comparing after
                ' it has turned DUP_ME.
                For i = 0 To .Items.Count - 1
                    If mySelectAndKeys(0, i) = SELECTED_TEXT_SELECT Then
                        For j = i + 1 To .Items.Count - 1
                            If mySelectAndKeys(0, j) = SELECTED_TEXT_SELECT Or _
                               mySelectAndKeys(0, j) = SELECTED_TEXT_DUP_ME Then
                                If mySelectAndKeys(1, i) = mySelectAndKeys(1, j) Then
                                    mySelectAndKeys(0, i) = SELECTED_TEXT_DUP_ME
                                    mySelectAndKeys(0, j) = SELECTED_TEXT_DUP_ME
                                    .Items(i).Text = SELECTED_TEXT_DUP_ME
                                    .Items(j).Text = SELECTED_TEXT_DUP_ME
                                End If
                            End If
                        Next
                    End If
                Next
            End If

            '選択件数の集計
            For i = 0 To .Items.Count - 1
                ' Only SELECT rows are counted; DUP_ME and DUP_IN rows are left out, matching what
                ' importDataSetting adds to Result.
                If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then
                    lngSelectCount += 1
                End If
            Next
            ' setSelectEnabled, called last, also resets the wait cursor set above, since at least
            ' one row is highlighted whenever this point is reached.
            lblSelectCount_No.Text = lngSelectCount.ToString
            '選択数が０より大きい場合のみインポートボタンを有効にする
            Me.btnImport_Acs.Enabled = (lngSelectCount > 0)

            'カーソルを元に戻す
            setSelectEnabled()

        End With
    End Sub

    ''' <summary>
    ''' 選択 - 解除処理ボタンの状態
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setSelectEnabled()
        ' Enables Select when any highlighted row is unselected, and Unselect when any highlighted
        ' row is SELECT or DUP_ME. A selection made only of DUP_IN rows enables neither. With
        ' nothing highlighted, both buttons and both menu items are off.
        If lstData.SelectedIndices.Count < 1 Then
            btnSelect_Acs.Enabled = False
            btnUnSelect_Acs.Enabled = False
            mnuSelect_Select.Enabled = False
            mnuSelect_UnSelect.Enabled = False
        Else
            Dim blnEnabledItems As Boolean = False
            Dim blnDisabledItems As Boolean = False

            'カーソルを砂時計にする
            Cursor.Current = Cursors.WaitCursor

            With lstData
                Dim i As Integer

                ' Each flag stops being checked once it is set, but every highlighted row is still
                ' visited.
                For i = 0 To .SelectedIndices.Count - 1
                    With .SelectedItems(i)

                        '未選択がある場合
                        If blnEnabledItems = False Then
                            If .Text = SELECTED_TEXT_UNSELECT Then
                                blnEnabledItems = True
                            End If
                        End If

                        '選択 or 被っているものがある場合
                        If blnDisabledItems = False Then
                            If .Text = SELECTED_TEXT_SELECT Or .Text = SELECTED_TEXT_DUP_ME Then
                                blnDisabledItems = True
                            End If
                        End If

                    End With

                Next
            End With

            ' The buttons and their context-menu items always end up in the same state.
            btnSelect_Acs.Enabled = blnEnabledItems
            btnUnSelect_Acs.Enabled = blnDisabledItems
            mnuSelect_Select.Enabled = blnEnabledItems
            mnuSelect_UnSelect.Enabled = blnDisabledItems

            'カーソルを元に戻す
            Cursor.Current = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' キーアップ処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp
        ' Keyboard navigation can change the highlighted rows, so the command states are refreshed
        ' on every key release.
        setSelectEnabled()

        If lstData.SelectedIndices.Count < 1 Then Exit Sub

        Dim p As New Point
        Select Case e.KeyCode
            Case Keys.Apps
                ' The Apps key opens the context menu 10 pixels inside the first highlighted row,
                ' clamped to stay within the list. Example: a row at Y 300 in a list 250 high
                ' gives 310, which is clamped to 230. A row scrolled above the top is raised to Y
                ' 20.
                p.X = lstData.Items(lstData.SelectedIndices(0)).Bounds.X + 10
                p.Y = lstData.Items(lstData.SelectedIndices(0)).Bounds.Y + 10
                If p.Y > (lstData.Size.Height - 20) Then p.Y = lstData.Size.Height - 20
                If p.X < 0 Then p.X = 0
                If p.Y < 20 Then p.Y = 20
                mnuSelect.Show(lstData, p)
        End Select
    End Sub

    ''' <summary>
    ''' マウスアップ処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp
        ' A mouse click can change the highlighted rows, so the command states are refreshed
        ' first.
        setSelectEnabled()

        If lstData.SelectedIndices.Count < 1 Then Exit Sub

        Dim p As Point
        '右クリックかチェックする（マウスはフック解除の為）
        If e.Button = MouseButtons.Right Then
            ' Right-click opens the context menu 10 pixels right of and below the pointer.
            p.X = e.X + 10
            p.Y = e.Y + 10
            mnuSelect.Show(lstData, p)
        End If

    End Sub

    ''' <summary>
    ''' Addressクラスをセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub importDataSetting()
        ' Adds one object per SELECT row to the matching Result collection, in current list order,
        ' which follows any column sort. Rows with any other marker are skipped.
        With myFileImportData
            ' .bin rows carry their device object in Tag, and that object is added to Result as it
            ' is.
            If .SettingData.FileData.FileClass = EFileClass.BIN Then
                '.binの場合、ObjectV30を直接Resultにセットする。


                Select Case .Request.ImportItem
                    Case EImportItem.ABBR
                        Dim cnt0 As Integer
                        For cnt0 = 0 To lstData.Items.Count - 1
                            If Me.lstData.Items(cnt0).Text = SELECTED_TEXT_SELECT Then
                                '操作パネル上にもともとある項目 or ファイルの項目を追加  「操作パネルと重複」 or「有効」 
                                .Result.DataObjectV30.DeviceData.Address.AbbrCollection.Add(CType(lstData.Items(cnt0).Tag, dvc.Address.CAbbr))
                            End If
                        Next
                    Case EImportItem.TRACK
                        Dim cnt0 As Integer
                        For cnt0 = 0 To lstData.Items.Count - 1
                            If Me.lstData.Items(cnt0).Text = SELECTED_TEXT_SELECT Then
                                '操作パネル上にもともとある項目 or ファイルの項目を追加  「操作パネルと重複」 or「有効」 
                                .Result.DataObjectV30.DeviceData.Authentication.TrackCollection.Add(CType(lstData.Items(cnt0).Tag, dvc.UserAuth.CTrackInfo))
                            End If
                        Next
                    Case EImportItem.USER
                        Dim cnt0 As Integer
                        For cnt0 = 0 To lstData.Items.Count - 1
                            If Me.lstData.Items(cnt0).Text = SELECTED_TEXT_SELECT Then
                                '操作パネル上にもともとある項目 or ファイルの項目を追加  「操作パネルと重複」 or「有効」 
                                .Result.DataObjectV30.DeviceData.Authentication.UserCollection.Add(CType(lstData.Items(cnt0).Tag, dvc.UserAuth.CUserInfo))
                            End If
                        Next
                End Select
            Else
                '.csv、.tsvの場合、選択された項目にしたがって、ObjectV30にセット後、Resultに入れる。

                Select Case .Request.ImportItem
                    ' CSV/TSV rows become new objects by walking ItemSetting and reading sub-item
                    ' j + 1 of the row for item j, since the state column is sub-item 0.
                    Case EImportItem.ABBR
                        For i As Integer = 0 To lstData.Items.Count - 1
                            '選択されているもののみインポートデータに追加 
                            If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then

                                '追加するオブジェクトを作成
                                Dim objAbbr As New dvc.Address.CAbbr
                                Dim haveSearchKeyItem As Boolean = False

                                'csvファイルの項目をインポートデータに追加 
                                For j As Integer = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    ' When more than one of the e-mail, fax and i-fax items is
                                    ' present, the last one in ItemSetting order decides SendMode.
                                    Select Case .SettingData.ItemSetting(j).Items
                                        Case FFixed.EItems.ABBR_NAME
                                            haveSearchKeyItem = True
                                            objAbbr.Name = Me.lstData.Items(i).SubItems(j + 1).Text
                                            ' The search key is derived from the name through
                                            ' CommonUtl.GetSearchKey, using the request's IsJapan
                                            ' flag.
                                            objAbbr.SearchKey = CommonUtl.GetSearchKey(Me.Handle, objAbbr.Name, .Request.CommonSetting.IsJapan)
                                        Case FFixed.EItems.ABBR_EMAIL
                                            objAbbr.SendConfiguration.AddressInfo.SendMode = "Email"
                                            objAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo = Me.lstData.Items(i).SubItems(j + 1).Text
                                        Case FFixed.EItems.ABBR_FAX
                                            objAbbr.SendConfiguration.AddressInfo.SendMode = "Fax"
                                            objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = Me.lstData.Items(i).SubItems(j + 1).Text
                                        Case FFixed.EItems.ABBR_IFAX
                                            objAbbr.SendConfiguration.AddressInfo.SendMode = "Ifax"
                                            objAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo = Me.lstData.Items(i).SubItems(j + 1).Text
                                    End Select
                                Next

                                ' Without a name item the search key is still set, computed from
                                ' an empty name, so every imported abbreviation gets one.
                                If Not haveSearchKeyItem Then
                                    objAbbr.SearchKey = CommonUtl.GetSearchKey(Me.Handle, "", .Request.CommonSetting.IsJapan)
                                End If

                                ' Every object built from the file is flagged both Modified and
                                ' Appended.
                                objAbbr.EditFlag = dvc.Common.CEnumDefine.EEditFlag.Modified Or dvc.Common.CEnumDefine.EEditFlag.Appended
                                ' Resultにセット
                                .Result.DataObjectV30.DeviceData.Address.AbbrCollection.Add(objAbbr)

                            End If
                        Next

                    Case EImportItem.TRACK

                        For i As Integer = 0 To lstData.Items.Count - 1
                            '選択されているもののみインポートデータに追加 
                            If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then

                                '追加するオブジェクトを作成
                                Dim objTrack As New dvc.UserAuth.CTrackInfo

                                'csvファイルの項目をインポートデータに追加 
                                For j As Integer = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    ' Track objects take their name, password and info from the
                                    ' mapped items; fields with no mapped item keep the values the
                                    ' new object starts with.
                                    Select Case .SettingData.ItemSetting(j).Items
                                        Case FFixed.EItems.TRACK_NAME
                                            objTrack.TrackSetting.TrackName = Me.lstData.Items(i).SubItems(j + 1).Text
                                        Case FFixed.EItems.TRACK_PASSWORD
                                            objTrack.TrackSetting.TrackPassword = Me.lstData.Items(i).SubItems(j + 1).Text
                                        Case FFixed.EItems.TRACK_INFO
                                            objTrack.TrackSetting.TrackInfo = Me.lstData.Items(i).SubItems(j + 1).Text
                                    End Select
                                Next

                                objTrack.EditFlag = dvc.Common.CEnumDefine.EEditFlag.Modified Or dvc.Common.CEnumDefine.EEditFlag.Appended
                                'オブジェクト内に追加
                                .Result.DataObjectV30.DeviceData.Authentication.TrackCollection.Add(objTrack)

                            End If
                        Next

                    Case EImportItem.USER

                        For i As Integer = 0 To lstData.Items.Count - 1
                            '選択されているもののみインポートデータに追加 
                            If Me.lstData.Items(i).Text = SELECTED_TEXT_SELECT Then

                                '追加するオブジェクトを作成
                                Dim objUserInfo As New dvc.UserAuth.CUserInfo

                                'csvファイルの項目をインポートデータに追加 
                                For j As Integer = 0 To .SettingData.ItemSetting.GetUpperBound(0)
                                    ' User objects take name, password, e-mail address and track
                                    ' name from the mapped items; fields with no mapped item keep
                                    ' the values the new object starts with.
                                    Select Case .SettingData.ItemSetting(j).Items
                                        Case FFixed.EItems.USER_NAME
                                            objUserInfo.AuthUserSetting.UserName = Me.lstData.Items(i).SubItems(j + 1).Text
                                        Case FFixed.EItems.USER_PASSWORD
                                            objUserInfo.AuthUserSetting.Password = Me.lstData.Items(i).SubItems(j + 1).Text
                                        Case FFixed.EItems.USER_EMAIL
                                            objUserInfo.AuthUserSetting.Address = Me.lstData.Items(i).SubItems(j + 1).Text
                                        Case FFixed.EItems.USER_TRACK
                                            objUserInfo.AuthUserSetting.TrackName = Me.lstData.Items(i).SubItems(j + 1).Text
                                    End Select
                                Next

                                objUserInfo.EditFlag = dvc.Common.CEnumDefine.EEditFlag.Modified Or dvc.Common.CEnumDefine.EEditFlag.Appended
                                'オブジェクト内に追加
                                .Result.DataObjectV30.DeviceData.Authentication.UserCollection.Add(objUserInfo)

                            End If
                        Next

                End Select
            End If
            ' The auto-change options are copied into Result for every ABBR import, including .bin
            ' files where the group stays hidden, so the checkboxes' current states are written
            ' even then.
            Select Case .Request.ImportItem
                Case EImportItem.ABBR
                    .Result.AbbrAutoChange.NameMaxLength = Me.chkAutoChangeNameMaxLength_Acs.Checked
                    .Result.AbbrAutoChange.EmailExtraction = Me.chkAutoChangeEmailExtraction_Acs.Checked
                    'fax自動変換追加
                    .Result.AbbrAutoChange.FaxCut = Me.chkAutoChangeFaxCut_Acs.Checked

            End Select

        End With
    End Sub
#End Region

#Region "共通処理"
    ''' <summary>
    ''' インポート開始
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnImport_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport_Acs.Click
        'カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        'チェック処理
        If Not chkImport() Then
            'カーソルを元に戻す
            Cursor.Current = Cursors.Default
            ' Leaving DialogResult at None keeps the dialog open after a failed limit check. On
            ' success, importDataSetting fills Result before DialogResult Yes closes the dialog,
            ' and the Closing handler lets Yes through without asking.
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If

        'データをResultに入れる。
        importDataSetting()

        '終了 
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

    ''' <summary>
    ''' 戻るボタン
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        ' Result No closes the modal dialog and tells the Closing handler to skip the
        ' confirmation. The form's location is saved in AppSetting.Point, and Result receives
        ' nothing.
        Me.DialogResult = System.Windows.Forms.DialogResult.No

        'ポジションの設定
        myFileImportData.AppSetting.Point = Me.Location

        'カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' キャンセル処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close goes through the Closing handler, which asks for confirmation because DialogResult
        ' is neither Yes nor No here.
        Me.Close()
    End Sub
#End Region

#Region "イベント処理"

    ''' <summary>
    ''' クロージング処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FFileImportSelectRecord_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closes triggered by Import (Yes) or Back (No) pass without a prompt. Any other close,
        ' such as Cancel or the window's close box, asks the question from resource 17. Answering
        ' Yes closes with result Cancel; any other answer cancels the close and reactivates the
        ' form.
        If (Me.DialogResult <> Windows.Forms.DialogResult.Yes) And Not (Me.DialogResult = Windows.Forms.DialogResult.No) Then
            If MessageUtl.Question(Me, Me.myGetResource(17)) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.Activate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' アクティベート処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FFileImportSelectRecord_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated fires every time the form regains focus, and the flag limits mySetting to the
        ' first time. A second run would rebuild the list and lose the selections. The auto-change
        ' group would also shrink and shift again, because those layout changes are relative.
        If Not myActivate Then
            mySetting()
            myActivate = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the help file set in myInit at the keyword that HelpProvider1 holds for this form.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        'Helpファイルの呼び出し
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpKeyword(Me))

    End Sub

#End Region

#Region "グループリストビュー項目　ソート"
    ''' <summary>
    ''' Each header click toggles that column between ascending and descending and clears every
    ''' other column's flag. Switching to a new column therefore starts ascending, and column 1's
    ''' preset from mySetting only counts until another column is clicked. Example: clicks on column
    ''' 2, column 2, then column 3 sort 2 ascending, 2 descending, then 3 ascending.
    ''' </summary>
    Private Sub lstData_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstData.ColumnClick

        Dim i As Integer

        ' Any exception raised while sorting is swallowed; the catch only restores the cursor.
        Try
            'カーソルを砂時計にする
            Cursor.Current = Cursors.WaitCursor

            'ソートする列の現在の並び順を取得し、その逆順でソートする
            'そうでない場合は昇順でソートする
            For i = 0 To lstData.Columns.Count - 1
                If i = e.Column Then
                    If Not mySortAscending(i) Then
                        '昇順で並び替え　
                        lstData.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                        mySortAscending(i) = True
                    Else
                        '降順で並び替え　
                        lstData.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                        mySortAscending(i) = False
                    End If
                Else
                    mySortAscending(i) = False
                End If
            Next

            '並び替えを行う
            lstData.Sort()
            'カーソルを元に戻す
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            'カーソルを元に戻す
            Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region

End Class
End Namespace
