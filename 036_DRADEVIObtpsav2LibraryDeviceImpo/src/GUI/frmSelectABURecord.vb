' Shows a dialog that lists the device's address book entries and lets the user mark some of them
' to import. On load, DoListUpdate fills the list from the controller's DeviceAbbrData, skipping
' entries with no send mode. A row is marked or unmarked by the text of its first column, not by a
' ListView check box. The Select and Unselect buttons, the context menu, double-click and Enter
' all route through DoListSelect, which rewrites that text and recounts the marked rows. On
' import, chkImport checks the count against the request's limit, then CreateList_Type puts the
' Copy of each marked entry into LoadAbbrData, stores the auto-change options and closes the
' dialog with Yes.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace GUI
Friend Class frmSelectABURecord


#Region " プロパティの定義 "

    ''' <summary>
    ''' Shared controller: supplies the request settings and the source entries, and receives the
    ''' imported entries and the auto-change options.
    ''' </summary>
    Private myDeviceImportController As CDeviceImportController
    ''' <summary>
    ''' Sort direction per column index 0 to 4; True means the last sort on that column was
    ''' ascending.
    ''' </summary>
    Private mySortAscending(4) As Boolean
    Private myInitLoad As Boolean = False
    Private myResource As Library.Localize.Resource
    Private myMessageBox As Library.FormControl.Popup.DispMsgBox
    ''' <summary>
    ''' Localized send mode names, indexed in the same order that GetSendModeName maps the mode
    ''' codes.
    ''' </summary>
    Private mySendModeString(9) As String

    ''' <summary>
    ''' Text written into a row's first column to mark it for import; CreateList_Type and the
    ''' counting code compare against it.
    ''' </summary>
    Private SELECTED_TEXT_SELECT As String
    Private SELECTED_TEXT_UNSELECT As String

    Public Const SUBITEM_SELECT As Integer = 0
    Public Const SUBITEM_NAME As Integer = 1
    Public Const SUBITEM_MODE As Integer = 2
    Public Const SUBITEM_ADDRESS As Integer = 3

    ''' <summary>
    ''' Its SettingData.ImportStartRow decides which limit chkImport applies under LIST_SELECT.
    ''' </summary>
    Private myDeviceImportData As Data.CDeviceImportData

#End Region


#Region " カテゴリ.コンストラクタ "

    Public Sub New(ByVal _DeviceImportController As CDeviceImportController, ByVal objDeviceImportData As Data.CDeviceImportData)
        MyBase.New()

        'この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent must run first, because myInit configures controls the designer
        ' creates.
        myInit(_DeviceImportController, objDeviceImportData)

    End Sub

#End Region


#Region " 初期化 "

    '=========================================================
    'クラス初期化
    '   引数：なし
    ' 説明：
    '=========================================================
    Private Sub myInit(ByVal _DeviceImportController As CDeviceImportController, ByVal objDeviceImportData As Data.CDeviceImportData)
        Try

            '初期化
            '---------------------------------------------------------
            '全体変数初期化

            myDeviceImportController = _DeviceImportController
            ' The message box takes its title from the request's common settings, so the
            ' controller must be assigned before this line.
            myResource = New Library.Localize.Resource
            myMessageBox = New Library.FormControl.Popup.DispMsgBox(myDeviceImportController.Request.CommonSetting.MessageBoxTitle)
            myDeviceImportData = objDeviceImportData

            'プロパティ初期化
            Call InitFormProperty()     'フォームのプロパティ
            ' Sets the marker texts and the columns; DoListUpdate later relies on both.
            Call InitListBox()          'リストボックス

            'フォームの共通設定
            Call Library.FormControl.FormInit.SetFormStyle(Me, Library.FormControl.FormInit.FormSizeType.Size_600_440, btnImport, btnCancel, HelpProvider1, myDeviceImportController.Request.CommonSetting.HelpPath, ToolTip1, False, False)

            '---------------------------------------------------------

            mySendModeString(0) = Library.Localize.Resource.GetResource("SendMode_Email", "", "")
            ' Each slot is read by GetSendModeName, so a slot's index here must match the index
            ' that function returns for the same mode code.
            mySendModeString(1) = Library.Localize.Resource.GetResource("SendMode_Smb", "", "")
            mySendModeString(2) = Library.Localize.Resource.GetResource("SendMode_Box", "", "")
            mySendModeString(3) = Library.Localize.Resource.GetResource("SendMode_Ifax", "", "")
            mySendModeString(4) = Library.Localize.Resource.GetResource("SendMode_Fax", "", "")
            mySendModeString(5) = Library.Localize.Resource.GetResource("SendMode_Abbr", "", "")
            mySendModeString(6) = Library.Localize.Resource.GetResource("SendMode_GroupAbbr", "", "")
            mySendModeString(7) = Library.Localize.Resource.GetResource("SendMode_UniversalSend", "", "")
            mySendModeString(8) = Library.Localize.Resource.GetResource("SendMode_Ftp", "", "")
            mySendModeString(9) = Library.Localize.Resource.GetResource("SendMode_None", "", "")

            Me.mnuSelect.Text = Library.Localize.Resource.GetResource("MenuSelect", "", "")
            Me.mnuUnSelect.Text = Library.Localize.Resource.GetResource("MenuUnselect", "", "")

            '読み込み自動変換
            If myDeviceImportController.Request.AbbrRequestItems.AutoChange = True Then
                ' The auto-change options are offered only when the request enables them, but
                ' CreateList_Type copies the check boxes' states either way.
                Me.grpAutoChange.Visible = True
            Else
                Me.grpAutoChange.Visible = False
            End If

        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region

#Region " フォームロード時のイベント "

    Private Sub frmSelectABURecord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' DoListUpdate runs here rather than in the constructor, so the list is filled when
            ' the form first loads.
            myInitLoad = True

            Call DoListUpdate()

            ' Resets every column's direction to False, so the first header click on any column
            ' sorts it ascending.
            ReDim mySortAscending(4)
        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region


#Region " フォームのプロパティの初期化 "

    '=========================================================
    'フォームのプロパティの初期化()
    '   引数：なし
    ' 説明：
    '=========================================================
    Private Sub InitFormProperty()

        With Me
            .AcceptButton = btnImport
            .CancelButton = btnCancel


            ' Without a control box the title-bar close button is gone, so the dialog ends only
            ' through Import, Cancel or the Alt+F4 handler.
            .ControlBox = False     '閉じるボタンを消す

            .StartPosition = FormStartPosition.CenterParent

        End With

    End Sub

#End Region

#Region " リストボックスの初期化 "

    '=========================================================
    '　初期化()
    '   引数：なし
    ' 説明：
    '=========================================================
    Private Sub InitListBox()

        ' The Select column's header and the mark share the same resource, so a marked row shows
        ' the column title in that column.
        SELECTED_TEXT_SELECT = Library.Localize.Resource.GetResource("Column_Select", "", "")
        ' New rows are added with this same text, so every row starts unmarked.
        SELECTED_TEXT_UNSELECT = ""

        With lstRecord
            .View = View.Details
            ' Multiple selection lets one Select or Unselect action mark or unmark a whole group
            ' of rows at once.
            .MultiSelect = True
            .GridLines = True
            .CheckBoxes = False
            ' Keeps the selected rows highlighted while focus is on the buttons.
            .HideSelection = False
            .FullRowSelect = True
            .HoverSelection = False
            ' Routes right-click to the Select and Unselect menu items, which forward to the
            ' buttons.
            .ContextMenu = mnuContext

            'カラム初期化
            .Columns.Add(Library.Localize.Resource.GetResource("Column_Select", "", ""), 49, HorizontalAlignment.Center)        '選択
            .Columns.Add(Library.Localize.Resource.GetResource("Column_Name", "", ""), 80, HorizontalAlignment.Left)          '宛先名
            .Columns.Add(Library.Localize.Resource.GetResource("Column_SendInfo", "", ""), 80, HorizontalAlignment.Left)          '宛先タイプ
            .Columns.Add(Library.Localize.Resource.GetResource("Column_Address", "", ""), 260, HorizontalAlignment.Left)          '送信先情報

        End With
    End Sub

#End Region


#Region "一覧更新"

    ''' <summary>
    ''' Rebuilds the list from scratch, so any earlier marks and sort order are lost.
    ''' </summary>
    Private Sub DoListUpdate()
        Dim j As Integer
        Dim objAbbr As New CAbbr
        Dim objListItem As ListViewItem

        Try

            With lstRecord

                .BeginUpdate()

                .Items.Clear()

                ' Index of the first row added, or -1 if no row qualified.
                Dim iFirstIndex As Int32 = -1

                If Me.myDeviceImportController.DeviceAbbrData.Count > 0 Then
                    j = 0
                    For Each objAbbr In myDeviceImportController.DeviceAbbrData

                        ' Entries with no send mode are not shown and so cannot be imported.
                        If objAbbr.SendConfiguration.AddressInfo.SendMode <> "" Then
                            objListItem = .Items.Add("")
                            With objListItem
                                .SubItems.Add(objAbbr.Name)
                                .SubItems.Add(GetSendModeName(objAbbr.SendConfiguration.AddressInfo.SendMode))
                                .SubItems.Add(GetAddressPhone(objAbbr.SendConfiguration.AddressInfo))
                                ' The tag keeps the entry's position in DeviceAbbrData. Because j
                                ' also counts skipped entries, it stays right after sorting: if
                                ' entry 1 is skipped, the third row added carries tag "2".
                                .Tag = j.ToString

                                If iFirstIndex < 0 Then
                                    iFirstIndex = .Index
                                End If

                            End With
                        End If

                        j = j + 1
                    Next
                End If

                .EndUpdate()

                'フォーカスセット
                If iFirstIndex > -1 Then
                    ' Selects the first row so the user can act on it at once without clicking.
                    .Items.Item(iFirstIndex).Selected = True
                End If

            End With

            ' Clears any column sorter, so the rebuilt rows keep collection order.
            lstRecord.ListViewItemSorter = Nothing

            ' Every rebuilt row is unmarked, so the marked count starts at zero.
            lblSelectCount.Text = "0"
            ' Shows the total number of entries, including those skipped for having no send mode.
            lblListCount.Text = Me.myDeviceImportController.DeviceAbbrData.Count.ToString


        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region


