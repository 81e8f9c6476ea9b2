' Lists a device's mail subject entries and lets the user edit, clear or make default the selected
' ones, working on the device's permanent scan settings. DispListView rebuilds the rows from
' SubjectSettingList, and each row's Tag holds the list index that GetObject and the button
' handlers use to reach the matching CSubjectSetting. The edit and delete handlers change
' EditFlag, title and IsEntry on those objects, comparing against the baseline copy in
' DeviceDataB02, and then redraw only the affected rows. After every change SetButtonsEnabled
' re-derives which commands are allowed from the selection, and UpdateTree is told about the
' device.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.SubjectContext
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define

Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Validater

Namespace GUI.MdiChild.AddressSetting
Partial Public Class MfpTitleSetting
    Inherits AbstractMfpView

    '*************************************************************************
    '   定数定義
    '*************************************************************************
    ' ステータス表示用イメージインデックス値定数
    Private Const IMAGE_INDEX_REGISTED As Integer = 0  ' 登録済み本文
    ''' <summary>
    ''' Image indices into imgState, the image list handed to SetListViewStyle; GetImageIndex picks
    ''' one per row.
    ''' </summary>
    Private Const IMAGE_INDEX_DELETE As Integer = 1  ' 削除本文
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2  ' 未登録本文

    '*************************************************************************
    '   変数定義
    '*************************************************************************
    ' メッセージボックス管理のためのクラス
    Private myMessageBox As CMessageBox

    ' デフォルトの件名番号
    Private myDefaultSubjectNo As String
    ''' <summary>
    ''' Default subject number as it was when the form loaded, taken after the first DispListView.
    ''' </summary>
    Private myOriginalDefaultSubjectNo As String

#Region "コンストラクタ"

    ''' <summary>
    ''' The base constructor must run first because myInit reads m_ParameterInfo, and
    ''' InitializeComponent must run before myInit touches lstTitle and the menus.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _DeviceInfo As CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)

        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは,Windows フォーム デザイナで必要です.
        InitializeComponent()

        ' 初期化
        myInit()

    End Sub

#End Region

