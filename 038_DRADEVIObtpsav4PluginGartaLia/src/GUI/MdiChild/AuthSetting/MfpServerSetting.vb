' Shows and edits one device's authentication-server settings as an MDI child view: a list of
' server rows, a check list of permitted functions and a combo for manual address input. Every
' edit lands in the working data under m_DeviceInfo.DeviceData, and each row's EditFlag or a
' setting's ModifyFlag is worked out by comparing it with the same place under
' m_DeviceInfo.DeviceDataB02. On Load the list is drawn before the check list. The delete,
' set-default and edit handlers then change rows, and each ends by refreshing the buttons, calling
' RollbackOrijin and asking m_ParameterInfo to update its tree. The cached default number
' myDefaultNumber is shared state that must be current before rows are drawn, and each row's Tag
' holds its position in AuthenticationServerInfoList so a selection maps back to data.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AueFuncGroupSetting

Namespace GUI.MdiChild.AuthSetting
    ''' <summary>
    ''' Every method below works on m_DeviceInfo and m_ParameterInfo, which are not declared in this
    ''' class, so the view keeps no server data of its own beyond the cached default number, the
    ''' message box and the combo definition item.
    ''' </summary>
    Public Class MfpServerSetting
        Inherits AbstractMfpView

#Region " Windows Form Designer generated code "

        ''' <summary>
        ''' myInit must come after InitializeComponent because it configures lstTitle,
        ''' cmbAddressManualInput, ToolTip1 and the other designer controls that InitializeComponent
        ''' creates.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            'InitializeComponent() 呼び出しの後で初期化を追加します。
            Me.myInit()
        End Sub

#End Region

        Private Const IMAGE_INDEX_REGISTED As Integer = 0
        Private Const IMAGE_INDEX_DELETE As Integer = 1
        Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
        ''' <summary>
        ''' String form of the working DefaultServer, cached so GetItemData, SetButtonsEnabled and
        ''' the edit handler can call IsDefault and CInt on it directly; DispListView and
        ''' ChangeDefault are the only places that set it.
        ''' </summary>
        Private myDefaultNumber As String

        ''' <summary>
        ''' Built in myInit from m_ParameterInfo.MessageBoxTitle and used for the yes/no
        ''' confirmation before rows are deleted.
        ''' </summary>
        Private myMessageBox As CMessageBox
        ''' <summary>
        ''' Handed to CComboBox.InitControl together with the manual-input combo, its label and the
        ''' tooltip.
        ''' </summary>
        Private myDefineItem As New Define.Objects.Defines.Parameter.CDefineItem

        '------------------------------------------------------------------------------
        ' 関数名: myInit
        ' 機能: フォームの初期化処理
        ' 引数: なし
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub myInit()

            'メッセージボックス定義
            myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

            'Tooltip設定
            Library.CFormUtility.SetControlStyle(Me, ToolTip1)
            Library.CFormUtility.SetResourceContext(Me, EditContextMenu)

            'コントロール初期化
            Me.InitControl()

            'コンボの初期化
            Me.InitCombo()

            'リスト初期化
            Me.InitListView()

            '操作イベントを登録
            AddHandler lstTitle.MouseUp, AddressOf Me.lstTitle_MouseUp
            AddHandler lstTitle.KeyUp, AddressOf Me.lstTitle_KeyUp
            AddHandler lstTitle.DoubleClick, AddressOf Me.lstTitle_DoubleClick
            ' The check list's DataChanged and the combo's SelectedValueChanged share one handler,
            ' so a change in either re-reads every permission and recomputes ModifyFlag. The
            ' handlers are attached only after InitCombo has filled the combo, so filling it does
            ' not run that handler, while DispCheckList on Load sets the combo after this point
            ' and can run it.
            AddHandler clbFunctionPermission.DataChanged, AddressOf clbFunctionPermission_DataChanged
            AddHandler cmbAddressManualInput.SelectedValueChanged, AddressOf clbFunctionPermission_DataChanged
        End Sub

        ''' <summary>
        ''' Lets CComboBox.InitControl set up the manual-input combo, its label and tooltip from
        ''' myDefineItem before the combo is filled.
        ''' </summary>
        Private Sub InitControl()

            'コントロール初期化
            CComboBox.InitControl( _
                myDefineItem, _
                cmbAddressManualInput, lblAddressManualInput, ToolTip1)
        End Sub

        ''' <summary>
        ''' Fills the combo from CAuthSetting.GetAddressManualInputList(False); DispCheckList later
        ''' selects by SelectedValue, so the value from EnableAddressManualInput is matched against
        ''' this list's values.
        ''' </summary>
        Private Sub InitCombo()

            '宛先手入力許可
            Library.CFormUtility.SetComboBoxItem(Me.cmbAddressManualInput, Utility.CAuthSetting.GetAddressManualInputList(False))

        End Sub

        ''' <summary>
        ''' Column headers come from m_ParameterInfo.DomainNameListColumn, the same definitions that
        ''' DispListView and DispListViewItem walk to decide which cells to fill, so headers and
        ''' cells line up only while all three read that list.
        ''' </summary>
        Private Sub InitListView()

            'リストビュースタイルの設定
            Library.CFormUtility.SetListViewStyle(Me.lstTitle, Me.EditContextMenu, Me.ctlIconList.Items, True)

            'リストカラム名の設定
            Utility.CAuthServerSetting.ResetListColumns(m_ParameterInfo.DomainNameListColumn, Me.lstTitle)

        End Sub

        ''' <summary>
        ''' Maps a column definition's ItemNo to the cell text for one server row: 0 gives the
        ''' status text for its EditFlag, 1 the ID, 2 the server name, 3 the server-type name, and
        ''' any other number an empty string.
        ''' </summary>
        Private Function GetItemData(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intItemNo As Integer) As String

            Select Case intItemNo

                Case 0
                    Return m_ParameterInfo.GetStatusMessage(objAuthenticationServerInfo.EditFlag)

                Case 1
                    'ID : 01 or 02 or ....
                    Dim strIndex As String = objAuthenticationServerInfo.Index.PadLeft(2, "0"c)
                    If objAuthenticationServerInfo.IsDefault(Me.myDefaultNumber) Then
                        If objAuthenticationServerInfo.IsEntry Then
                            strIndex &= "*"
                        Else
                            strIndex &= Space(1)
                        End If
                    Else
                        strIndex &= Space(1)
                    End If
                    Return strIndex

                Case 2
                    Return m_ParameterInfo.GetServerName(objAuthenticationServerInfo)

                Case 3
                    Return m_ParameterInfo.GetServerTypeName(objAuthenticationServerInfo)

                Case Else
                    Return ""
            End Select

        End Function

#Region " チェックリスト表示 "

        ''' <summary>
        ''' Copies the working FunctionLimit into the check list, one key per permission, then sets
        ''' the manual-input combo from EnableAddressManualInput, and finally shows or hides
        ''' pnlEnableSetting.
        ''' </summary>
        Private Sub DispCheckList()

            Dim objFunctionLimit As CFunctionLimit = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit
            With clbFunctionPermission
                'チェックリストへ書き込み
                .BeginUpdate()
                ' Each key written here must match a key in GetCheckList, which reads the same ten
                ' keys back into the same FunctionLimit properties; a new permission needs a line
                ' in both.
                .SetData("ListColumn_CopyEnabled", objFunctionLimit.IsEnableCopy)
                .SetData("ListColumn_ScanEnabled", objFunctionLimit.IsEnableScan)
                .SetData("ListColumn_FaxEnabled", objFunctionLimit.IsEnableFaxSend)
                .SetData("ListColumn_BoxEnabled", objFunctionLimit.IsEnableBox)
                .SetData("ListColumn_PrintEnabled", objFunctionLimit.IsEnablePrint)
                .SetData("ListColumn_PrinterSendEnabled", objFunctionLimit.IsEnablePrintSend)
                .SetData("ListColumn_ScanToUSBSendEnabled", objFunctionLimit.IsEnableScanToUsb)
                .SetData("ListColumn_EnableUSBtoBox", objFunctionLimit.IsEnableUsbRead)
                .SetData("ListColumn_MobilePrint", objFunctionLimit.IsEnableMobilePrint)
                .SetData("ListColumn_EnableWebBrowser", objFunctionLimit.IsEnableWebBrowser)
                .EndUpdate()

                '手動宛先入力
                Me.cmbAddressManualInput.SelectedValue = objFunctionLimit.EnableAddressManualInput

            End With

            ' The permission panel is shown only when m_ParameterInfo.DoUserSetting returns True
            ' for the working AuthSetting.
            pnlEnableSetting.Visible = m_ParameterInfo.DoUserSetting(m_DeviceInfo.DeviceData.Authentication.AuthSetting)

        End Sub

        ''' <summary>
        ''' Mirror of DispCheckList on the same working FunctionLimit, run from the DataChanged
        ''' handler just before that FunctionLimit is compared with the DeviceDataB02 one.
        ''' </summary>
        Private Sub GetCheckList()

            Dim objFunctionLimit As CFunctionLimit = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit
            With clbFunctionPermission
                'チェックリストより取得
                .GetData("ListColumn_CopyEnabled", objFunctionLimit.IsEnableCopy)
                .GetData("ListColumn_ScanEnabled", objFunctionLimit.IsEnableScan)
                .GetData("ListColumn_FaxEnabled", objFunctionLimit.IsEnableFaxSend)
                .GetData("ListColumn_BoxEnabled", objFunctionLimit.IsEnableBox)
                .GetData("ListColumn_PrintEnabled", objFunctionLimit.IsEnablePrint)
                .GetData("ListColumn_PrinterSendEnabled", objFunctionLimit.IsEnablePrintSend)
                .GetData("ListColumn_ScanToUSBSendEnabled", objFunctionLimit.IsEnableScanToUsb)
                .GetData("ListColumn_EnableUSBtoBox", objFunctionLimit.IsEnableUsbRead)
                .GetData("ListColumn_MobilePrint", objFunctionLimit.IsEnableMobilePrint)
                .GetData("ListColumn_EnableWebBrowser", objFunctionLimit.IsEnableWebBrowser)

                '手動宛先入力
                objFunctionLimit.EnableAddressManualInput = Me.cmbAddressManualInput.SelectedValue.ToString()
            End With

        End Sub