#Region " 読込みボタンを押した "

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try

            ' A failed limit check sets DialogResult to None so the dialog stays open for the user
            ' to change the marks.
            If chkImport() = False Then
                Windows.Forms.Cursor.Current = Cursors.Default
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If

            ''インポートデータ作成（既存アドレス帳機種・旧本体アドレス帳機種・アドレス化Express機種）
            Call CreateList_Type()

        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Returns False after showing an error when the marked count, read back from lblSelectCount,
    ''' is over the limit for the request's limit mode. With a limit of 100, 101 marked rows fail
    ''' and 100 pass. LIMIT_NO and any other mode skip the check.
    ''' </summary>
    Private Function chkImport() As Boolean
        With myDeviceImportController
            Select Case .Request.ImportLimitSetting.Limit
                Case Constant.Fixed.ELimit.LIST_SELECT
                    ' Under LIST_SELECT, this setting picks whether the start-row limit or the
                    ' select-row limit applies.
                    If myDeviceImportData.SettingData.ImportStartRow Then
                        If (.Request.ImportLimitSetting.ListStartRowCount < CInt(Me.lblSelectCount.Text)) Then
                            'リスト開始位置　　　読込み出来るのはＸＸ件までです
                            myMessageBox.ShowErrorMsg(String.Format(Library.Localize.Resource.GetResource("Message_ErrorLimit", "", ""), .Request.ImportLimitSetting.ListStartRowCount), True)
                            lstRecord.Focus()
                            Return False
                        End If
                    Else
                        If (.Request.ImportLimitSetting.ListSelectRowCount < CInt(Me.lblSelectCount.Text)) Then
                            'リスト選択件数　　　読込み出来るのはＸＸ件までです
                            myMessageBox.ShowErrorMsg(String.Format(Library.Localize.Resource.GetResource("Message_ErrorLimit", "", ""), .Request.ImportLimitSetting.ListSelectRowCount), True)
                            lstRecord.Focus()
                            Return False
                        End If
                    End If

                Case Constant.Fixed.ELimit.LIMIT_YES
                    ' LIMIT_YES compares against a single maximum, whatever the start-row setting.
                    If .Request.ImportLimitSetting.LimitMaxRowCount < CInt(Me.lblSelectCount.Text) Then
                        'リスト選択件数　　　読込み出来るのはＸＸ件までです
                        myMessageBox.ShowErrorMsg(String.Format(Library.Localize.Resource.GetResource("Message_ErrorLimit", "", ""), .Request.ImportLimitSetting.LimitMaxRowCount), True)
                        lstRecord.Focus()
                        Return False
                    End If
                Case Constant.Fixed.ELimit.LIMIT_NO
                Case Else
            End Select
        End With

        Return True
    End Function

#End Region

#Region " インポートデータ作成（既存アドレス帳機種・旧本体アドレス帳機種・アドレス化Express機種） "

    ''' <summary>
    ''' Builds LoadAbbrData from the marked rows and closes the dialog with Yes.
    ''' </summary>
    Private Sub CreateList_Type()
        Dim i, aIdx As Integer
        Dim CopyAbbr As CAbbr
        Try
            ' A new collection per import, so entries from an earlier import are not kept.
            myDeviceImportController.LoadAbbrData = New CAbbrCollection

            With lstRecord
                ' Walks the rows in their current on-screen order, so LoadAbbrData follows any
                ' sort the user applied, not collection order.
                For i = 0 To .Items.Count - 1
                    If CStr(.Items(i).Text) = SELECTED_TEXT_SELECT Then
                        aIdx = CInt(.Items(i).Tag)
                        ' The tag maps the row back to its source entry, whatever position sorting
                        ' has moved the row to.
                        CopyAbbr = myDeviceImportController.DeviceAbbrData(aIdx).Copy
                        ' Flags each imported entry as appended.
                        CopyAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                        myDeviceImportController.LoadAbbrData.Add(CopyAbbr)
                    End If
                Next
            End With

            '読込自動変換
            With myDeviceImportController.Result.AbbrAutoChange
                ' Copies each auto-change check box into the result, to be applied when the
                ' entries are loaded.
                .NameMaxLength = chkAutoChangeNameMaxLength_Acs.Checked             '宛先名の文字長オーバー部分をカット()
                .EmailExtraction = chkAutoChangeEmailExtraction_Acs.Checked         'E-Mailの「〜<>」部分を抽出()
                .FaxCut = chkAutoChangeFaxCut_Acs.Checked                           'Fax番号のハイフンをカット()
            End With


            ' Setting DialogResult closes a modal dialog, so this runs only after the list and
            ' options are stored.
            Me.DialogResult = Windows.Forms.DialogResult.Yes

        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region