#Region "初期化(イベントハンドラ定義)"

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能:初期化処理(イベントハンドラ定義)
    '   引数:なし
    '   戻値:なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub myInit()

        ' メッセージボックス管理のためのクラス生成
        myMessageBox = New CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)

        'コントロールのスタイル設定
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)

        ' リソースコンテキスト設定
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' ListViewスタイル設定
        InitListView()

        ' EventHandler定義
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' These are attached here rather than with Handles; the KeyUp and MouseUp handlers
        ' re-evaluate the buttons after each selection change.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    ''' <summary>
    ''' The columns are reset from SubjectListColumn, the same list that DispListView and
    ''' DispListViewItem walk, so header and cell order stay matched.
    ''' </summary>
    Private Sub InitListView()

        ' ListViewスタイル設定
        CFormUtility.SetListViewStyle(Me.lstTitle, EditContextMenu, Me.imgState, True)

        ' 列項目設定リセット
        CSubjectContent.ResetListColumns(Me.m_ParameterInfo.SubjectListColumn, Me.lstTitle)

    End Sub

#End Region

#Region "ListView 設定"

#Region " ListView アイテムデータ取得 "

    ''' <summary>
    ''' intItemNo is a column's ItemNo rather than its position on screen; any number other than 0,
    ''' 1 or 2 yields an empty cell.
    ''' </summary>
    Private Function GetItemData(ByVal objSubjectSetting As CSubjectSetting, _
                                 ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                ' ステータス
                Return Me.m_ParameterInfo.GetStatusMessage(objSubjectSetting.EditFlag)
            Case 1
                ' メール件名番号
                Dim str As String = objSubjectSetting.SubjectNo.PadLeft(2, "0"c)
                If (objSubjectSetting.IsDefault(myDefaultSubjectNo)) _
                Then str &= "*" Else str &= Space(1)
                Return str
            Case 2
                ' メール件名
                Return objSubjectSetting.SubjectTitle
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Not registered and deleted entries override IsEntry; any other flag shows the registered
    ''' icon only when IsEntry is True and otherwise keeps the unregistered icon.
    ''' </summary>
    Private Function GetImageIndex(ByVal objSubjectSetting As CSubjectSetting) As Integer

        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY
        Dim bFlg As Boolean = True
        With objSubjectSetting
            If .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                intImageIndex = IMAGE_INDEX_NO_ENTRY
            ElseIf .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then
                intImageIndex = IMAGE_INDEX_DELETE
            Else
                Select Case .IsEntry
                    ' Nothing is assigned here, so a False IsEntry keeps the IMAGE_INDEX_NO_ENTRY
                    ' start value.
                    Case Not bFlg

                    Case bFlg
                        intImageIndex = IMAGE_INDEX_REGISTED
                    Case Else
                        intImageIndex = IMAGE_INDEX_NO_ENTRY
                End Select
            End If
        End With
        Return intImageIndex

    End Function

#End Region

#Region " ListView アイテム表示 "

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能:件名リスト更新
    '   引数:なし
    '   戻値:なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub DispListView()

        'カーソルを待機カーソルに設定
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' デフォルトの件名番号の設定
        myDefaultSubjectNo = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo


        ' BeginUpdate and EndUpdate bracket the whole rebuild so the list repaints once rather
        ' than once per row.
        With lstTitle
            .BeginUpdate() ' リストビュー更新中断
            '----------------------------------------------------------
            ' ListView更新
            '----------------------------------------------------------
            .Items.Clear()
            ' Without a sorter, rows appear in SubjectSettingList order, which the default-setting
            ' handler relies on when it reselects a row by position.
            .ListViewItemSorter = Nothing   ' ソートを一時外す
            Dim lvwSubjectItem As ListViewItem
            For Each objSubjectSetting As CSubjectSetting In _
            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList
                ' 件名No1列に追加
                lvwSubjectItem = .Items.Add(GetItemData(objSubjectSetting, 0), GetImageIndex(objSubjectSetting))
                With lvwSubjectItem
                    ' Column 0 is filled by Items.Add above; each later column is added only when
                    ' visible, so sub-item positions count visible columns only.
                    For i As Integer = 1 To m_ParameterInfo.SubjectListColumn.Count - 1
                        If (Me.m_ParameterInfo.SubjectListColumn(i).ColumnVisible) _
                        Then .SubItems.Add(GetItemData(objSubjectSetting, Me.m_ParameterInfo.SubjectListColumn(i).ItemNo))
                    Next
                    ' GetObject uses this Tag as the index into SubjectSettingList, so a subject
                    ' numbered n must sit at position n-1; for example "03" gives Tag 2.
                    .Tag = CInt(objSubjectSetting.SubjectNo) - 1
                End With
            Next
            .EndUpdate() ' リストビュー更新再開

            ' Items.Clear leaves nothing selected, so whenever the list has rows the first is
            ' selected, letting the single-selection buttons enable.
            If ((.Items.Count > 0) AndAlso (.SelectedItems.Count = 0)) _
            Then .Items(0).Selected = True
        End With

        ' Runs after the selection is set so the button state reflects it and the default number
        ' just read.
        SetButtonsEnabled()

        'カーソルをデフォルトに戻す
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Refreshes one existing row in place; it must skip hidden columns exactly as DispListView did
    ''' so each sub-item index lines up with the same column.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim intItemIndex As Integer
        With Me.GetObject(GetObjectIndex(objListViewItem))
            With objListViewItem
                .ImageIndex = GetImageIndex(Me.GetObject(GetObjectIndex(objListViewItem)))
                intItemIndex = 0
                .SubItems(intItemIndex).Text = GetItemData(Me.GetObject(GetObjectIndex(objListViewItem)), 0)
                ' プロセス
                For i As Integer = 1 To m_ParameterInfo.SubjectListColumn.Count - 1
                    If (Me.m_ParameterInfo.SubjectListColumn(i).ColumnVisible) Then
                        intItemIndex += 1
                        .SubItems(intItemIndex).Text = _
                            GetItemData(Me.GetObject(GetObjectIndex(objListViewItem)), Me.m_ParameterInfo.SubjectListColumn(i).ItemNo)
                    End If
                Next
            End With
        End With

    End Sub