#End Region

#Region " リストビュー表示 "

        ''' <summary>
        ''' Rebuilds every row from the working AuthenticationServerInfoList in list order, then
        ''' selects a row and recomputes the buttons.
        ''' </summary>
        Private Sub DispListView()

            Me.Cursor = Cursors.WaitCursor

            ' myDefaultNumber is refreshed first because GetItemData reads it for the ID cell of
            ' every row added below.
            Me.myDefaultNumber = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer

            With lstTitle

                ' ListViewの再表示
                .BeginUpdate()
                .Items.Clear()
                ' Clears any sorter before rows are added; ChangeDefault addresses a row through
                ' lstTitle.Items(i) with i as its list position, so rows are expected to sit in
                ' list order.
                .ListViewItemSorter = Nothing

                For Each objAuthenticationServerInfo As CAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList

                    ' ListViewにアイテムを登録
                    Dim objNewItem As ListViewItem

                    ' 1列目へのアイテム追加
                    objNewItem = .Items.Add(Me.GetItemData(objAuthenticationServerInfo, 0), GUI.Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objAuthenticationServerInfo))

                    With objNewItem

                        ' 2列目以降へのサブアイテム追加
                        Dim intColumnCount As Integer
                        ' Column 0 is the item text itself, so subitems start at definition 1, and
                        ' hidden definitions get no cell, so a cell's position can differ from its
                        ' definition index. Example: with definitions 0 to 3 and definition 2
                        ' hidden, definitions 1 and 3 fill subitems 1 and 2.
                        For intColumnCount = 1 To m_ParameterInfo.DomainNameListColumn.Count - 1

                            If m_ParameterInfo.DomainNameListColumn(intColumnCount).ColumnVisible Then

                                .SubItems.Add(Me.GetItemData(objAuthenticationServerInfo, m_ParameterInfo.DomainNameListColumn(intColumnCount).ItemNo))

                            End If

                        Next

                        ' The Tag is the row's list position, derived as Index minus one;
                        ' GetObject and SelectedObject find rows by it, so this expects Index n to
                        ' sit at position n-1. Example: Index "2" gives Tag 1.
                        .Tag = CInt(objAuthenticationServerInfo.Index) - 1 'インデックス
                    End With

                Next

                .EndUpdate()

                ' Items.Clear leaves nothing selected, so the first row becomes selected whenever
                ' the list is not empty, and SetButtonsEnabled below then sees one selected row.
                If lstTitle.Items.Count > 0 Then
                    If lstTitle.SelectedItems.Count = 0 Then lstTitle.Items(0).Selected = True
                End If

            End With

            Me.SetButtonsEnabled()

            Me.Cursor = Cursors.Default

        End Sub

        ''' <summary>
        ''' Redraws one existing item in place from the row its Tag points to, applying the same
        ''' visibility filter as DispListView so each text lands in the cell DispListView created
        ''' for it.
        ''' </summary>
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

            Dim objAuthenticationServerInfo As CAuthenticationServerInfo = Me.GetObject(CInt(objListViewItem.Tag))

            With objListViewItem
                ' アイコンの登録
                .ImageIndex = GUI.Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objAuthenticationServerInfo)

                ' データSetは1列目からなので
                Dim intColumnCount As Integer = 0

                ' サブアイテムの登録
                .SubItems(intColumnCount).Text = Me.GetItemData(objAuthenticationServerInfo, 0)

                For intFor As Integer = 1 To m_ParameterInfo.DomainNameListColumn.Count - 1

                    If m_ParameterInfo.DomainNameListColumn(intFor).ColumnVisible Then

                        ' intColumnCount counts only visible cells while intFor walks every
                        ' definition; with definition 2 hidden, definition 3 writes to subitem 2.
                        intColumnCount += 1
                        .SubItems(intColumnCount).Text = Me.GetItemData(objAuthenticationServerInfo, m_ParameterInfo.DomainNameListColumn(intFor).ItemNo)

                    End If

                Next

            End With

        End Sub

        ''' <summary>
        ''' Reads or replaces the working row at a list position; the setter is how DialogToObject
        ''' puts an edited row back into the list.
        ''' </summary>
        Private Property GetObject(ByVal intObjectIndex As Integer) As CAuthenticationServerInfo
            Get
                Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the list position that DispListView stored in the item's Tag.
        ''' </summary>
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer

            Return CInt(intListViewItem.Tag)

        End Function

        ''' <summary>
        ''' Gives the working row behind the nth selected item, or Nothing when nothing is selected;
        ''' intSelectedIndex must stay below SelectedItems.Count.
        ''' </summary>
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CAuthenticationServerInfo

            Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)

            If intObjectIndex < 0 Then
                Return Nothing
            End If

            Return Me.GetObject(intObjectIndex)

        End Function

        ''' <summary>
        ''' Returns -1 when nothing is selected, which SelectedObject turns into Nothing.
        ''' </summary>
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

            If lstTitle.SelectedItems.Count = 0 Then
                Return -1
            End If

            Return Me.GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))

        End Function

#End Region

#Region " イベント "

        Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        End Sub

        ''' <summary>
        ''' Drawing the list first sets myDefaultNumber and the button states before the check list
        ''' and combo are filled.
        ''' </summary>
        Private Sub MfpTitleSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

            Me.DispListView()
            Me.DispCheckList()

        End Sub

        '------------------------------------------------------------------------------
        ' 関数名: SetButtonsEnabled
        ' 機能: ボタンのEnable制御
        ' 引数: なし
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Public Sub SetButtonsEnabled()

            ' Buttons follow the selection count: none disables edit, delete and set-default; one
            ' enables edit and sets the other two from that row; several allow at most delete.
            Select Case lstTitle.SelectedItems.Count

                Case 0
                    'リストを選択していない場合
                    'すべてのボタンを選択不可にする
                    Me.SetEnabledEditButton(False)
                    Me.SetEnabledDeleteButton(False)
                    Me.SetEnabledDefaultSettingButton(False)

                ' Example for one row: a row that IsEntry and is not the default enables
                ' set-default, while the default row or a row that is not IsEntry disables it.
                ' Delete follows IsExist alone.
                Case 1
                    '1列選択された場合
                    With Me.SelectedObject(0)
                        '編集ボタン
                        '常に使用可
                        Me.SetEnabledEditButton(True)

                        '既定に設定ボタン
                        '既定に設定されていない、かつ登録済みの場合に限り使用可
                        Me.SetEnabledDefaultSettingButton(Not .IsDefault(Me.myDefaultNumber) And .IsEntry)

                        '消去ボタン 
                        If .IsExist Then
                            '登録済みの場合は消去可
                            Me.SetEnabledDeleteButton(True)
                        Else
                            Me.SetEnabledDeleteButton(False)
                        End If
                    End With

                ' With several rows, delete is enabled only when at least one selected row IsExist
                ' and none IsDeleted, since bolDeleted is False only then. Example: three rows
                ' with two existing and none deleted enable it; one deleted row among them
                ' disables it.
                Case Else
                    '複数列選択された場合
                    Dim objDataExist As CParameterInfo.DataExistStatus
                    Dim bolAllEdited As Boolean
                    Dim bolDeleted As Boolean
                    Call GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                    'すべてが登録データではない場合
                    'すべてが消去済みの場合 
                    Me.SetEnabledDeleteButton(Not bolDeleted)
                    Me.SetEnabledEditButton(False)
                    Me.SetEnabledDefaultSettingButton(False)

            End Select

        End Sub

        '------------------------------------------------------------------------------
        ' 関数名: GetSelectedRowStatus
        ' 機能: 選択された行の状態を返す
        ' 引数: [OUT]objDataExist：編集データが存在するか、[OUT]bolAllEdited：全行編集済みか、
        ' [OUT]bolDeleted：全行消去済みか
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
            ' Counts IsEntry, IsExist and IsDeleted over every selected row; the three outputs are
            ' derived from these counts after the loop.
            Dim intEdited As Integer = 0
            Dim intExist As Integer = 0
            Dim intDeleted As Integer = 0
            Dim intSelected As Integer
            For intSelected = 0 To lstTitle.SelectedItems.Count - 1

                With Me.SelectedObject(intSelected)

                    If .IsEntry Then
                        intEdited += 1
                    End If
                    If .IsExist Then
                        intExist += 1
                    End If
                    If .IsDeleted Then
                        intDeleted += 1
                    End If

                End With

            Next

            With lstTitle
                ' objDataExist is NoEntryData only when no selected row IsExist.
                If intExist = 0 Then
                    objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                Else
                    objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
                End If
                ' bolAllEdited is True only when every selected row IsEntry.
                If intEdited = .SelectedItems.Count Then
                    '全行編集済みの場合
                    bolAllEdited = True
                Else
                    bolAllEdited = False
                End If
                ' bolDeleted is True when any selected row IsDeleted or when none IsExist; it is
                ' False only when some row exists and none is deleted.
                If intExist > 0 Then
                    '全行消去の場合
                    If intDeleted > 0 Then
                        bolDeleted = True
                    Else
                        bolDeleted = False
                    End If
                Else
                    bolDeleted = True
                End If
            End With

        End Sub

        '------------------------------------------------------------------------------
        ' 関数名: SetEnabledEditButton
        ' 機能: 【編集】ボタンの使用可不可の設定
        ' 引数: blnEnabled：使用可ならTrue
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            ' Edit state is set in three places together: the form button, its context-menu item
            ' and the matching menu of m_ParameterInfo.FDeviceView, so the three stay in step.
            btnEdit_AcsD.Enabled = blnEnabled
            Me.ctmEdit.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
        End Sub

        '------------------------------------------------------------------------------
        ' 関数名: SetEnabledDeleteButton
        ' 機能: 【消去】ボタンの使用可不可の設定
        ' 引数: blnEnabled：使用可ならTrue
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
            ' Delete state is set on the button, its context-menu item and the FDeviceView menu
            ' together.
            btnDelete_Acs.Enabled = bEnabled
            Me.ctmDelete.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
        End Sub

        '------------------------------------------------------------------------------
        ' 関数名: SetEnabledDefaultSettingButton
        ' 機能: 【デフォルトに設定】ボタンの使用可不可の設定
        ' 引数: blnEnabled：使用可ならTrue
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
            ' Set-default state is set on the button, its context-menu item and the FDeviceView
            ' menu together.
            btnDefaultSetting_Acs.Enabled = bEnabled
            Me.ctmDefaultSetting.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
        End Sub

        '------------------------------------------------------------------------------
        ' 関数名: lstTitle_DoubleClick
        ' 機能: ダブルクリック時処理
        '       項目編集window表示
        '       ダブルクリックされた項目は選択されるため、何もせずともOK
        ' 引数: sender  InstanceOfSender
        ' 　　　e       InstanceOfEventArgs
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Runs the same code path as the edit button, then recomputes the buttons because
            ' editing can change the row's flags.
            btnEdit_AcsD.PerformClick()
            Me.SetButtonsEnabled()
        End Sub

        '------------------------------------------------------------------------------
        ' 関数名: lstTitle_KeyUp
        ' 機能: KeyUpイベント（カーソル移動時）
        ' 　　　選択されている行により各ボタンの使用可不可を制御する
        ' 引数: sender  InstanceOfSender
        ' 　　　e       InstanceOfEventArgs
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

            ' Arrow keys can move the selection, so the buttons are recomputed after each key
            ' release.
            Me.SetButtonsEnabled()

        End Sub

        '------------------------------------------------------------------------------
        ' 関数名: lstTitle_MouseUp
        ' 機能: MouseUpイベント（マウスクリック時）
        ' 　　　選択されている行により各ボタンの使用可不可を制御する
        ' 引数: sender  InstanceOfSender
        ' 　　　e       InstanceOfEventArgs
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            ' A click can change the selection, so the buttons are recomputed after each mouse
            ' release.
            Me.SetButtonsEnabled()

        End Sub

        '------------------------------------------------------------------------------
        ' 関数名: DataChanged
        ' 機能: データが変わった時の処理
        ' 引数: sender  InstanceOfSender
        ' 　　　e       InstanceOfEventArgs
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub clbFunctionPermission_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

            'チェックリストの状態をオブジェクトに
            Me.GetCheckList()

            'チェックリストから取得したオブジェクト
            Dim objCheckList As CFunctionLimit
            'ダイアログ表示前のオブジェクト
            Dim objFunctionLimit As CFunctionLimit = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit
            'ダイアログから設定したオブジェクト
            objCheckList = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit
            '変更チェック
            If objCheckList.Equals(objFunctionLimit) Then
                ' ModifyFlag is set by Equals against the DeviceDataB02 FunctionLimit, so ticking
                ' and then unticking the same permission clears it again.
                objCheckList.ModifyFlag = False
            Else
                objCheckList.ModifyFlag = True
            End If
            ' Each editing handler in this class ends with this same UpdateTree call after
            ' changing data or flags.
            m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

        End Sub

#End Region

#Region " Contextmenu "

        '------------------------------------------------------------------------------
        ' 機能: ポップアップメニュー 【編集ボタン】押下時） 
        ' 引数: sender
        ' 　　　e
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            ' Context-menu items go through PerformClick so the menu and the button share one
            ' handler.
            btnEdit_AcsD.PerformClick()
        End Sub

        '------------------------------------------------------------------------------
        ' 機能: ポップアップメニュー 【消去ボタン】押下時）
        ' 　　　選択されている行を消去する
        ' 引数: sender
        ' 　　　e
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
            btnDelete_Acs.PerformClick()
        End Sub

        '------------------------------------------------------------------------------
        ' 機能: コンテキストメニュー「既定に設定」選択時）
        ' 引数: sender
        ' 　　　e
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
            btnDefaultSetting_Acs.PerformClick()
        End Sub

#End Region

#Region " 消去 "

        '------------------------------------------------------------------------------
        ' 関数名: btnDelete_Acs_Click
        ' 機能: 「消去」ボタン押下．選択されている行を消去
        ' 引数: sender　InstanceOf sender
        ' 　　　e　InstanceOf EventArgs
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            'Messageを表示（「選択されている項目を消去してよろしいですか？」）
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes Then
                ' Declining the confirmation leaves every row untouched.
                Exit Sub
            End If

            Dim intSelected As Integer
            ' Rows are handled one by one; the selection is not changed inside the loop, so
            ' SelectedObject(intSelected) and SelectedItems(intSelected) refer to the same item.
            For intSelected = 0 To lstTitle.SelectedItems.Count - 1

                Dim objAuthenticationServerInfo As CAuthenticationServerInfo = Me.SelectedObject(intSelected)

                ' 編集フラグ更新
                Select Case objAuthenticationServerInfo.EditFlag
                    ' Registered or Modified becomes Deleted, Appended falls back to
                    ' NotRegistered, and any other flag is kept.
                    Case EEditFlag.Modified, EEditFlag.Registered
                        objAuthenticationServerInfo.EditFlag = EEditFlag.Deleted
                    Case EEditFlag.Appended
                        objAuthenticationServerInfo.EditFlag = EEditFlag.NotRegistered
                End Select

                'デフォルト値の場合は次の値を設定する
                If objAuthenticationServerInfo.IsDefault(Me.myDefaultNumber) Then
                    ' The default moves before the row is reset, to the first row that IsEntry at
                    ' that moment; ChangeDefault also redraws that row.
                    ChangeDefault()
                End If
                '初期化
                objAuthenticationServerInfo.SetDefault()

                'リストビューの書き換え
                Me.DispListViewItem(lstTitle.SelectedItems(intSelected))

            Next

            ' After the loop the buttons reflect the new flags, and RollbackOrijin may return rows
            ' and default to their DeviceDataB02 values when the flags no longer show a
            ' difference.
            Me.SetButtonsEnabled()
            RollbackOrijin()
            lstTitle.Focus()
            m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

        End Sub

        ''' <summary>
        ''' Makes the first IsEntry row in list order the default, in both the working DefaultServer
        ''' and myDefaultNumber, and redraws that row. Example: rows with Index 1 and 2 where only
        ''' row 2 IsEntry make the default "2". With no IsEntry row the default becomes "1" and no
        ''' row is redrawn.
        ''' </summary>
        Private Sub ChangeDefault()

            Dim i As Integer = 0

            For Each objAuthenticationServerInfo As CAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList

                With objAuthenticationServerInfo

                    If .IsEntry Then
                        m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = .Index
                        Me.myDefaultNumber = .Index
                        ' i counts rows in list order and is used as the ListView position, which
                        ' matches only because DispListView added rows in that order.
                        Me.DispListViewItem(lstTitle.Items(i))
                        Exit Sub

                    End If

                End With

                i += 1

            Next

            m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = "1"
            Me.myDefaultNumber = "1"

        End Sub

#End Region

#Region " デフォルトに設定 "

        '------------------------------------------------------------------------------
        ' 関数名: btnDefaultSetting_Acs_Click
        ' 機能: 「[使用機能]既定に設定」ボタン押下．使用機能の既定のファンクションを設定する
        ' 引数: sender　InstanceOf sender
        ' 　　　e　InstanceOf EventArgs
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub btnDefaultSetting_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click

            ' ListView position of the first selected row, kept so that row can be selected again
            ' after DispListView rebuilds the list.
            Dim intIndex As Integer = lstTitle.SelectedIndices(0)
            Dim objServerSetting As CServerSetting = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting
            Dim objNewServerSetting As CServerSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

            'デフォルトの現在の値を設定
            '複数行選択されていてもindex０選択のデータをデフォルトに設定
            objNewServerSetting.DefaultServer = CInt(Me.SelectedObject(0).Index).ToString
            ' The default is stored as CInt(Index).ToString, so an Index of "02" is saved as "2",
            ' and the modify flag comes from a string comparison with DeviceDataB02. Example:
            ' baseline "1" and row Index "3" give True; choosing row "1" again gives False.
            If objNewServerSetting.DefaultServer.Equals(objServerSetting.DefaultServer) Then
                '更新前と同じならば更新フラグをOFF
                objNewServerSetting.DefaultServerModifyFlag = False
            Else
                objNewServerSetting.DefaultServerModifyFlag = True
            End If

            'ListEditFlagを設定する
            Me.SetServerSettingListEditFlag(objNewServerSetting, objServerSetting)

            'リストビューの再表示
            Me.DispListView()

            ' The whole list is redrawn because both the old and the new default rows change their
            ' ID marker; DispListView leaves the first row selected, so that selection is cleared
            ' and the remembered row selected before the buttons are recomputed.
            lstTitle.SelectedItems.Clear()
            lstTitle.Items(intIndex).Selected = True

            Me.SetButtonsEnabled()
            RollbackOrijin()
            lstTitle.Focus()

            m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

        End Sub

        ''' <summary>
        ''' Re-derives row flags after the default server changes. Rows at the old and new default
        ''' positions count as changed, so Registered there becomes Modified. Any other Modified row that
        ''' Equals its DeviceDataB02 row goes back to Registered. When the default is back at its
        ''' original position, that position is no longer exempt. Appended and all other flags are
        ''' left alone. Example: original DefaultServerNumber 1 and new 3 give positions 0 and 2. An
        ''' unchanged Modified row at position 1 becomes Registered, while positions 0 and 2 keep Modified.
        ''' </summary>
        Private Sub SetServerSettingListEditFlag(ByVal objServerSetting As CServerSetting, _
                            ByVal objOriginalServerSetting As CServerSetting)
            '戻り時の更新フラグ
            Dim bolForwardFlag As Boolean = objServerSetting.DefaultServerModifyFlag

            Dim intIndex As Integer
            'Original情報の索引を作成
            ' DefaultServerNumberが１はじまりなので、１%ずらす必要がある
            Dim intOriginalIndex As Integer = objOriginalServerSetting.DefaultServerNumber - 1
            ' intSkipIndex is the new default's list position. Example: DefaultServerNumber 4
            ' gives position 3.
            Dim intSkipIndex As Integer = objServerSetting.DefaultServerNumber - 1
            For intIndex = 0 To objServerSetting.AuthenticationServerInfoList.Count - 1
                'Mod Start 2005/07/19
                With objServerSetting.AuthenticationServerInfoList(intIndex)
                    Select Case .EditFlag
                        Case EEditFlag.Appended
                            '追加データならば変更なし
                        Case EEditFlag.Registered
                            'Defaultのデータを変更
                            If intIndex = intSkipIndex Or _
                                intIndex = intOriginalIndex Then
                                .EditFlag = EEditFlag.Modified
                            End If
                        Case EEditFlag.Modified
                            'Defaultのデータである場合
                            If intSkipIndex = intOriginalIndex Then
                                ' Equals compares the working row with the DeviceDataB02 row at
                                ' the same position, so both lists need the same length and order.
                                If objServerSetting.AuthenticationServerInfoList(intIndex).Equals(objOriginalServerSetting.AuthenticationServerInfoList(intIndex)) Then
                                    .EditFlag = EEditFlag.Registered
                                End If
                            Else
                                'Defaultでない場合
                                If (Not intIndex = intSkipIndex) And _
                                    (Not intIndex = intOriginalIndex) Then
                                    If objServerSetting.AuthenticationServerInfoList(intIndex).Equals(objOriginalServerSetting.AuthenticationServerInfoList(intIndex)) Then
                                        .EditFlag = EEditFlag.Registered
                                    End If
                                End If
                            End If
                    End Select
                End With
                'Mod End
            Next
        End Sub

        ''' <summary>
        ''' Baseline row at a list position in DeviceDataB02; DialogToObject reads its EditFlag and
        ''' compares the edited row with it.
        ''' </summary>
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CAuthenticationServerInfo
            Return m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex)
        End Function

#End Region

#Region " 編集 "

        '------------------------------------------------------------------------------
        ' 関数名: btnEdit_AcsD_Click
        ' 機能: 「追加,編集,」ボタン押下．編集修正画面を開く
        ' 引数: sender　InstanceOf sender
        ' 　　　e　InstanceOf EventArgs
        ' 戻り値: なし
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

            ' Only the first selected row is edited, and its list position is used for every
            ' lookup below.
            Dim intListViewObjectIndex As Integer = Me.SelectedObjectIndex(0)
            'Mod 20051212
            Dim frm As New GUI.Setting.Authentication.AuthServer.FSelectMode(m_ParameterInfo, m_DeviceInfo)

            ' A row marked Deleted or NotRegistered first gets a server type from FSelectMode,
            ' which is offered with ActiveDirectory. Cancelling there leaves without opening the
            ' edit dialog.
            Select Case Me.GetObject(intListViewObjectIndex).EditFlag
                Case EEditFlag.Deleted, EEditFlag.NotRegistered

                    Try
                        frm.AuthServerType = "ActiveDirectory"

                        If frm.ShowDialog() = DialogResult.OK Then

                            ' The chosen type is written into the working row before the edit
                            ' dialog is created, so CreateForm below picks the dialog for that
                            ' type.
                            Me.GetObject(intListViewObjectIndex).ServerType = frm.AuthServerType

                        Else

                            ' FSelectMode is disposed here because Exit Sub skips the disposal at
                            ' the end of the handler.
                            frm.Dispose()
                            Exit Sub

                        End If
                    Finally
                    End Try

            End Select

            'Edit時にリストビューのインデックスをフォームに渡すので注意
            Dim objForm As Object = Me.CreateForm(Me.GetObject(intListViewObjectIndex).ServerType)

            'ダイアログを変換して格納
            Dim frmDialog As Form = objForm
            ' SetData fills the dialog with Copy() of the working row and of the DeviceDataB02 row
            ' at this position; in this class the working row is replaced only through GetData
            ' after OK, so Cancel leaves it as it was apart from a server type chosen above.
            Me.SetData(Me.GetObject(intListViewObjectIndex).ServerType, objForm, intListViewObjectIndex)

            'ダイアログを表示
            If frmDialog.ShowDialog() = DialogResult.OK Then
                ' GetData sends the dialog's row through DialogToObject, which sets its flag and
                ' stores it at this position.
                Me.GetData(Me.GetObject(intListViewObjectIndex).ServerType, objForm, intListViewObjectIndex)

                'デフォルトの値が無い場合は次の値を設定する
                Dim intDefaultNumber As Integer = CInt(Me.myDefaultNumber) - 1
                ' The expected default position is myDefaultNumber minus one, or 0 when that is
                ' negative; ChangeDefault runs when the row there is not IsEntry or the number was
                ' below 1. Example: default "3" checks position 2; default "0" gives -1, checks
                ' position 0 and always calls ChangeDefault.
                Dim intSelectedIndex As Integer
                If intDefaultNumber < 0 Then
                    intSelectedIndex = 0
                Else
                    intSelectedIndex = intDefaultNumber
                End If
                If Not Me.GetObject(intSelectedIndex).IsEntry Or intDefaultNumber < 0 Then
                    Me.ChangeDefault()
                End If

                'リストビューの書き換え     
                DispListViewItem(lstTitle.SelectedItems(0))

            End If

            'フォームを解放
            frmDialog.Dispose()
            objForm = Nothing
            'Mod Start 20051212
            frm.Dispose()
            frm = Nothing
            'Mod End 20051212

            Me.SetButtonsEnabled()
            ' RollbackOrijin and UpdateTree run whether the dialog was confirmed or cancelled, as
            ' in the other handlers.
            RollbackOrijin()
            lstTitle.Focus()
            m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

        End Sub

        ''' <summary>
        ''' Chooses the edit dialog class for a server-type string, giving each the same two
        ''' constructor arguments; the strings must match those in SetData and GetData, so a new
        ''' type needs a case in all three. A string with no case returns Nothing.
        ''' </summary>
        Private Function CreateForm(ByVal strServerType As String) As Object
            Dim frm As Object = Nothing

            Select Case strServerType
                Case "ActiveDirectory"
                    frm = New GUI.Setting.Authentication.AuthServer.FEditActiveDirectory(m_ParameterInfo, m_DeviceInfo)
                    'Add Start 2005/06/09

                Case "Ntlm"
                    frm = New GUI.Setting.Authentication.AuthServer.FEditNTLMv1(m_ParameterInfo, m_DeviceInfo)

                Case "Ntlmv2"
                    frm = New GUI.Setting.Authentication.AuthServer.FEditNTLMv2(m_ParameterInfo, m_DeviceInfo)

                Case "Nds"
                    frm = New GUI.Setting.Authentication.AuthServer.FEditNDS(m_ParameterInfo, m_DeviceInfo)

                Case "Ldap"
                    frm = New GUI.Setting.Authentication.AuthServer.FEditLDAP(m_ParameterInfo, m_DeviceInfo)

                Case "NdsOverTcpIp"
                    frm = New GUI.Setting.Authentication.AuthServer.FEditNDSoverTcpip(m_ParameterInfo, m_DeviceInfo)
                    'Add End 2005/06/09
            End Select

            Return frm
        End Function

        ''' <summary>
        ''' Each case casts to its dialog class and hands over two rows from the same list position:
        ''' Copy() of the working row as EditAuthenticationServerInfo and Copy() of the
        ''' DeviceDataB02 row as OriginalAuthenticationServerInfo.
        ''' </summary>
        Private Sub SetData(ByVal strServerType As String, ByVal frm As Object, ByVal intObjectIndex As Integer)
            Select Case strServerType
                Case "ActiveDirectory"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditActiveDirectory)
                        .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                        .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    End With
                    'Add Start 2005/06/09
                Case "Ntlm"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditNTLMv1)
                        .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                        .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    End With
                Case "Ntlmv2"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditNTLMv2)
                        .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                        .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    End With
                Case "Nds"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditNDS)
                        .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                        .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    End With
                Case "Ldap"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditLDAP)
                        .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                        .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    End With
                Case "NdsOverTcpIp"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditNDSoverTcpip)
                        .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                        .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    End With
                    'Add End 2005/06/09
            End Select
        End Sub

        ''' <summary>
        ''' Reads EditAuthenticationServerInfo back from the dialog and hands it to DialogToObject;
        ''' a type string with no case leaves the working row unchanged.
        ''' </summary>
        Private Sub GetData(ByVal strServerType As String, ByVal frm As Object, ByVal intObjectIndex As Integer)
            Select Case strServerType
                Case "ActiveDirectory"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditActiveDirectory)
                        Call DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                    End With
                Case "Ntlm"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditNTLMv1)
                        Call DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                    End With
                Case "Ntlmv2"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditNTLMv2)
                        Call DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                    End With
                Case "Nds"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditNDS)
                        Call DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                    End With
                Case "Ldap"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditLDAP)
                        Call DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                    End With
                Case "NdsOverTcpIp"
                    With CType(frm, GUI.Setting.Authentication.AuthServer.FEditNDSoverTcpip)
                        Call DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                    End With
            End Select
        End Sub

        ''' <summary>
        ''' Sets the edited row's flag from the DeviceDataB02 row at the same position. If the edit
        ''' differs from it, an original Registered becomes Modified and an original NotRegistered becomes
        ''' Appended; other flags keep whatever the dialog left. If the edit matches it, the
        ''' original flag comes back, so undoing every change in the dialog also undoes the flag.
        ''' The result then replaces the working row.
        ''' </summary>
        Private Sub DialogToObject(ByRef objAuthenticationServerInfo As CAuthenticationServerInfo, _
                                    ByVal intObjectIndex As Integer)

            Dim intEditFlag As EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
            If Not objAuthenticationServerInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
                'オリジナルとの比較で差分アリ
                Select Case intEditFlag
                    Case EEditFlag.Registered
                        objAuthenticationServerInfo.EditFlag = EEditFlag.Modified
                    Case EEditFlag.NotRegistered
                        '消去済みの場合はModifiedではない
                        objAuthenticationServerInfo.EditFlag = EEditFlag.Appended
                    Case Else
                End Select

            Else
                'オリジナルとの比較で差分ナシ
                objAuthenticationServerInfo.EditFlag = intEditFlag

            End If

            ' The GetObject setter replaces the list element at this position, so the list now
            ' holds the object returned by the dialog.
            Me.GetObject(intObjectIndex) = objAuthenticationServerInfo

        End Sub

        '------------------------------------------------------------------------------
        ' 機能: オリジンの値に戻す
        ' 引数: なし
        ' 戻り値: 戻す前と一緒の時：False　変更あり：True
        ' 機能説明: 
        ' 備考: 
        '------------------------------------------------------------------------------
        Private Function RollbackOrijin() As Boolean
            Dim intIndex As Integer
            ' Checks the working server settings against DeviceDataB02 in steps and returns at the
            ' first difference: True when FunctionLimit or ActiveDirectoryTicket differ, True when
            ' any row's EditFlag or IsEntry differs. Only when the list or DefaultServer differ
            ' while every row's flag and IsEntry match does it restore rows and default from
            ' DeviceDataB02 and return False; with nothing different it returns False untouched.
            With m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

                'チェックリスト
                If Not .FunctionLimit.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit) Then
                    Return True
                End If

                If Not .ActiveDirectoryTicket.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.ActiveDirectoryTicket) Then
                    Return True
                End If

                '変更チェック
                If Not .AuthenticationServerInfoList.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList) _
                                OrElse Not .DefaultServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer) Then

                    '変更フラグのチェック
                    For intIndex = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                        With m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                            ' A differing flag or IsEntry means the change shows in the row flags,
                            ' so the working data is kept and True returned before anything is
                            ' restored.
                            If Not .AuthenticationServerInfoList(intIndex).EditFlag.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex).EditFlag) Then
                                '編集フラグが異なる場合
                                Return True
                            ElseIf Not .AuthenticationServerInfoList(intIndex).IsEntry.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex).IsEntry) Then
                                Return True
                            End If
                        End With
                    Next
                    '変更がある場合はオリジンに戻す
                    For intIndex = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                        With m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                            If Not .AuthenticationServerInfoList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex)) Then
                                ' Only rows that differ by Equals are replaced, each by Copy() of
                                ' its DeviceDataB02 row. Example: an Appended row deleted back to
                                ' NotRegistered, whose baseline is also NotRegistered with the
                                ' same IsEntry, passes the flag loop and is replaced here if its
                                ' content still differs.
                                .AuthenticationServerInfoList(intIndex) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex).Copy()
                            End If
                        End With
                    Next
                    ' The default string and its modify flag go back to the DeviceDataB02 values
                    ' together with the rows.
                    .DefaultServer = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer
                    .DefaultServerModifyFlag = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServerModifyFlag
                End If
            End With

            Return False
        End Function

#End Region

    End Class
End Namespace