#Region " 宛先種別 名称取得 "

    ''' <summary>
    ''' Maps a send mode code to its localized name from mySendModeString. An unrecognised code
    ''' gives an empty string, so that row's type column is blank.
    ''' </summary>
    Private Function GetSendModeName(ByVal strSendMode As String) As String
        Select Case strSendMode
            Case "Email"
                Return Me.mySendModeString(0)
            Case "Smb"
                Return Me.mySendModeString(1)
            Case "Box"
                Return Me.mySendModeString(2)
            Case "Ifax"
                Return Me.mySendModeString(3)
            Case "Fax"
                Return Me.mySendModeString(4)
            Case "Abbr"
                Return Me.mySendModeString(5)
            Case "GroupAbbr"
                Return Me.mySendModeString(6)
            Case "UniversalSend"
                Return Me.mySendModeString(7)
            Case "Ftp"
                Return Me.mySendModeString(8)
            Case "None"
                Return Me.mySendModeString(9)
        End Select
        Return ""
    End Function

    '' <summary>
    '' 送信先情報取得
    '' </summary>
    '' <returns>
    '' </returns>
    '' <remarks>
    '' </remarks>
    Private Function GetAddressPhone(ByVal objAddressInfo As CAddressInfo) As String
        ' Picks the one field of the entry that best identifies the destination for its send mode;
        ' modes with no single address give an empty string.
        Dim sAddress As String = ""

        sAddress = System.String.Empty
        Select Case objAddressInfo.SendMode
            Case "Email"
                sAddress = objAddressInfo.EmailMode.ToInfo
            Case "Smb"
                sAddress = objAddressInfo.SmbMode.Host
            Case "Box"
                ' Box entries show ID and name joined by a colon, such as "12:Scans".
                sAddress = objAddressInfo.BoxMode.BoxID & ":" & objAddressInfo.BoxMode.Name
            Case "Ifax"
                sAddress = objAddressInfo.IfaxMode.ToInfo
            Case "Fax"
                sAddress = objAddressInfo.FaxMode.PhoneNumber
            Case "Abbr"
                sAddress = ""
            Case "GroupAbbr"
                sAddress = ""
            Case "UniversalSend"
                sAddress = ""
            Case "Ftp"
                sAddress = objAddressInfo.FtpServerMode.Address
            Case "None"
                ' The "None" mode reads the same FTP address field as "Ftp".
                sAddress = objAddressInfo.FtpServerMode.Address
        End Select
        Return sAddress
    End Function