#End Region

#Region " ListView オブジェクト取得 "

    ''' <summary>
    ''' Default property: Me(i) reads or replaces entry i of the working SubjectSettingList, where i
    ''' is a row Tag rather than a row position.
    ''' </summary>
    Default Friend Property GetObject(ByVal intObjectIndex As Integer) As CSubjectSetting
        Get
            Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex)
        End Get
        Set(ByVal value As CSubjectSetting)
            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' The Tag is the integer set in DispListView; a row not built there would have no usable
    ''' index.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer

        Return CInt(intListViewItem.Tag)

    End Function

    ''' <summary>
    ''' Returns Nothing when no row is selected, so callers must already know a selection exists.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CSubjectSetting

        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If (intObjectIndex < 0) Then Return Nothing
        Return Me.GetObject(intObjectIndex)

    End Function

    ''' <summary>
    ''' intSelectedIndex is a position within SelectedItems, and -1 means nothing is selected.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        If (lstTitle.SelectedItems.Count = 0) Then Return -1
        Return GetObjectIndex(Me.lstTitle.SelectedItems(intSelectedIndex))

    End Function

#End Region

#End Region

#Region "イベントハンドラ定義"

#Region " ウィンドウイベントハンドラ定義 "

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能:画面サイズ変更時イベントハンドラ
    '   引数:sender : 呼び出し元オブジェクト
    '       :e      : 追加イベント情報
    '   戻値:なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.SizeChanged

    End Sub

#End Region

#Region " ウィンドウ MfpTitleSetting オブジェクトイベントハンドラ "

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能:画面ロード時イベントハンドラ
    '   引数:sender : 呼び出し元オブジェクト
    '       :e      : 追加イベント情報
    '   戻値:なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.Load
        'アドレス設定リストビュー要素追加
        Me.DispListView()
        '変更前のデフォルトデータを保持
        '2011.04 機能追加 Start
        With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            myOriginalDefaultSubjectNo = .SubjectNo
        End With
        '2011.04 機能追加 End

    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能:ボタン状態設定
    '   引数:なし
    '   戻値:なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub SetButtonsEnabled()

        ' One selected row allows editing; the default command also needs the entry to exist and
        ' not already be the default. With several rows, delete depends on isEnableDeleteButton.
        Dim objSubjectSetting As CSubjectSetting

        Select Case lstTitle.SelectedItems.Count
            Case 0
                ' With nothing selected every command is disabled.
                Me.SetEnabledEditButton(False)

                Me.SetEnabledDeleteButton(False)

                Me.SetEnabledDefaultSettingButton(False)
            Case 1
                objSubjectSetting = Me.SelectedObject(0)
                Me.SetEnabledEditButton(True)            ' 編集ボタン

                ' デフォルト設定ボタン
                Me.SetEnabledDefaultSettingButton(objSubjectSetting.IsDefault(myDefaultSubjectNo) = False)
                If (objSubjectSetting.IsExist()) Then
                    Me.SetEnabledDeleteButton(True)
                Else
                    Me.SetEnabledDeleteButton(False)
                    Me.SetEnabledDefaultSettingButton(False)
                End If
            Case Else
                Me.SetEnabledEditButton(False)              ' 編集ボタン
                Me.SetEnabledDefaultSettingButton(False)    ' デフォルト設定ボタン
                Me.SetEnabledDeleteButton(isEnableDeleteButton)
        End Select

    End Sub

    ''' <summary>
    ''' Each of these helpers keeps three controls in step: the form button, the context menu item
    ''' and the matching Edit menu item on FDeviceView.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)

        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        Me.btnDefaultSetting_Acs.Enabled = bEnabled
        Me.ctmDefaultSetting.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub

