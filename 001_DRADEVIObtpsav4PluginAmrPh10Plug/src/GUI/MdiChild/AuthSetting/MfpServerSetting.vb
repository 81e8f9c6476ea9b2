' Shows and edits one device's list of authentication servers and its function-permission
' checklist. Each list view row stands for one entry of DeviceData's AuthenticationServerInfoList,
' and its Tag holds that entry's zero-based list position. Every change is written straight into
' DeviceData. The matching data under DeviceDataB02 is the original that edit flags and modify
' flags are compared against. After an edit, a delete or a default change, RollbackOrijin may put
' original entries back, and UpdateTree then refreshes the tree colour. myDefaultNumber caches
' DefaultServer; DispListView and ChangeDefault keep it in step before rows are drawn.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace GUI.MdiChild.AuthSetting
    ''' <summary>
    ''' m_DeviceInfo and m_ParameterInfo are not declared here; they are handed to the base through
    ''' MyBase.New. Every data access walks
    ''' DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting, or the same path under
    ''' DeviceDataB02 for the original.
    ''' </summary>
    Public Class MfpServerSetting
        Inherits DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AbstractMfpView

        Private Const IMAGE_INDEX_REGISTED As Integer = 0
        Private Const IMAGE_INDEX_DELETE As Integer = 1
        Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

        'myDefaultNumber にデフォルトのサーバー番号が入ります
        Private myDefaultNumber As String

        ''' <summary>
        ''' Built in myInit with the parameter's message box title and used for the delete
        ''' confirmation.
        ''' </summary>
        Private myMessageBox As Library.CMessageBox

        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _DeviceInfo As DataObjectV41.CDevice, ByVal _ParameterInfo As CParameterInfo)

            ' The base constructor runs first, so m_ParameterInfo is set before myInit reads it.
            ' InitializeComponent must also come before myInit, because myInit touches lstTitle,
            ' ToolTip1, EditContextMenu and the checklist.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()

        End Sub

        '初期化
        Private Sub myInit()

            myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

            Library.CFormUtility.SetControlStyle(Me, ToolTip1)      'コントロールのスタイル設定

            Library.CFormUtility.SetResourceContext(Me, EditContextMenu)

            'ListView 初期化
            InitListView()

            'イベント
            AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
            ' Each list event re-evaluates the button state, since a click, a key press or a
            ' double click can change the selection.
            AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
            AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

            ' Every checklist change copies all checklist values into FunctionLimit and recomputes
            ' its ModifyFlag.
            AddHandler clbFunctionPermission.DataChanged, AddressOf clbFunctionPermission_DataChanged


        End Sub

        'ListView の設定を初期化する
        Private Sub InitListView()

            '表示設定
            Library.CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, _
                                                  ctlIconList.Items, True)

            'カラムをリザルトカラム設定にそって表示/非表示 (カラム名のセット)
            Utility.CAuthServerSetting.ResetListColumns(m_ParameterInfo.DomainNameListColumn, _
                                                        lstTitle)

        End Sub

        'ListViewItem データを取得する
        Private Function GetItemData(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, _
                                     ByVal intItemNo As Integer) As String
            ' Maps a logical item number to cell text. 0 gives the status text for the edit flag,
            ' 1 the two-digit number with a default marker, 2 the server name and 3 the type name;
            ' any other number gives an empty string. The column's ItemNo picks the case, not its
            ' screen position.
            Select Case intItemNo
                Case 0
                    Return m_ParameterInfo.GetStatusMessage(objAuthenticationServerInfo.EditFlag)
                Case 1
                    ' Index is padded on the left to two characters, then one more character is
                    ' appended so number cells share a width. Example: Index "3" that is the
                    ' default and an entry gives "03*", and any other Index "3" gives "03 ".
                    Dim strListItemValue As String = objAuthenticationServerInfo.Index.PadLeft(2, "0"c)
                    If objAuthenticationServerInfo.IsDefault(myDefaultNumber) Then
                        ' A default whose entry is not registered gets a blank instead of the
                        ' star.
                        If objAuthenticationServerInfo.IsEntry Then
                            strListItemValue = strListItemValue & "*"
                        Else
                            'deleteflgあり、defaultなし　bug238対応
                            strListItemValue = strListItemValue & Space(1)
                        End If
                    Else
                        strListItemValue = strListItemValue & Space(1)
                    End If
                    Return strListItemValue
                Case 2
                    Return m_ParameterInfo.GetServerName(objAuthenticationServerInfo)
                Case 3
                    Return m_ParameterInfo.GetServerTypeName(objAuthenticationServerInfo)
                Case Else
                    Return ""
            End Select
        End Function

        'CheckList にデータを設定する
        Private Sub DispCheckList()

            ' Copies eleven permission flags of FunctionLimit into checklist rows, each row found
            ' by its resource key. GetCheckList uses the same keys, so a key added here must be
            ' added there too. BeginUpdate and EndUpdate bracket the SetData calls.
            Dim objFunctionLimit As CFunctionLimit
            objFunctionLimit = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit

            'チェックリスト > 更新中 に
            clbFunctionPermission.BeginUpdate()
            'チェックリストのデータを設定
            clbFunctionPermission.SetData("ListColumn_CopyEnabled", objFunctionLimit.IsEnableCopy)
            clbFunctionPermission.SetData("ListColumn_ScanEnabled", objFunctionLimit.IsEnableScan)
            clbFunctionPermission.SetData("ListColumn_FaxEnabled", objFunctionLimit.IsEnableFaxSend)
            clbFunctionPermission.SetData("ListColumn_BoxEnabled", objFunctionLimit.IsEnableBox)
            clbFunctionPermission.SetData("ListColumn_PrintEnabled", objFunctionLimit.IsEnablePrint)
            clbFunctionPermission.SetData("ListColumn_PrinterSendEnabled", objFunctionLimit.IsEnablePrintSend)
            clbFunctionPermission.SetData("ListColumn_ScanToUSBSendEnabled", objFunctionLimit.IsEnableScanToUsb)
            clbFunctionPermission.SetData("ListColumn_ScanAddressManualInput", objFunctionLimit.IsEnableAddressManualInput)
            clbFunctionPermission.SetData("ListColumn_EnableUSBtoBox", objFunctionLimit.IsEnableUsbRead)
            clbFunctionPermission.SetData("ListColumn_MobilePrint", objFunctionLimit.IsEnableMobilePrint)
            clbFunctionPermission.SetData("ListColumn_EnableWebBrowser", objFunctionLimit.IsEnableWebBrowser)
            'チェックリスト > 更新完了
            clbFunctionPermission.EndUpdate()

            ' Only the local reference is cleared; FunctionLimit itself stays in DeviceData.
            objFunctionLimit = Nothing

            'チェックリストにデータを設定後、コントロール表示の変更
            pnlEnableSetting.Visible = m_ParameterInfo.DoUserSetting(m_DeviceInfo.DeviceData.Authentication.AuthSetting)

        End Sub

        '更新されたチェックリストをオブジェクトに書き込む
        Private Sub GetCheckList()

            ' Reverse of DispCheckList. Each GetData call gets the same row key and FunctionLimit
            ' property that DispCheckList filled from that row. It runs before the DataChanged
            ' handler compares FunctionLimit with the original.
            Dim objFunctionLimit As CFunctionLimit
            objFunctionLimit = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit

            clbFunctionPermission.GetData("ListColumn_CopyEnabled", objFunctionLimit.IsEnableCopy)
            clbFunctionPermission.GetData("ListColumn_ScanEnabled", objFunctionLimit.IsEnableScan)
            clbFunctionPermission.GetData("ListColumn_FaxEnabled", objFunctionLimit.IsEnableFaxSend)
            clbFunctionPermission.GetData("ListColumn_BoxEnabled", objFunctionLimit.IsEnableBox)
            clbFunctionPermission.GetData("ListColumn_PrintEnabled", objFunctionLimit.IsEnablePrint)
            clbFunctionPermission.GetData("ListColumn_PrinterSendEnabled", objFunctionLimit.IsEnablePrintSend)
            clbFunctionPermission.GetData("ListColumn_ScanToUSBSendEnabled", objFunctionLimit.IsEnableScanToUsb)
            clbFunctionPermission.GetData("ListColumn_ScanAddressManualInput", objFunctionLimit.IsEnableAddressManualInput)
            clbFunctionPermission.GetData("ListColumn_EnableUSBtoBox", objFunctionLimit.IsEnableUsbRead)
            clbFunctionPermission.GetData("ListColumn_MobilePrint", objFunctionLimit.IsEnableMobilePrint)
            clbFunctionPermission.GetData("ListColumn_EnableWebBrowser", objFunctionLimit.IsEnableWebBrowser)

            objFunctionLimit = Nothing

        End Sub

        '一覧を表示
        Private Sub DispListView()

            ' Rebuilds every row from scratch. The wait cursor stays until the rows and the button
            ' state are done.
            Me.Cursor = Cursors.WaitCursor

            'デフォルトユーザー番号を取得 & 更新
            myDefaultNumber = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer

            With lstTitle
                '再描画を停止する
                .BeginUpdate()

                '表示を全て解除する
                .Items.Clear()
                ' With no sorter, rows stay in data order. ChangeDefault relies on this when it
                ' redraws lstTitle.Items(intIndex) for data position intIndex.
                .ListViewItemSorter = Nothing

                'リストにオプション設定を表示する
                Dim objListViewItem As ListViewItem
                Dim intColumn As Integer
                Dim objAuthenticationServerInfo As CAuthenticationServerInfo

                ' Adds one row per server entry in list order, whether the entry is registered or
                ' not. The first cell is always item 0, the status, whatever column 0 of
                ' DomainNameListColumn holds.
                For Each objAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList

                    ' The icon comes from UCtlIconListAuth.GetImageIndex for the entry, the same
                    ' call DispListViewItem uses on a redraw.
                    objListViewItem = .Items.Add(GetItemData(objAuthenticationServerInfo, 0), Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objAuthenticationServerInfo))

                    With objListViewItem
                        '２カラム目以降を追加する
                        For intColumn = 1 To m_ParameterInfo.DomainNameListColumn.Count - 1
                            ' Columns from 1 on are added only when visible, so a subitem's
                            ' position counts visible columns only. DispListViewItem must walk the
                            ' columns the same way.
                            If m_ParameterInfo.DomainNameListColumn(intColumn).ColumnVisible Then
                                .SubItems.Add(GetItemData(objAuthenticationServerInfo, m_ParameterInfo.DomainNameListColumn(intColumn).ItemNo))
                            End If
                        Next

                        ' Index is a one-based number held as a string, and Tag keeps the
                        ' zero-based list position. Example: Index "03" gives Tag 2, which
                        ' GetObjectIndex reads back.
                        .Tag = CInt(objAuthenticationServerInfo.Index) - 1
                    End With
                Next

                '再描画を再開する
                .EndUpdate()

                ' After a rebuild with no selection, the first row is selected so the buttons have
                ' a row to act on. btnDefaultSetting clears this selection again to restore its
                ' own.
                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End With

            ' Buttons follow the selection made just above.
            SetButtonsEnabled()

            Me.Cursor = Cursors.Default

        End Sub

        '１行データを更新する
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            ' Refreshes one existing row in place from the entry named by its Tag, without
            ' rebuilding the list. The row must already have one subitem per visible column, as
            ' DispListView made it.
            Dim objAuthenticationServerInfo As CAuthenticationServerInfo = Me.GetObject(GetObjectIndex(objListViewItem))

            With objListViewItem
                Dim intColumn As Integer

                ' The icon is picked again because the edit flag may have changed.
                .ImageIndex = Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objAuthenticationServerInfo)

                With .SubItems
                    ' intSubIndex rises only for visible columns. Example: with column 2 hidden,
                    ' column 3 is written to subitem 2.
                    Dim intSubIndex As Integer = 0

                    .Item(intSubIndex).Text = GetItemData(objAuthenticationServerInfo, 0)
                    For intColumn = 1 To m_ParameterInfo.DomainNameListColumn.Count - 1
                        If m_ParameterInfo.DomainNameListColumn(intColumn).ColumnVisible Then
                            intSubIndex += 1
                            .Item(intSubIndex).Text = GetItemData(objAuthenticationServerInfo, m_ParameterInfo.DomainNameListColumn(intColumn).ItemNo)
                        End If
                    Next
                End With
            End With
        End Sub

        '指定されたデータを取得する
        Private Property GetObject(ByVal intObjectIndex As Integer) As CAuthenticationServerInfo
            Get
                ' Parameterized property over DeviceData's server list by zero-based position. The
                ' setter replaces the whole entry, which is how DialogToObject commits a dialog's
                ' result.
                Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex) = Value
            End Set
        End Property

        ''' <summary>
        ''' Reads back the zero-based data position that DispListView stored in the row's Tag.
        ''' </summary>
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer

            Return CInt(intListViewItem.Tag)

        End Function

        '選択されたデータオブジェクトを取得する
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CAuthenticationServerInfo

            ' Returns Nothing when no row is selected. Otherwise it returns the entry behind the
            ' intSelectedIndex-th selected row.
            Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
            If intObjectIndex < 0 Then Return Nothing
            Return Me.GetObject(intObjectIndex)

        End Function

        '選択されたデータオブジェクトを取得する
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

            With lstTitle
                ' -1 marks an empty selection. A non-empty selection needs intSelectedIndex below
                ' SelectedItems.Count.
                If .SelectedItems.Count = 0 Then Return -1
                Return GetObjectIndex(.SelectedItems.Item(intSelectedIndex))
            End With

        End Function

        Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        End Sub

        ''' <summary>
        ''' Fills the list first, which also sets myDefaultNumber and the button state. Then it
        ''' fills the checklist and sets the panel's visibility.
        ''' </summary>
        Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            DispListView()
            DispCheckList()

        End Sub

        'ボタンのステータスを決定する (一覧の選択時に使用する)
        Public Sub SetButtonsEnabled()

            ' Sets the edit, delete and set-default states from the selection. With no row
            ' selected all three are off. With one row, edit is on. With several rows, edit and
            ' set-default are off.
            Dim bolAllEdited As Boolean
            Dim bolDeleted As Boolean
            Dim objDataExist As CParameterInfo.DataExistStatus
            With lstTitle
                Select Case .SelectedItems.Count
                    Case 0
                        '一覧に選択行が無い場合

                        'ボタンを使用不能にする
                        SetEnabledEditButton(False)
                        SetEnabledDeleteButton(False)
                        SetEnabledDefaultSettingButton(False)
                    Case 1
                        '選択行が１行の場合

                        Dim objAuthenticationServerInfo As CAuthenticationServerInfo = Me.SelectedObject(0)

                        '編集可能
                        SetEnabledEditButton(True)

                        ' Set-default is offered only for a registered entry that is not already
                        ' the default. And evaluates both sides.
                        SetEnabledDefaultSettingButton(Not objAuthenticationServerInfo.IsDefault(myDefaultNumber) And objAuthenticationServerInfo.IsEntry)

                        ' Delete needs an entry whose IsExist is True.
                        If objAuthenticationServerInfo.IsExist Then
                            SetEnabledDeleteButton(True)
                        Else
                            SetEnabledDeleteButton(False)
                        End If

                        objAuthenticationServerInfo = Nothing


                    ' With several rows only delete can be on, and only when GetSelectedRowStatus
                    ' gives bolDeleted False.
                    Case Else
                        '選択行が複数行選択されている場合

                        '選択された行のエントリリスト情報を取得する
                        Me.GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)

                        '消去ボタン
                        SetEnabledDeleteButton(Not bolDeleted)

                        '編集・既定ボタンを使用不能にする
                        SetEnabledEditButton(False)
                        SetEnabledDefaultSettingButton(False)
                End Select
            End With
        End Sub

        '選択されたリストビューアイテムの状態を分析する
        Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                         ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
            ' Counts IsEntry, IsExist and IsDeleted over every selected row and turns the counts
            ' into three results through the ByRef parameters. SetButtonsEnabled acts on
            ' bolDeleted.
            Dim intEntry As Integer = 0
            Dim intExist As Integer = 0
            Dim intDeleted As Integer = 0
            Dim intIndex As Integer
            Dim objAuthenticationServerInfo As CAuthenticationServerInfo

            With lstTitle
                For intIndex = 0 To .SelectedItems.Count - 1
                    objAuthenticationServerInfo = Me.SelectedObject(intIndex)
                    '編集フラグの集計
                    If objAuthenticationServerInfo.IsEntry Then
                        intEntry = intEntry + 1                     '登録データ集計
                    End If
                    If objAuthenticationServerInfo.IsExist Then
                        intExist = intExist + 1                     '未登録データ集計
                    End If
                    If objAuthenticationServerInfo.IsDeleted Then
                        intDeleted = intDeleted + 1                 '削除データ集計
                    End If
                    objAuthenticationServerInfo = Nothing
                Next

                '登録済がない場合
                If intExist = 0 Then
                    ' NoEntryData means no selected entry has IsExist True.
                    objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                Else
                    objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
                End If

                '選択項目全てが登録済の場合
                If intEntry = .SelectedItems.Count Then
                    ' True only when every selected row has IsEntry True.
                    bolAllEdited = True
                Else
                    bolAllEdited = False
                End If

                '未登録データがある場合
                If intExist > 0 Then
                    ' bolDeleted is True when no selected entry exists, or when at least one is
                    ' deleted. Example: three rows, two existing and none deleted, give False, so
                    ' delete is enabled. One deleted entry among them gives True.
                    If intDeleted > 0 Then
                        '削除済がある
                        bolDeleted = True
                    Else
                        bolDeleted = False
                    End If
                Else
                    bolDeleted = True
                End If
            End With

        End Sub

        ''' <summary>
        ''' Keeps the toolbar button, the context menu item and the main view's menu item in the
        ''' same state. The delete and set-default setters below do the same for their commands.
        ''' </summary>
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)

            btnEdit_AcsD.Enabled = blnEnabled
            ctmEdit.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
        End Sub

        Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)

            btnDelete_Acs.Enabled = bEnabled
            ctmDelete.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
        End Sub

        Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)

            btnDefaultSetting_Acs.Enabled = bEnabled
            ctmDefaultSetting.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
        End Sub

        Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' A double click acts as Edit, then the button state is set again, because the edit
            ' may have changed the row's flags.
            btnEdit_AcsD.PerformClick()
            SetButtonsEnabled()
        End Sub

        Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            SetButtonsEnabled()
        End Sub

        Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            SetButtonsEnabled()
        End Sub

        '画面コントロールの更新 (機能制限チェックリスト)
        Private Sub clbFunctionPermission_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

            ' Copies the checklist into DeviceData's FunctionLimit. ModifyFlag is then True only
            ' while it differs by Equals from DeviceDataB02's, so ticking a box and unticking it
            ' clears the flag again.
            Dim objTempFunctionLimitB02 As CFunctionLimit
            Dim objTempFunctionLimit As CFunctionLimit

            Call GetCheckList()

            objTempFunctionLimitB02 = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit
            objTempFunctionLimit = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit

            If objTempFunctionLimit.Equals(objTempFunctionLimitB02) Then
                objTempFunctionLimit.ModifyFlag = False
            Else
                objTempFunctionLimit.ModifyFlag = True
            End If

            'Tree のステータス (色) を更新する
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

        End Sub

        ''' <summary>
        ''' Context menu items go through the buttons' PerformClick, so each command has one
        ''' handler.
        ''' </summary>
        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            btnEdit_AcsD.PerformClick()
        End Sub

        Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
            btnDelete_Acs.PerformClick()
        End Sub

        Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
            btnDefaultSetting_Acs.PerformClick()
        End Sub

        '消去
        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            '本文を削除します
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

                ' For each selected row, in selection order: change the flag, move the default if
                ' this row held it, reset the entry with SetDefault, then redraw the row.
                Dim intSelectedIndex As Integer
                Dim objAuthenticationServerInfo As CAuthenticationServerInfo
                For intSelectedIndex = 0 To lstTitle.SelectedItems.Count - 1

                    objAuthenticationServerInfo = Me.SelectedObject(intSelectedIndex)

                    ' Modified and Registered become Deleted; Appended, OnError and OnErrorDuplicate become
                    ' NotRegistered. Other flags are left as they are. The default is checked and
                    ' moved before SetDefault resets the entry.
                    Select Case objAuthenticationServerInfo.EditFlag
                        Case EEditFlag.Modified, EEditFlag.Registered
                            objAuthenticationServerInfo.EditFlag = EEditFlag.Deleted

                        Case EEditFlag.Appended
                            objAuthenticationServerInfo.EditFlag = EEditFlag.NotRegistered

                        Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                            objAuthenticationServerInfo.EditFlag = EEditFlag.NotRegistered

                    End Select
                    '既定チェック
                    If objAuthenticationServerInfo.IsDefault(myDefaultNumber) Then ChangeDefault()

                    'オブジェクトを初期化
                    objAuthenticationServerInfo.SetDefault()
                    objAuthenticationServerInfo = Nothing

                    '表示を更新する (再描画)
                    DispListViewItem(lstTitle.SelectedItems(intSelectedIndex))
                Next

                ' Runs after all rows: buttons, then RollbackOrijin, which can put original
                ' entries back, then focus and the tree colour.
                Me.SetButtonsEnabled()

                'オリジナルと比較（戻し）
                RollbackOrijin()

                'フォーカスをセットする
                lstTitle.Focus()

                'Tree のステータス (色) を更新する
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End Sub

        'デフォルトユーザー番号を変更する
        Private Sub ChangeDefault()

            ' Makes the first entry from the top of the list with IsEntry True the default. Its
            ' Index goes to both DefaultServer and myDefaultNumber, and its row is redrawn. With
            ' no registered entry the default falls back to "1". intIndex counts list positions,
            ' which match row positions because DispListView adds rows in list order with no
            ' sorter.
            Dim intIndex As Integer = 0
            Dim objAuthenticationServerInfo As CAuthenticationServerInfo

            'デフォルトユーザー番号を変更する
            For Each objAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
                With objAuthenticationServerInfo
                    '削除されるデータの次の項目を既定にする
                    If .IsEntry Then

                        'デフォルトユーザー番号を更新する
                        m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = .Index
                        myDefaultNumber = .Index

                        ' Only the new default's row is redrawn here, so it shows its star.
                        DispListViewItem(lstTitle.Items(intIndex))

                        Exit Sub
                    End If
                    intIndex = intIndex + 1
                End With
            Next

            '消去対象より最終番号が小さい場合
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = "1"
            myDefaultNumber = "1"

        End Sub

        '既定に設定ボタン
        Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
            ' Makes the single selected entry the default, recomputes the edit flags, rebuilds the
            ' list and reselects the same row position.
            Dim intSelectedIndex As Integer
            Dim objServerSetting As CServerSetting
            Dim objOriginalServerSetting As CServerSetting

            ' The row position is saved because DispListView clears and refills the list.
            intSelectedIndex = lstTitle.SelectedIndices.Item(0)

            objOriginalServerSetting = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting

            '選択されたデータ
            objServerSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
            ' Reads the number from the selected server, whatever the column layout. So '03' gives
            ' DefaultServer '3', without the leading zero.
            objServerSetting.DefaultServer = CInt(Me.SelectedObject(0).Index).ToString

            ' The new and original default numbers are compared as strings.
            ' DefaultServerModifyFlag is False only when they are equal.
            If objServerSetting.DefaultServer.Equals(objOriginalServerSetting.DefaultServer) Then
                objServerSetting.DefaultServerModifyFlag = False
            Else
                objServerSetting.DefaultServerModifyFlag = True
            End If

            '編集処理
            SetServerSettingListEditFlag(objServerSetting, objOriginalServerSetting)

            ' DispListView selects row 0 when nothing is selected. Clearing the selection and
            ' selecting intSelectedIndex leaves only the user's row selected.
            With lstTitle
                '再描画
                DispListView()

                'ListView の選択ステータス変更
                .SelectedItems.Clear()
                .Items.Item(intSelectedIndex).Selected = True
            End With
            Me.SetButtonsEnabled()

            'オリジナルと比較（戻し）
            RollbackOrijin()

            'フォーカスをセットする
            lstTitle.Focus()

            'Tree のステータス (色) を更新する
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

        'ユーザー設定データのエントリーリストの編集フラグを更新する
        Private Sub SetServerSettingListEditFlag(ByVal objServerSetting As CServerSetting, ByVal objOriginalServerSetting As CServerSetting)
            ' Recomputes the entry flags after the default changed. Registered entries at the old
            ' or new default position become Modified. Example: the default moves from 1 to 3, so
            ' intOriginalIndex is 0 and intCurrentIndex is 2. Registered entries at positions 0
            ' and 2 become Modified. Flags other than Appended, Registered and Modified are not
            ' touched.
            Dim intIndex As Integer
            Dim bolDefaultServerModifyFlag As Boolean = objServerSetting.DefaultServerModifyFlag
            ' DefaultServerNumber is treated as one-based, so subtracting 1 gives the list
            ' position used by the loop.
            Dim intOriginalIndex As Integer = objOriginalServerSetting.DefaultServerNumber - 1
            Dim intCurrentIndex As Integer = objServerSetting.DefaultServerNumber - 1

            With objServerSetting
                For intIndex = 0 To .AuthenticationServerInfoList.Count - 1
                    With .AuthenticationServerInfoList.Item(intIndex)
                        Select Case .EditFlag
                            ' Added entries keep Appended whatever the default is.
                            Case EEditFlag.Appended
                            Case EEditFlag.Registered
                                '既定データならば
                                If (intIndex = intCurrentIndex) Or (intIndex = intOriginalIndex) Then
                                    .EditFlag = EEditFlag.Modified
                                End If
                            Case EEditFlag.Modified
                                ' If the default is unchanged, an untouched Modified entry equal to the
                                ' original goes back to Registered. If the default moved, the
                                ' same applies except at the old and new default positions, which
                                ' stay Modified.
                                If intCurrentIndex = intOriginalIndex Then
                                    ' The entry is compared with the entry at the same position in
                                    ' the original list, so both lists must share order and
                                    ' length.
                                    If objServerSetting.AuthenticationServerInfoList.Item(intIndex).Equals(objOriginalServerSetting.AuthenticationServerInfoList.Item(intIndex)) Then
                                        .EditFlag = EEditFlag.Registered
                                    End If
                                Else
                                    If (Not intIndex = intCurrentIndex) And (Not intIndex = intOriginalIndex) Then
                                        If objServerSetting.AuthenticationServerInfoList.Item(intIndex).Equals(objOriginalServerSetting.AuthenticationServerInfoList.Item(intIndex)) Then
                                            .EditFlag = EEditFlag.Registered
                                        End If
                                    End If
                                End If
                        End Select
                    End With
                Next
            End With
        End Sub

        ''' <summary>
        ''' Returns the entry at the same position in DeviceDataB02, the state the edit flags are
        ''' judged against.
        ''' </summary>
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CAuthenticationServerInfo

            Return m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intIndex)

        End Function

        '編集
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

            '新規モードの登録をすると、 Form のタイトル表示が消える問題有り (単体プログラムでも発生)
            '原因不明

            Dim intObjectIndex As Integer = Me.SelectedObjectIndex(0)
            ' Edits the first selected row with a dialog chosen by its ServerType. The select-mode
            ' dialog is created up front and disposed on every path.
            Dim frmSelectMode As GUI.Setting.Authentication.AuthServer.FSelectMode = New GUI.Setting.Authentication.AuthServer.FSelectMode(m_ParameterInfo, m_DeviceInfo)

            '新規追加時
            Dim objWindow As Object

            ' For an entry flagged Deleted or NotRegistered, a server type is chosen first,
            ' preset to ActiveDirectory. On OK the type is stored and editing continues; on cancel
            ' the whole edit ends.
            Select Case Me.GetObject(intObjectIndex).EditFlag
                Case EEditFlag.Deleted, EEditFlag.NotRegistered
                    Try
                        '開始位置として、Default にひょうじする
                        frmSelectMode.AuthServerType = "ActiveDirectory"

                        If frmSelectMode.ShowDialog = DialogResult.OK Then
                            Me.GetObject(intObjectIndex).ServerType = frmSelectMode.AuthServerType
                            ' Exit Select runs the empty Finally and goes on after End Select with
                            ' the type just stored.
                            Exit Select
                        End If
                    Finally

                    End Try
                    ' Cancel path: only the select-mode dialog exists yet, so only it is disposed
                    ' before leaving.
                    frmSelectMode.Dispose()
                    Exit Sub
            End Select

            'Type により表示するフォームのインスタンスを生成する
            objWindow = Me.CreateForm(Me.GetObject(intObjectIndex).ServerType)

            ' CreateForm returns Object. The same object goes to SetData and GetData, which cast
            ' it to the concrete type picked by the same ServerType string.
            Dim myForm As Form = CType(objWindow, Form)

            ' SetData runs before ShowDialog, so the dialog opens on the entry and its original.
            Me.SetData(Me.GetObject(intObjectIndex).ServerType, objWindow, intObjectIndex)

            If myForm.ShowDialog = DialogResult.OK Then
                ' Only OK commits the dialog's entry; on cancel the list keeps the entry it had.
                Me.GetData(Me.GetObject(intObjectIndex).ServerType, objWindow, intObjectIndex)

                ' strDefault is the default's zero-based position. strdx clamps it to 0 because Or
                ' evaluates both sides, so GetObject gets a valid index even at -1. Example:
                ' myDefaultNumber "2" with entry 1 not registered calls ChangeDefault. "0" gives
                ' -1, which calls it too.
                Dim strDefault As Integer = CInt(myDefaultNumber) - 1
                Dim strdx As Integer

                If strDefault < 0 Then strdx = 0 Else strdx = strDefault

                If Not Me.GetObject(strdx).IsEntry Or strDefault < 0 Then
                    ChangeDefault()
                End If

                '表示を更新する (再描画)
                DispListViewItem(lstTitle.SelectedItems(0))
            End If
            myForm = Nothing

            'ボタンの状態を設定
            Me.SetButtonsEnabled()

            'メンバーのポインタを作った場合は Dispose が必要
            CType(objWindow, Form).Dispose()
            ' The edit form and the select-mode form are disposed once the edit path was reached,
            ' whether the dialog ended with OK or cancel.
            objWindow = Nothing            'ガーベージコレクト対象の設定
            frmSelectMode.Dispose()
            frmSelectMode = Nothing         'ガーベージコレクト対象の設定

            'オリジナルと比較（戻し）
            RollbackOrijin()

            'フォーカスをセットする
            lstTitle.Focus()

            'Tree のステータス (色) を更新する
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

        End Sub

        'フォームを生成
        Private Function CreateForm(ByVal strServerType As String) As Object
            ' Maps the ServerType string to a new edit dialog; any other string leaves the result
            ' Nothing. These six strings must match those in SetData and GetData.
            Dim objForm As Object = Nothing                 ' 1 = ActiveDirectory 

            Select Case strServerType
                Case "ActiveDirectory"

                    objForm = New Setting.Authentication.AuthServer.FEditActiveDirectory(m_ParameterInfo, m_DeviceInfo)

                Case "Ntlm"

                    objForm = New Setting.Authentication.AuthServer.FEditNTLMv1(m_ParameterInfo, m_DeviceInfo)

                Case "Ntlmv2"

                    objForm = New Setting.Authentication.AuthServer.FEditNTLMv2(m_ParameterInfo, m_DeviceInfo)

                Case "Nds"

                    objForm = New Setting.Authentication.AuthServer.FEditNDS(m_ParameterInfo, m_DeviceInfo)

                Case "Ldap"

                    objForm = New Setting.Authentication.AuthServer.FEditLDAP(m_ParameterInfo, m_DeviceInfo)

                Case "NdsOverTcpIp"

                    objForm = New Setting.Authentication.AuthServer.FEditNDSoverTcpip(m_ParameterInfo, m_DeviceInfo)

            End Select

            Return objForm

        End Function

        ''' <summary>
        ''' Gives the dialog the result of Copy for the current entry and for the original at the
        ''' same position. The list entry itself is replaced only when GetData commits.
        ''' </summary>
        Private Sub SetData(ByVal strServerType As String, ByVal frm As Object, ByVal intObjectIndex As Integer)
            Select Case strServerType
                Case "ActiveDirectory"

                    CType(frm, Setting.Authentication.AuthServer.FEditActiveDirectory).EditAuthenticationServerInfo = Me.GetObject(intObjectIndex).Copy
                    CType(frm, Setting.Authentication.AuthServer.FEditActiveDirectory).OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intObjectIndex).Copy

                Case "Ntlm"

                    CType(frm, Setting.Authentication.AuthServer.FEditNTLMv1).EditAuthenticationServerInfo = Me.GetObject(intObjectIndex).Copy
                    CType(frm, Setting.Authentication.AuthServer.FEditNTLMv1).OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intObjectIndex).Copy


                Case "Ntlmv2"

                    CType(frm, Setting.Authentication.AuthServer.FEditNTLMv2).EditAuthenticationServerInfo = Me.GetObject(intObjectIndex).Copy
                    CType(frm, Setting.Authentication.AuthServer.FEditNTLMv2).OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intObjectIndex).Copy


                Case "Nds"
                    CType(frm, Setting.Authentication.AuthServer.FEditNDS).EditAuthenticationServerInfo = Me.GetObject(intObjectIndex).Copy
                    CType(frm, Setting.Authentication.AuthServer.FEditNDS).OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intObjectIndex).Copy


                Case "Ldap"
                    CType(frm, Setting.Authentication.AuthServer.FEditLDAP).EditAuthenticationServerInfo = Me.GetObject(intObjectIndex).Copy
                    CType(frm, Setting.Authentication.AuthServer.FEditLDAP).OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intObjectIndex).Copy


                Case "NdsOverTcpIp"
                    CType(frm, Setting.Authentication.AuthServer.FEditNDSoverTcpip).EditAuthenticationServerInfo = Me.GetObject(intObjectIndex).Copy
                    CType(frm, Setting.Authentication.AuthServer.FEditNDSoverTcpip).OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intObjectIndex).Copy


            End Select

        End Sub

        ''' <summary>
        ''' Takes the dialog's edited entry and passes it to DialogToObject, which sets its flag and
        ''' stores it in the list.
        ''' </summary>
        Private Sub GetData(ByVal strServerType As String, ByVal frm As Object, ByVal intObjectIndex As Integer)

            Select Case strServerType
                Case "ActiveDirectory"
                    Dim thef As Setting.Authentication.AuthServer.FEditActiveDirectory
                    thef = CType(frm, Setting.Authentication.AuthServer.FEditActiveDirectory)
                    Me.DialogToObject(thef.EditAuthenticationServerInfo, intObjectIndex)

                Case "Ntlm"
                    Dim thef As Setting.Authentication.AuthServer.FEditNTLMv1
                    thef = CType(frm, Setting.Authentication.AuthServer.FEditNTLMv1)
                    Me.DialogToObject(thef.EditAuthenticationServerInfo, intObjectIndex)


                Case "Ntlmv2"
                    Dim thef As Setting.Authentication.AuthServer.FEditNTLMv2
                    thef = CType(frm, Setting.Authentication.AuthServer.FEditNTLMv2)
                    Me.DialogToObject(thef.EditAuthenticationServerInfo, intObjectIndex)


                Case "Nds"
                    Dim thef As Setting.Authentication.AuthServer.FEditNDS
                    thef = CType(frm, Setting.Authentication.AuthServer.FEditNDS)
                    Me.DialogToObject(thef.EditAuthenticationServerInfo, intObjectIndex)


                Case "Ldap"
                    Dim thef As Setting.Authentication.AuthServer.FEditLDAP
                    thef = CType(frm, Setting.Authentication.AuthServer.FEditLDAP)
                    Me.DialogToObject(thef.EditAuthenticationServerInfo, intObjectIndex)


                Case "NdsOverTcpIp"
                    Dim thef As Setting.Authentication.AuthServer.FEditNDSoverTcpip
                    thef = CType(frm, Setting.Authentication.AuthServer.FEditNDSoverTcpip)
                    Me.DialogToObject(thef.EditAuthenticationServerInfo, intObjectIndex)


            End Select

        End Sub

        'ダイアログのデータをオブジェクトに書き込む
        Private Sub DialogToObject(ByRef objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intObjectIndex As Integer)

            Dim intEditFlag As EEditFlag

            ' The flag is taken from the original entry, not from the edited one. An entry that
            ' differs from the original moves from Registered to Modified, or from NotRegistered to
            ' Appended; other flags stay as the dialog left them. An entry equal to the original gets
            ' the original flag back, so an edit undone by hand shows no change.
            intEditFlag = Me.GetOriginalInfo(intObjectIndex).EditFlag
            If Not objAuthenticationServerInfo.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                '保存完了済みなら編集に使えるように、ステータスを「未設定」に戻す
                Select Case intEditFlag
                    Case EEditFlag.Registered
                        objAuthenticationServerInfo.EditFlag = EEditFlag.Modified
                    Case EEditFlag.NotRegistered
                        objAuthenticationServerInfo.EditFlag = EEditFlag.Appended
                End Select
            Else
                'オリジナルと同じ場合、フラグは元に戻す
                objAuthenticationServerInfo.EditFlag = intEditFlag
            End If

            ' The dialog's object itself becomes the list entry at intObjectIndex, replacing the
            ' entry that was there.
            Me.GetObject(intObjectIndex) = objAuthenticationServerInfo

        End Sub

        'オリジナルと比較（もどし）
        Private Function RollbackOrijin() As Boolean

            ' Returns True and restores nothing when FunctionLimit or ActiveDirectoryTicket
            ' differs from the original, or when any entry's EditFlag or IsEntry differs.
            ' Otherwise, if the entries or the default still differ, it puts back the original
            ' entries and default and returns False. So a difference that shows in no flag is
            ' undone.
            Dim intIndex As Integer
            Dim objTempServerSetting As CServerSetting

            objTempServerSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

            If Not objTempServerSetting.FunctionLimit.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit) Then
                Return True
            End If

            If Not objTempServerSetting.ActiveDirectoryTicket.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.ActiveDirectoryTicket) Then
                Return True
            End If

            If (Not objTempServerSetting.AuthenticationServerInfoList.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)) _
                OrElse (Not objTempServerSetting.DefaultServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer)) Then

                For intIndex = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    With m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                        ' Any flag or entry-status difference ends the check before anything is
                        ' restored.
                        If Not .AuthenticationServerInfoList.Item(intIndex).EditFlag.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intIndex).EditFlag) Then
                            Return True
                        End If
                        If Not .AuthenticationServerInfoList.Item(intIndex).IsEntry.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intIndex).IsEntry) Then
                            Return True
                        End If
                    End With
                Next

                For intIndex = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    With m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                        If Not .AuthenticationServerInfoList.Item(intIndex).Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intIndex)) Then
                            ' A Copy of the original entry goes in, not the original object
                            ' itself.
                            .AuthenticationServerInfoList.Item(intIndex) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(intIndex).Copy
                        End If
                    End With
                Next

                ' The default number and its modify flag are taken from the original too.
                objTempServerSetting.DefaultServer = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer
                objTempServerSetting.DefaultServerModifyFlag = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServerModifyFlag

            End If
            objTempServerSetting = Nothing

            Return False
        End Function

    End Class
End Namespace