#End Region


#Region " 選択ボタン "

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' Marks every selected row.
            Call DoListSelect(True)
        Catch ex As Exception
        Finally
        End Try
    End Sub

    Private Sub btnUnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselect.Click
        Try
            ' Unmarks every selected row.
            Call DoListSelect(False)
        Catch ex As Exception
        Finally
        End Try
    End Sub

    '=========================================================
    '選択・解除処理
    '   引数：[blnSelect]
    '       True ：選択
    '       False：解除
    ' 説明：
    '=========================================================
    Private Sub DoListSelect(ByVal blnSelect As Boolean)
        ' Sets the mark on each selected row, then counts the marked rows across the whole list,
        ' not just the selection.
        Dim i As Integer
        Dim Count As Integer

        Try

            ' With nothing selected, the user is told so and no marks change.
            If lstRecord.SelectedItems.Count = 0 Then
                'データが選択されていません
                myMessageBox.ShowMsgWithProduct("Message_No_Select_List", MessageBoxButtons.OK)
                Exit Sub
            End If

            With lstRecord
                ' BeginUpdate and EndUpdate stop the list repainting once per changed row.
                .BeginUpdate()
                For i = 0 To .Items.Count - 1
                    If .Items(i).Selected = True Then
                        If blnSelect Then
                            .Items(i).Text = SELECTED_TEXT_SELECT
                        Else
                            .Items(i).Text = SELECTED_TEXT_UNSELECT
                        End If
                    End If

                    ' Counting
                    If CStr(.Items(i).Text) = SELECTED_TEXT_SELECT Then
                        Count += 1
                    End If
                Next
                .EndUpdate()

            End With

            ' The button IMPORT function will enable if user selects
            ' any row on listview.
            If Count = 0 Then
                btnImport.Enabled = False
            Else
                btnImport.Enabled = True
            End If
            ' Set control enabled
            SetControlEnabled()

            '選択件数を設定する
            lblSelectCount.Text = Count.ToString

            'フォーカスセット
            lstRecord.Focus()

        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Enables Unselect when any selected row is marked, and Select when any selected row is
    ''' unmarked. With three rows selected, two marked and one not, both are enabled. With nothing
    ''' selected, both are disabled.
    ''' </summary>
    Private Sub SetControlEnabled()
        Dim intCount As Integer
        Dim intTextSelectCount As Integer
        Dim intTextUnSelectCount As Integer
        Try
            With lstRecord
                For intCount = 0 To .SelectedItems.Count - 1
                    Select Case .SelectedItems(intCount).Text
                        Case SELECTED_TEXT_SELECT
                            intTextSelectCount = intTextSelectCount + 1
                        Case SELECTED_TEXT_UNSELECT
                            intTextUnSelectCount = intTextUnSelectCount + 1
                    End Select
                Next

                If .SelectedItems.Count = 0 Then
                    SetEnabledSelect(False)
                    SetEnabledUnSelect(False)
                Else
                    If intTextSelectCount > 0 Then
                        SetEnabledUnSelect(True)
                    Else
                        SetEnabledUnSelect(False)
                    End If
                    If intTextUnSelectCount > 0 Then
                        SetEnabledSelect(True)
                    Else
                        SetEnabledSelect(False)
                    End If
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the Select button and its context menu item in the same state.
    ''' </summary>
    Private Sub SetEnabledSelect(ByVal blnEnabled As Boolean)
        Me.btnSelect.Enabled = blnEnabled
        Me.mnuSelect.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Keeps the Unselect button and its context menu item in the same state.
    ''' </summary>
    Private Sub SetEnabledUnSelect(ByVal blnEnabled As Boolean)
        Me.btnUnselect.Enabled = blnEnabled
        Me.mnuUnSelect.Enabled = blnEnabled
    End Sub
#End Region

#Region " ダブルクリック "

    Private Sub lstRecord_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRecord.DoubleClick
        Dim str As String

        ' Double-clicking empty space leaves no selection, so nothing changes.
        If lstRecord.SelectedIndices.Count = 0 Then Exit Sub
        ' The first selected row decides the direction: if it is marked, every selected row is
        ' unmarked, otherwise every selected row is marked.
        str = lstRecord.Items.Item(lstRecord.SelectedIndices(0)).SubItems(0).Text
        If str = SELECTED_TEXT_SELECT Then
            '選択 → 解除
            Call DoListSelect(False)
        Else
            '解除 → 選択
            Call DoListSelect(True)
        End If
    End Sub

#End Region

#Region " カラムクリック "

    Private Sub lstRecord_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstRecord.ColumnClick
        Dim i As Integer

        Try
            ' Clicking the column already sorted ascending sorts it descending; any other column
            ' starts ascending, because every other column's flag is reset to False.
            For i = 0 To 4
                If i = e.Column Then
                    If mySortAscending(i) = False Then
                        'ListViewItemの並び替えを、指定された列の文字列を基準とする
                        Me.lstRecord.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                        mySortAscending(i) = True
                    Else
                        'ListViewItemの並び替えを、指定された列の文字列を基準とする
                        Me.lstRecord.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                        mySortAscending(i) = False
                    End If
                Else
                    mySortAscending(i) = False
                End If
            Next
            'リストビューを並べ替える
            Me.lstRecord.Sort()

        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region

#Region " Alt+F4"

    Private Sub frmSelectABURecord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 cancels directly, without the confirmation that btnCancel asks for.
        If e.Alt = True AndAlso e.KeyCode = Windows.Forms.Keys.F4 Then
            ' キャンセルボタンがクリックされた時と同じ処理を行う。
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

#End Region

#Region " キーダウン "

    '=========================================================
    ' 説明      : リストでエンター
    '=========================================================
    Private Sub lstRecord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRecord.KeyDown
        Dim str As String

        Try
            ' Enter toggles the selected rows the same way a double-click does, with the first
            ' selected row deciding the direction.
            If e.KeyValue = Keys.Enter Then
                'Enter
                str = lstRecord.Items.Item(lstRecord.SelectedIndices(0)).SubItems(0).Text
                If str = SELECTED_TEXT_SELECT Then
                    '選択 → 解除
                    Call DoListSelect(False)
                Else
                    '解除 → 選択
                    Call DoListSelect(True)
                End If
            End If

        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region

#Region " マウスアップ(選択可不可用分)"

    Private Sub lstRecord_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstRecord.MouseUp
        Try
            ' Refreshes the Select and Unselect controls after a mouse click changes the
            ' selection.
            SetControlEnabled()
        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region


#Region " キーアップ(選択可不可用分) "

    Private Sub lstRecord_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRecord.KeyUp
        Try
            ' Refreshes the Select and Unselect controls after the keyboard changes the selection.
            SetControlEnabled()
        Catch ex As Exception
        Finally
        End Try

    End Sub

#End Region


#Region " ヘルプボタンを押した "

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help set up by SetFormStyle from the request's help path.
        Call Library.FormControl.FormInit.DoShowHelp(Me, HelpProvider1)
    End Sub

#End Region

#Region " キャンセルボタンを押した "

    '=========================================================
    'キャンセルボタンを押した時の処理
    '   引数：なし
    ' 説明：
    '=========================================================
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' The dialog closes or stays open according to the result of the end-confirmation
            ' message.
            Me.DialogResult = myMessageBox.ShowCancelButtonMsg("Message_End_Confirm")
        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region


#Region " コンテキストメニュー イベント "
    Private Sub mnuSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelect.Click
        ' Forwards to the button, so menu and button share one code path.
        btnSelect.PerformClick()
    End Sub

    Private Sub mnuUnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUnSelect.Click
        ' Forwards to the button, so menu and button share one code path.
        btnUnselect.PerformClick()
    End Sub

#End Region

End Class
End Namespace