#End Region

#Region " ListView イベントハンドラ "

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能:ListViewダブルクリックイベント
    '   引数:sender : 呼び出し元オブジェクト
    '       :e      : 追加イベント情報
    '   戻値:なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' PerformClick does nothing while the edit button is disabled, so a double-click only
        ' edits when exactly one row is selected.
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()

    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能:ListViewキーアップイベント
    '   引数:sender : 呼び出し元オブジェクト
    '       :e      : 追加イベント情報
    '   戻値:なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        SetButtonsEnabled()

    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能:ListViewマウスアップイベント
    '   引数:sender : 呼び出し元オブジェクト
    '       :e      : 追加イベント情報
    '   戻値:なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        SetButtonsEnabled()

    End Sub

#End Region

#Region " ボタンイベントハンドラ定義 "

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能：ポップアップメニュー[本文編集]メニューイベント
    '   引数：sender    :呼び出し元オブジェクト
    '       ：e         :追加イベント情報
    '   戻値：なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click

        ' The context menu items route through the buttons, so the button's enabled state governs
        ' them too.
        btnEdit_AcsD.PerformClick()

    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能：ポップアップメニュー[本文消去]メニューイベント
    '   引数：sender    :呼び出し元オブジェクト
    '       ：e         :追加イベント情報
    '   戻値：なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click

        btnDelete_Acs.PerformClick()

    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能：ポップアップメニュー[デフォルト設定]メニューイベント
    '   引数：sender    :呼び出し元オブジェクト
    '       ：e         :追加イベント情報
    '   戻値：なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub ctmDefaultSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click

        btnDefaultSetting_Acs.PerformClick()

    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能：本文消去ボタンイベント
    '   引数：sender    :呼び出し元オブジェクト
    '       ：e         :追加イベント情報
    '   戻値：なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnDelete_Acs.Click

        ' メッセージ表示
        If (Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes) Then
            ' Each selected row's object gets a new EditFlag: 0 or 3 become 2, 1, 5 or 6 become 4,
            ' and any other value is left as is. It then stops being the default, and the row is
            ' redrawn.
            For i As Integer = 0 To lstTitle.SelectedItems.Count - 1
                With SelectedObject(i)
                    Select Case .EditFlag
                        Case 0, 3
                            .EditFlag = 2
                        Case 1
                            .EditFlag = 4
                        Case 5, 6
                            .EditFlag = 4
                    End Select
                    .SetDefault(False)
                End With
                Me.DispListViewItem(lstTitle.SelectedItems.Item(i))
            Next

            ' Buttons are re-evaluated because a cleared entry may no longer exist or be the
            ' default.
            SetButtonsEnabled()
            lstTitle.Focus()
            ' ツリーの設定
            Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If

    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能：デフォルト設定ボタンイベント
    '   引数：sender    :呼び出し元オブジェクト
    '       ：e         :追加イベント情報
    '   戻値：なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnDefaultSetting_Acs.Click

        'デフォルト設定ボタンを実行する場合、処理前の選択していたアイテム番号を取得する。
        Dim lngBeforeDefaultItemNo As Integer = CInt(lstTitle.SelectedIndices.Item(0))

        ' The position is read before DispListView rebuilds the rows, since the rebuild clears the
        ' selection.
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            ' The number is taken from the selected subject's SubjectNo, whatever the column
            ' layout. For example, "03" becomes 3 and is stored as "3".
            .SubjectNo = CInt(Me.SelectedObject(0).SubjectNo).ToString()
        End With

        'デフォルト設定ボタンを実行後、処理前の選択していたアイテム番号にListViewの選択する番号をセットする。
        Me.DispListView()
        ' DispListView has already selected row 0, so the selection is cleared before the earlier
        ' row is reselected.
        Me.lstTitle.SelectedItems.Clear()
        lstTitle.Items(lngBeforeDefaultItemNo).Selected = True
        ' Redraws every row from the data so the "*" marker moves from the old default to the new
        ' one.
        Me.setListViewItemStatus()

        SetButtonsEnabled()
        lstTitle.Focus()
        ' ツリーの設定
        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Shows each row's state (its edit status, number and icon) from the data.
    ''' </summary>
    Private Sub setListViewItemStatus()
        For Each objListViewItem As ListViewItem In lstTitle.Items
            DispListViewItem(objListViewItem)
        Next
    End Sub

    ''' <summary>
    ''' Reads the baseline entry at the same index from DeviceDataB02; the edit handler compares
    ''' against it to decide EditFlag.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CSubjectSetting

        Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intIndex)

    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    '   機能：本文編集ボタンイベント
    '   引数：sender    :呼び出し元オブジェクト
    '       ：e         :追加イベント情報
    '   戻値：なし
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnEdit_AcsD.Click

        ' The dialog edits copies of the working and baseline scan settings, so nothing changes in
        ' the device data unless OK is pressed and the title is copied back below.
        Dim objSubjectEdit As New FSubjectEdit(Me.m_ParameterInfo, Me.m_DeviceInfo, DefDevicePermanentSetting_Scan.SubjectInfoList.SubjectInfo.SubjectTitle)
        ' Assumes one selected row; the double-click and menu paths only reach here while the edit
        ' button is enabled.
        Dim intSelectedIndex As Integer = SelectedObjectIndex(0)

        Dim edNow As Device.Common.CEnumDefine.EEditFlag

        With objSubjectEdit
            .EditIndex = intSelectedIndex
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
            If (.ShowDialog() = DialogResult.OK) Then
                With Me.GetObject(intSelectedIndex)

                    edNow = GetOriginalInfo(intSelectedIndex).EditFlag
                    ' If the edited title matches the baseline title, the entry takes back the
                    ' baseline EditFlag, so editing back to the original undoes the change mark.
                    If (objSubjectEdit.EditScan.SubjectSettingList(intSelectedIndex).SubjectTitle.Equals(GetOriginalInfo(intSelectedIndex).SubjectTitle)) Then
                        .EditFlag = edNow
                    Else
                        ' DBのEditFlag + DBのタイトル vs 編集したタイトル
                        Select Case edNow
                            ' A changed title maps baseline flag 3 to 0 and 4 or 1 to 1; any other
                            ' baseline flag leaves the current flag unchanged.
                            Case 3       ' 新規登録
                                .EditFlag = 0
                            Case 4, 1    ' 登録済
                                .EditFlag = 1
                            Case Else
                                ' 上記以外の状態としてはありえないはず。
                        End Select
                    End If
                    .SubjectTitle = objSubjectEdit.EditScan.SubjectSettingList(intSelectedIndex).SubjectTitle
                    ' An edited entry counts as an entry, which affects its icon and the
                    ' multi-selection delete check.
                    .IsEntry = True
                End With
                Me.DispListViewItem(lstTitle.SelectedItems(0))
            End If
        End With

        SetButtonsEnabled()
        ' Disposed only after its EditScan has been read above.
        objSubjectEdit.Dispose()

        lstTitle.Focus()
        ' ツリーの設定
        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Returns True as soon as one selected row's entry has IsEntry set, and False when none do; it
    ''' indexes GetObject by the row's position in the list.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean
        For i As Integer = 0 To lstTitle.SelectedItems.Count - 1
            If Me.GetObject(lstTitle.SelectedItems(i).Index).IsEntry Then
                Return True
            End If
        Next
    End Function
#End Region

#End Region

End Class
End Namespace
