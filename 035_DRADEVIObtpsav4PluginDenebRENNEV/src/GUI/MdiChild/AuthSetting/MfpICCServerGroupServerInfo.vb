' Shows the device's ICC server list as rows in a ListView and lets the user edit or delete
' entries. Edits and deletions change the working copy in DeviceData, while DeviceDataB02 holds
' the pre-edit baseline used to pick edit marks and to undo edits that returned to the original.
' Each row's Tag holds the entry's list position, so the Count/Index/Item helpers map a selected
' row back to its data object. After every edit or delete, the code refreshes the row,
' re-evaluates button states, rolls back unchanged entries and pushes the result to the device
' tree.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device

Namespace GUI.MdiChild.AuthSetting
Partial Public Class MfpICCServerGroupServerInfo

    Inherits AbstractMfpView
    ''' <summary>
    ''' Created in myInit with the title from the parameter info. Used for the delete-time "already
    ''' registered in a group" error and for the delete confirmation.
    ''' </summary>
    Private myMessageBox As CMessageBox

#Region "デザイナ生成コード"

    ''' <summary>
    ''' The base constructor must run first because it provides m_ParameterInfo and m_DeviceInfo,
    ''' and myInit reads both.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As v4.DataObjectV71.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' Runs after InitializeComponent because it styles and wires lstTitle, the menus and the
        ' tooltip, which exist only once the designer code has run.
        myInit()

    End Sub

#End Region

    '----------------------------------------------------------------------
    ' 　　　　　　　　　　　　　　メンバ関数
    '----------------------------------------------------------------------
#Region "初期処理"


    '----------------------------------------------------------------------
    '機能      : クラスの初期処理.
    '
    '返り値    : なし.
    '
    '機能説明  : クラスの初期処理を行う.
    '
    '備考      : なし.
    '----------------------------------------------------------------------
    Private Sub myInit()

        ' Every message box in this view uses the caption from the shared parameter info.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        'Control初期化　フォント、大きさ、色、EditContextMenu等
        CFormUtility.SetControlStyle(Me, ToolTip1)
        ' Attaches the edit context menu and resource context to the controls. The same context
        ' menu is also passed to the ListView styling below.
        CFormUtility.SetResourceContext(Me, Me.EditContextMenu)

        ' ListView初期化
        Me.InitListView()

        ' ListViewEvent登録
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' Key and mouse release both re-run SetButtonsEnabled, so the button states follow
        ' selection changes made with either input.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        ' A double-click on a row acts as pressing the Edit button.
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    '----------------------------------------------------------------------
    '機能      : ListView初期化
    '
    '返り値    : なし.
    '
    '機能説明  : ListViewを初期化する.
    '
    '備考      : なし.
    '----------------------------------------------------------------------
    Private Sub InitListView()
        ' ListView初期化　幅設定、EditContextMenu、CheckBox検索
        CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, ctlIconList.Items, True)

        ' The column layout comes from ICCServerGroupServerInfoListColumn. DispListView and
        ' DispListViewItem read the same list to decide which sub-items to fill, so the columns
        ' and cell texts stay aligned.
        CAuthICCServerGroupServerInfo.ResetListColumns(m_ParameterInfo.ICCServerGroupServerInfoListColumn, lstTitle)
    End Sub

#End Region


#Region "DispListView"

    '----------------------------------------------------------------------
    '機能      : ListItem用文字列取得
    '
    '返り値    : ListItemの文字列
    '
    '機能説明  : ListItemの文字列取得
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Function GetItemData(ByVal objIccServerGroupServerInfo As CIccServerGroupServerInfo, ByVal intItemNo As Integer) As String
        ' Maps a column's ItemNo to the cell text for one entry. An unknown ItemNo yields an empty
        ' cell.
        Dim strText As String

        Select Case intItemNo

            ' Column 0 is the edit-status mark, which comes from the entry's EditFlag.
            Case 0
                ' 編集マーク
                strText = m_ParameterInfo.GetStatusMessage(objIccServerGroupServerInfo.EditFlag)
            ' The index is zero-padded to two characters and followed by one space. For example,
            ' Index "3" shows as "03 ", while "12" stays "12 ".
            Case 1
                ' No(Index)
                strText = (objIccServerGroupServerInfo.Index).PadLeft(2, "0"c) & Space(1)
            ' The parameter info derives the server kind and the address from the whole entry
            ' object, not from a single field.
            Case 2
                ' サーバ種別
                strText = m_ParameterInfo.GetServerKind(objIccServerGroupServerInfo)
            Case 3
                ' アドレス
                strText = m_ParameterInfo.GetServerAddress(objIccServerGroupServerInfo)
            Case Else
                ' Any ItemNo outside 0 to 3 falls here and yields an empty string.
                strText = ""
        End Select

        Return strText

    End Function

    '----------------------------------------------------------------------
    '機能      : ListView表示
    '
    '返り値    : なし
    '
    '機能説明  : ListView表示
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Sub DispListView()
        ' The wait cursor covers the full rebuild. It is set back to the default at the end of the
        ' method.
        Me.Cursor = Cursors.WaitCursor

        Dim intListViewItemNo As Integer

        With Me.lstTitle
            ' ListView書換え中フラグをセット
            .BeginUpdate()

            ' ListViewクリア
            .Items.Clear()
            ' ソート状態を解除
            .ListViewItemSorter = Nothing

            ' ListViewにデータを設定
            Dim objIccServerGroupServerInfo As CIccServerGroupServerInfo
            ' Builds one row per entry in list order. Each row's Tag is set to Index minus 1, so a
            ' row with Index "3" gets Tag 2. This is the list position that GetObject and
            ' GetOriginalInfo use later.
            For Each objIccServerGroupServerInfo In Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList
                ' 一行追加
                With .Items.Add(Me.GetItemData(objIccServerGroupServerInfo, 0), UCtlIconListAuth.GetImageIndex(objIccServerGroupServerInfo.EditFlag))
                    ' Itemデータ設定
                    For intListViewItemNo = 1 To (m_ParameterInfo.ICCServerGroupServerInfoListColumn.Count - 1)
                        If m_ParameterInfo.ICCServerGroupServerInfoListColumn(intListViewItemNo).ColumnVisible Then
                            ' Config entry 0 is always the main item text. Entries 1 onward add a
                            ' sub-item only when visible, using that entry's ItemNo rather than
                            ' its position to choose the text.
                            .SubItems.Add(Me.GetItemData(objIccServerGroupServerInfo, m_ParameterInfo.ICCServerGroupServerInfoListColumn(intListViewItemNo).ItemNo))
                        End If
                    Next

                    ' DataBindのKeyをTag領域に格納
                    .Tag = CInt(objIccServerGroupServerInfo.Index) - 1
                End With
            Next
            ' ListViewの書き換え終了
            .EndUpdate()

            ' 0行目にフォーカス設定
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                ' The list was just cleared, so no row is selected here. Any non-empty list
                ' therefore gets row 0 selected, which gives the buttons a valid starting state.
                .Items.Item(0).Selected = True
            End If

        End With ' Me.lstTitle

        ' Button states are worked out from the new selection.
        Call SetButtonsEnabled()

        Me.Cursor = Cursors.Default
    End Sub

    '----------------------------------------------------------------------
    '機能      : ListView表示
    '
    '返り値    : なし
    '
    '機能説明  : ListView表示
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Public Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objIccServerGroupServerInfo As CIccServerGroupServerInfo
        ' The row's Tag gives the list position, and the data is read from the working DeviceData
        ' list.
        objIccServerGroupServerInfo = Me.GetObject(GetObjectIndex(objListViewItem))

        ' The icon is refreshed too, because an edit or delete changes EditFlag.
        objListViewItem.ImageIndex = UCtlIconListAuth.GetImageIndex(objIccServerGroupServerInfo.EditFlag)

        Dim intListViewItemNo As Integer
        Dim intIndex As Integer = 0

        With objListViewItem.SubItems

            ' Itemデータ設定
            .Item(0).Text = Me.GetItemData(objIccServerGroupServerInfo, 0)
            ' This walk must skip hidden columns exactly as DispListView did when it added the
            ' sub-items. intIndex counts only visible columns, so it matches the sub-item
            ' positions. For example, with column 2 hidden, column 3's text goes into sub-item 2.
            For intListViewItemNo = 1 To (m_ParameterInfo.ICCServerGroupServerInfoListColumn.Count - 1)
                If m_ParameterInfo.ICCServerGroupServerInfoListColumn(intListViewItemNo).ColumnVisible Then
                    intIndex += 1
                    .Item(intIndex).Text = Me.GetItemData(objIccServerGroupServerInfo, m_ParameterInfo.ICCServerGroupServerInfoListColumn(intListViewItemNo).ItemNo)
                End If
            Next

        End With ' objListViewItem.SubItems

    End Sub

#End Region

#Region "Count/Index/Item"


    '----------------------------------------------------------------------
    '機能      : 外部認証サーバ情報取得
    '
    '返り値    : なし
    '
    '機能説明  : 外部認証サーバ情報取得
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Property [GetObject](ByVal intObjectIndex As Integer) As CIccServerGroupServerInfo
        Get
            ' Reads the working copy in DeviceData, not the DeviceDataB02 baseline.
            Return Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(intObjectIndex)
        End Get
        Set(ByVal value As CIccServerGroupServerInfo)
            ' The setter replaces the list element itself. DialogToObject relies on this to store
            ' the dialog's edited copy.
            Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(intObjectIndex) = value
        End Set
    End Property

    '----------------------------------------------------------------------
    '機能      : 外部認証サーバ情報が格納されている配列要素取得
    '
    '返り値    : 外部認証サーバ情報が格納されている配列要素
    '
    '機能説明  : 外部認証サーバ情報が格納されている配列要素の取得
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Returns the list position that DispListView stored in the row's Tag.
        GetObjectIndex = CInt(intListViewItem.Tag)
    End Function

    '----------------------------------------------------------------------
    '機能      : 外部認証サーバ情報取得
    '
    '返り値    : 外部認証サーバ情報
    '
    '機能説明  : 外部認証サーバ情報の取得
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CIccServerGroupServerInfo
        ' A negative position means nothing is selected.
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)

        If intObjectIndex < 0 Then
            ' Callers get Nothing when no row is selected.
            Return Nothing
        End If

        Return Me.GetObject(intObjectIndex)
    End Function

    '----------------------------------------------------------------------
    '機能      : 外部認証サーバ情報が格納されている配列要素取得
    '
    '返り値    : 外部認証サーバ情報が格納されている配列要素
    '
    '機能説明  : 外部認証サーバ情報が格納されている配列要素の取得
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' Returns -1 when the selection is empty. Otherwise intSelectedIndex must be within the
        ' selected-item count.
        If Me.lstTitle.SelectedItems.Count = 0 Then Return -1

        Return Me.GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
    End Function


#End Region

#Region "Event"

    ''' <summary>
    ''' Resizing needs no work in this view.
    ''' </summary>
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' The first fill of the list happens when the view loads, after construction and control setup
    ''' are finished.
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ListView表示
        DispListView()

    End Sub

#End Region

#Region "Button制御"

    '----------------------------------------------------------------------
    '機能      : ボタンの使用の可・不可
    '
    '返り値    : なし
    '
    '機能説明  : ボタンの使用の可・不可
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Public Sub SetButtonsEnabled()

        ' フォーカス設定時のみ
        Select Case lstTitle.SelectedItems.Count
            ' With no selection, neither Edit nor Delete applies.
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)

            ' With exactly one row selected, Edit is always allowed. Delete is allowed only when
            ' the entry IsExist.
            Case 1
                Dim objIccServerGroupServerInfo As CIccServerGroupServerInfo
                objIccServerGroupServerInfo = SelectedObject(0)

                SetEnabledEditButton(True)
                ' The count is exactly 1 here, so SelectedObject(0) returns an entry.
                If objIccServerGroupServerInfo.IsExist Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                End If

            ' With several rows selected, Edit is always off because the edit dialog handles a
            ' single entry.
            Case Else
                Dim objDataExist As CParameterInfo.DataExistStatus
                Dim bolAllEdited As Boolean
                Dim bolDeleted As Boolean

                ' Only bolDeleted affects the buttons here.
                GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)

                ' With multiple rows, Delete is enabled only when at least one selected entry
                ' exists and none is already deleted.
                SetEnabledDeleteButton(Not bolDeleted)
                SetEnabledEditButton(False)
        End Select

    End Sub

    '----------------------------------------------------------------------
    '機能      : ListViewで選択されている行の状態取得
    '
    '返り値    : objDataExist.データあり／なし
    '            bolAllEdited.編集済みあり／なし
    '
    '機能説明  : ListViewで選択されている行の状態取得
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        ' Counts the selected rows by IsEntry, IsExist and IsDeleted. Despite its name,
        ' intCntNoDeleted counts the entries that are deleted.
        Dim intLoop As Integer
        Dim intCntEdited As Integer = 0
        Dim intCntExist As Integer = 0
        Dim intCntNoDeleted As Integer = 0

        For intLoop = 0 To (lstTitle.SelectedItems.Count - 1)
            Dim objIccServerGroupServerInfo As CIccServerGroupServerInfo
            objIccServerGroupServerInfo = SelectedObject(intLoop)

            ' IsEntry is the test behind bolAllEdited, which is True only when every selected row
            ' passes it.
            If objIccServerGroupServerInfo.IsEntry Then
                intCntEdited += 1
            End If
            If objIccServerGroupServerInfo.IsExist Then
                intCntExist += 1
            End If
            ' Any single deleted entry in the selection is enough to set bolDeleted.
            If objIccServerGroupServerInfo.IsDeleted() Then
                intCntNoDeleted += 1
            End If
        Next

        If intCntExist = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' With three rows selected and two passing IsEntry, bolAllEdited is False.
        If intCntEdited = lstTitle.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' bolDeleted is True when no selected entry exists, or when any exists and at least one
        ' selected entry is deleted. For example, 2 existing entries and 0 deleted gives False, so
        ' Delete can be enabled.
        If intCntExist > 0 Then
            If intCntNoDeleted > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        Else
            bolDeleted = True
        End If
    End Sub

    '----------------------------------------------------------------------
    '機能      : 編集ボタンの使用の可・不可基本機能
    '
    '返り値    : なし
    '
    '機能説明  : 編集ボタンの使用の可・不可
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' The toolbar button, the context menu item and the main window's Modify menu item are
        ' switched together so all three stay in step.
        btnEdit_Acs.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        ' ParamenterのFDeviceViewを参照する
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    '----------------------------------------------------------------------
    '機能      : 消去ボタンの使用の可・不可
    '
    '返り値    : なし
    '
    '機能説明  : 消去ボタンの使用の可・不可
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        ' The same three-way sync applies to Delete, using the main window's Remove menu item.
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Routes the double-click through btnEdit_Acs so the same edit handler runs. The buttons are
    ''' re-evaluated afterwards.
    ''' </summary>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        btnEdit_Acs.PerformClick()
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Covers keyboard selection changes such as arrow keys and Shift-select.
    ''' </summary>
    Private Sub lstTitle_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Covers mouse selection changes, including clicks on empty space that clear the selection.
    ''' </summary>
    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' The context menu items delegate to their buttons so each action has a single handler.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        Me.btnEdit_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' Same delegation as the Edit menu item, but for Delete.
    ''' </summary>
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs in two passes. The first pass blocks deletion if any selected server is still
    ''' referenced by a group. The second pass, after confirmation, marks the entries deleted.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim i As Integer

        ' ********************
        '   個別処理 START
        ' ********************
        For i = 0 To lstTitle.SelectedItems.Count - 1
            Dim objIccServerGroupServerInfo As CIccServerGroupServerInfo
            objIccServerGroupServerInfo = SelectedObject(i)

            ' Only groups with IsEntryInfo are checked. A match on either ServerSelect1 or
            ' ServerSelect2 against the server's Index, compared as text, blocks the delete.
            For Each objIccServerGroupInfo As v4.DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfo In Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList
                If objIccServerGroupInfo.IsEntryInfo Then
                    ' For example, a registered group whose ServerSelect1 is 2 blocks deleting the
                    ' server with Index "2". The handler exits before the confirmation, so nothing
                    ' is changed.
                    If objIccServerGroupInfo.ServerSelect1.ToString = SelectedObject(i).Index.ToString Then
                        ' Message: 既に外部認証グループに登録されているため、編集できません。
                        myMessageBox.ShowErrorMsg("Message_AlreadyRegInICCServerGroup", "")
                        Exit Sub
                    End If
                    If objIccServerGroupInfo.ServerSelect2.ToString = SelectedObject(i).Index.ToString Then
                        ' Message: 既に外部認証グループに登録されているため、編集できません。
                        myMessageBox.ShowErrorMsg("Message_AlreadyRegInICCServerGroup", "")
                        Exit Sub
                    End If
                End If
            Next

        Next
        ' ********************
        '   個別処理 END
        ' ********************
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> System.Windows.Forms.DialogResult.Yes Then
            ' Declining the confirmation leaves every entry untouched.
            Exit Sub
        End If

        ' This pass runs only after every selected server has passed the group check and the user
        ' has confirmed.
        For i = 0 To lstTitle.SelectedItems.Count - 1
            Dim objIccServerGroupServerInfo As CIccServerGroupServerInfo
            objIccServerGroupServerInfo = SelectedObject(i)

            ' 追加分の場合、新規に変更する。それ以外は削除に変更。
            Select Case objIccServerGroupServerInfo.EditFlag
                ' An entry that existed before editing (Registered or Modified) becomes Deleted,
                ' so the removal is kept as a pending change.
                Case EEditFlag.Modified, EEditFlag.Registered
                    objIccServerGroupServerInfo.EditFlag = EEditFlag.Deleted
                ' An entry appended in this session goes back to NotRegistered, which is treated
                ' as if it had never been added. Other flags stay as they are.
                Case EEditFlag.Appended
                    objIccServerGroupServerInfo.EditFlag = EEditFlag.NotRegistered
            End Select

            ' デフォルト値設定
            objIccServerGroupServerInfo.SetDefault()

            ' The selection is unchanged during this loop, so SelectedItems(i) is the same row
            ' whose data was just reset.
            DispListViewItem(lstTitle.SelectedItems(i))
        Next

        ' Button states are recomputed because the selected entries now have new flags.
        SetButtonsEnabled()

        ' 編集前から変更がない場合、編集中のマークを消す。
        RollbackOrijin()

        lstTitle.Focus()

        ' ツリーへ反映
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    '----------------------------------------------------------------------
    '機能      : オリジナル外部認証サーバ情報取得
    '
    '返り値    : 外部認証サーバ情報
    '
    '機能説明  : オリジナル外部認証サーバ情報の取得
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CIccServerGroupServerInfo
        ' Reads the pre-edit baseline (DeviceDataB02) at the same list position as the working
        ' entry.
        Return Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(intIndex)
    End Function

    ''' <summary>
    ''' Edits one entry at a time. The dialog works on copies, so the list is changed only when the
    ''' dialog returns OK.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_Acs.Click

        ' Uses the first selected row. SetButtonsEnabled enables Edit only when exactly one row is
        ' selected.
        Dim intObjectIndex As Integer = SelectedObjectIndex(0)

        ' The dialog is given copies of both the working entry and its baseline, so Cancel leaves
        ' the data unchanged.
        Dim dlgEditIccServerGroupServer As New GUI.Setting.Authentication.AuthServer.FEditIccServerGroupServer(Me.m_ParameterInfo, Me.m_DeviceInfo)
        With dlgEditIccServerGroupServer
            ' 編集前データ設定
            .EditIccServerGroupServerInfo = Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(intObjectIndex).Copy
            ' 編集前データ（Orijin)設定
            .OriginalIccServerGroupServerInfo = Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(intObjectIndex).Copy

            ' ダイアログ表示
            ' 戻り[OK]の場合、Object更新、List更新
            If .ShowDialog() = DialogResult.OK Then
                ' ダイアログデータ-->Object
                DialogToObject(.EditIccServerGroupServerInfo, intObjectIndex)

                ' ListView更新
                DispListViewItem(lstTitle.SelectedItems.Item(0))
            End If

            ' Runs whether the dialog returned OK or not, then the dialog is disposed.
            SetButtonsEnabled()

            ' Dialog破棄
            .Dispose()
        End With

        ' 編集前から変更がない場合、編集中のマークを消す。
        RollbackOrijin()

        lstTitle.Focus()

        ' ツリーへ反映
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)


    End Sub
    '----------------------------------------------------------------------
    '機能      : 外部認証サーバ情報をダイアログから取得
    '
    '返り値    : なし
    '
    '機能説明  : 外部認証サーバ情報をダイアログから取得し、
    '           編集マークを更新して書き戻す
    '
    '備考      : なし
    '----------------------------------------------------------------------
    Private Sub DialogToObject(ByRef objIccServerGroupServerInfo As CIccServerGroupServerInfo, ByVal intObjectIndex As Integer)
        ' The new edit mark depends on the baseline entry's flag, not on the flag the dialog
        ' returns.
        Dim editFlag As EEditFlag = Me.GetOriginalInfo(intObjectIndex).EditFlag

        ' If the edited copy equals the baseline, the baseline flag is restored. This clears the
        ' edit mark when the user sets the values back to the originals.
        If objIccServerGroupServerInfo.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
            ' 編集されていない場合
            objIccServerGroupServerInfo.EditFlag = editFlag
        Else
            ' 編集されている場合
            Select Case editFlag
                ' A registered entry that differs from its baseline becomes Modified and is
                ' flagged IsEntryInfo.
                Case EEditFlag.Registered
                    objIccServerGroupServerInfo.EditFlag = EEditFlag.Modified
                    objIccServerGroupServerInfo.IsEntryInfo = True

                ' A never-registered entry that now holds data becomes Appended. For any other
                ' baseline flag, the flag from the dialog is kept.
                Case EEditFlag.NotRegistered
                    objIccServerGroupServerInfo.EditFlag = EEditFlag.Appended
                    objIccServerGroupServerInfo.IsEntryInfo = True

            End Select
        End If
        ' 設定値をDeviceInfoに書き戻す
        Me.GetObject(intObjectIndex) = objIccServerGroupServerInfo

    End Sub

    ''' <summary>
    ''' Returns True as soon as any entry's EditFlag or IsEntry differs from the baseline, and in
    ''' that case changes nothing. Only when all flags match are differing entries replaced with
    ''' copies of their baseline, after which it returns False.
    ''' </summary>
    Private Function RollbackOrijin() As Boolean

        ' 編集前
        If Not Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList) Then
            ' First pass: looks only for a flag or IsEntry mismatch. Data values alone do not stop
            ' the rollback.
            For intIndex As Integer = 0 To Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Count - 1
                With Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                    If Not .IccServerGroupServerInfoList.Item(intIndex).EditFlag.Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(intIndex).EditFlag) Then
                        Return True
                    End If
                    If Not .IccServerGroupServerInfoList.Item(intIndex).IsEntry.Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(intIndex).IsEntry) Then
                        Return True
                    End If
                End With
            Next

            ' Second pass: any entry whose data still differs is overwritten with a copy of its
            ' baseline, so the working list matches the original.
            For intIndex As Integer = 0 To Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Count - 1
                With Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                    If Not .IccServerGroupServerInfoList.Item(intIndex).Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(intIndex)) Then
                        .IccServerGroupServerInfoList.Item(intIndex) = Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(intIndex).Copy()
                    End If
                End With
            Next

        End If
        ' Also reached when the two lists compare equal at the outset.
        Return False
    End Function


#End Region

    ''' <summary>
    ''' Called by name but takes no action in this view.
    ''' </summary>
    Public Sub Refrash()

    End Sub
End Class
End Namespace
