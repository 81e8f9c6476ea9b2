' Shows a device's ICC server groups in a list view and lets the user edit or delete them. The
' working list in DeviceData is kept in step with the original list in DeviceDataB02, and entries
' in the two lists are matched by position. On load, DispListView adds one row per group and
' stores Index minus one in each row's Tag; every later lookup goes from the selected row, to its
' Tag, to the list position. Edits run through a dialog on a copy, and DialogToObject sets the
' EditFlag by comparing the result with the original entry. A delete changes the flag and clears
' the entry; after either action the row is redrawn, the buttons and menus are updated,
' RollbackOrijin may restore original contents, and the tree is refreshed.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.AuthServer
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV71

Namespace GUI.MdiChild.AuthSetting
''' <summary>
''' ICCサーバグループ一覧クラス
''' </summary>
''' <remarks></remarks>
Public Class MfpICCServerGroupInfo
    Inherits AbstractMfpView

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param> MDI子画面に関する情報
    ''' <param name="_DeviceInfo"></param> デバイスデータ
    ''' <param name="_ParameterInfo"></param> パラメータ情報
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV71.CDevice, ByVal _ParameterInfo As CParameterInfo)
        '親クラスのコンストラクタ
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        'ユーザー定義イベントの実行
        myInit()
    End Sub
#End Region

#Region "変数"
    ''' <summary>
    ''' Created in myInit with the title from the parameter info; the delete confirmation uses it.
    ''' </summary>
    Private myMessageBox As CMessageBox
#End Region

#Region "プライベート関数"

#Region "初期化"
    ''' <summary>
    ''' ユーザー定義関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ' Must run before any handler that shows a message, because btnDelete_Acs_Click calls this
        ' object without a null check.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        '外部設定は、初期化処理ないに行う
        CFormUtility.SetControlStyle(Me, ToolTip1)

        'ポップアップメニューの設定符号更新
        '外部設定は、初期化処理ないに行う
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        '一覧の初期化
        Call InitListView()

        'イベント追加
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' The list handlers are attached here rather than with Handles, so they are wired only
        ' after the columns have been set up.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        ' Double-click is routed to the edit button so it follows the same rules as the button.
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    ''' <summary>
    ''' 一覧のヘッダー部分を初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()

        ' Connects the list to the edit context menu and the shared icon images, which
        ' DispListView and DispListViewItem index by EditFlag.
        CFormUtility.SetListViewStyle(Me.lstTitle, Me.EditContextMenu, Me.ctlIconList.Items, True)
        ' Builds the columns from ICCServerGroupInfoListColumn, which is the same column list the
        ' display loops walk, so headers and sub-items line up.
        CAuthICCServerGroupInfo.ResetListColumns(m_ParameterInfo.ICCServerGroupInfoListColumn, Me.lstTitle)
    End Sub


    ''' <summary>
    ''' リストの項目取得
    ''' 内容を文字列型で返す
    ''' </summary>
    ''' <param name="objIccServerGroupInfo">サーバグループ情報</param>
    ''' <param name="intItemNo">項目番号</param>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objIccServerGroupInfo As CIccServerGroupInfo, ByVal intItemNo As Integer) As String
        ' Maps a column's ItemNo to display text: 0 status, 1 number, 2 group name, 3 connection
        ' setting. Any other number gives an empty string, so an unknown column shows blank cells
        ' instead of failing.
        Dim strItemData As String
        Select Case intItemNo
            Case 0 '状態
                strItemData = m_ParameterInfo.GetStatusMessage(objIccServerGroupInfo.EditFlag)
            Case 1 '番号
                ' Index is a string padded to two digits with one trailing space, so "3" shows as
                ' "03 ".
                strItemData = objIccServerGroupInfo.Index.PadLeft(2, "0"c) & Space(1)
            Case 2  'グループ名
                strItemData = m_ParameterInfo.GetServerGroupName(objIccServerGroupInfo)
            Case 3 '接続設定
                strItemData = m_ParameterInfo.GetServerGroupConnectSetting(objIccServerGroupInfo)
            Case Else
                '未定義
                strItemData = ""
        End Select
        ' Always returns a string, so callers can assign it directly to a cell's Text.
        Return strItemData
    End Function

    ''' <summary>
    ''' リストの表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispListView()
        '-- リストの表示
        Me.Cursor = Cursors.WaitCursor

        ' Rebuilds every row from the working list; it is called once on load, and single rows are
        ' later refreshed with DispListViewItem.
        Dim lvList As ListView = Me.lstTitle

        With lvList
            .BeginUpdate()
            ' Clearing first means rows always match the list order and count exactly, with no
            ' leftovers from an earlier fill.
            .Items.Clear()

            ' With no sorter, rows stay in the order they were added, which is the list order.
            .ListViewItemSorter = Nothing

            Dim objIccServerGroupInfo As CIccServerGroupInfo
            Dim objItem As ListViewItem

            For Each objIccServerGroupInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList
                ' Column 0 is the item text and always shows the status; its icon is chosen from
                ' the same EditFlag.
                objItem = .Items.Add(GetItemData(objIccServerGroupInfo, 0), UCtlIconListAuth.GetImageIndex(objIccServerGroupInfo.EditFlag))
                Dim intCount As Integer
                ' Starts at 1 because column 0 is already filled. Hidden columns add no sub-item,
                ' so sub-item positions follow the visible columns only.
                For intCount = 1 To m_ParameterInfo.ICCServerGroupInfoListColumn.Count - 1
                    If m_ParameterInfo.ICCServerGroupInfoListColumn(intCount).ColumnVisible = True Then
                        objItem.SubItems.Add(GetItemData(objIccServerGroupInfo, m_ParameterInfo.ICCServerGroupInfoListColumn(intCount).ItemNo))
                    End If
                Next
                '-- タグの設定
                objItem.Tag = CInt(objIccServerGroupInfo.Index) - 1
                'オブジェクト解放
                objItem = Nothing
            Next
            ' EndUpdate balances BeginUpdate so the list repaints once after all rows are added.
            .EndUpdate()

            ' The list was just cleared, so nothing is selected; the first row is selected
            ' whenever rows exist, which gives the buttons a target.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With
        ' The button state depends on the new selection, so it is recomputed after the rows are in
        ' place.
        SetButtonsEnabled()
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' リストに指定されたIndexのデータを表示
    ''' </summary>
    ''' <param name="objListViewItem">ListVeiwItem</param>
    ''' <remarks></remarks>
    Public Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Finds the backing object through the row's Tag, so the row must come from DispListView.
        Dim objIccServerGroupInfo As CIccServerGroupInfo = Me.GetObject(GetObjectIndex(objListViewItem))
        objListViewItem.ImageIndex = UCtlIconListAuth.GetImageIndex(objIccServerGroupInfo.EditFlag)
        With objListViewItem.SubItems
            Dim intColumnIndex As Integer
            Dim intItemIndex As Integer = 0
            ' Sub-item 0 is the item's own text, which is the status column.
            .Item(intItemIndex).Text = Me.GetItemData(objIccServerGroupInfo, 0)
            ' Skips hidden columns the same way DispListView does, so intItemIndex lands on the
            ' same sub-item that was created for each visible column.
            For intColumnIndex = 1 To m_ParameterInfo.ICCServerGroupInfoListColumn.Count - 1
                If m_ParameterInfo.ICCServerGroupInfoListColumn(intColumnIndex).ColumnVisible = True Then
                    intItemIndex = intItemIndex + 1
                    .Item(intItemIndex).Text = Me.GetItemData(objIccServerGroupInfo, m_ParameterInfo.ICCServerGroupInfoListColumn(intColumnIndex).ItemNo)
                End If
            Next
        End With
    End Sub

#End Region

#Region "オブジェクト操作"
    ''' <summary>
    ''' 指定されたインデックスのデータオブジェクトを取得設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CIccServerGroupInfo
        Get
            ' Reads the working list (not the DeviceDataB02 original) by position; the position
            ' comes from a row Tag.
            Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intObjectIndex)
        End Get
        Set(ByVal value As CIccServerGroupInfo)
            ' The setter replaces the list entry itself; DialogToObject uses it to store the
            ' edited copy.
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intObjectIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' リストから指定されたラインのオブジェクト格納インデックスを取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Returns the list position stored by DispListView, which is the group's Index minus one.
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' 指定されたインデックスの選択されているオブジェクトを返す
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CIccServerGroupInfo
        ' Returns Nothing when nothing is selected, because SelectedObjectIndex gives -1 in that
        ' case.
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then Return Nothing
        Return Me.GetObject(intObjectIndex)
    End Function

    ''' <summary>
    ''' 指定されたインデックスの選択されているオブジェクトの格納インデックスを返す
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' Guards only the empty selection; intSelectedIndex must be below the selected count.
        If Me.lstTitle.SelectedItems.Count = 0 Then
            Return -1
        End If
        Return GetObjectIndex(Me.lstTitle.SelectedItems(intSelectedIndex))
    End Function

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

#End Region

#Region "MfpTitleSetting_Load"
    ''' <summary>
    ''' 読込時に画面とデータの初期化を行う
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '-- 画面の初期化
        Call DispListView()
    End Sub
#End Region

#Region "データへの書き込み"
    ''' <summary>
    ''' ボタンの使用可否を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()
        ' The number of selected rows decides the case. With none, both actions are off. With one,
        ' edit is on and delete depends on whether the entry exists. With several, edit is off and
        ' delete follows GetSelectedRowStatus.
        Select Case lstTitle.SelectedItems.Count
            Case 0
                Call SetEnabledEditButton(False)
                Call SetEnabledDeleteButton(False)
            Case 1
                ' The count is exactly 1 here, so SelectedObject(0) returns an object rather than
                ' Nothing.
                Dim objData As CIccServerGroupInfo = Me.SelectedObject(0)
                Call SetEnabledEditButton(True)
                If objData.IsExist = True Then
                    Call SetEnabledDeleteButton(True)
                Else
                    Call SetEnabledDeleteButton(False)
                End If

            Case Else
                Dim objDataExist As CParameterInfo.DataExistStatus
                Dim bolAllEdited, bolDeleted As Boolean
                ' Only bolDeleted is used to decide the button state in this case.
                Call GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                Call SetEnabledDeleteButton(Not bolDeleted)
                Call SetEnabledEditButton(False)
        End Select
    End Sub

    ''' <summary>
    ''' 選択されているオブジェクトの状態を取得する
    ''' </summary>
    ''' <param name="objDataExist">データの量表</param>
    ''' <param name="bolAllEdited">すべて登録か変更</param>
    ''' <param name="bolDeleted">データの存在</param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, _
        ByRef bolDeleted As Boolean)
        ' Counts three properties over all selected rows and turns the counts into three status
        ' outputs.
        Dim intRowIndex As Integer
        Dim intEntryCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intDeletedCount As Integer = 0

        'リストの内容を確認する
        For intRowIndex = 0 To Me.lstTitle.SelectedItems.Count - 1
            Dim objData As CIccServerGroupInfo = Me.SelectedObject(intRowIndex)
            If objData.IsEntry = True Then
                intEntryCount = intEntryCount + 1
            End If
            If objData.IsExist = True Then
                intExistCount = intExistCount + 1
            End If
            If objData.IsDeleted = True Then
                intDeletedCount = intDeletedCount + 1
            End If
        Next

        '選択データの有無情報
        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        '選択データの全てが登録状態か？
        If intEntryCount = Me.lstTitle.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        'データの削除有無
        If intExistCount > 0 Then
            If intDeletedCount > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        Else
            bolDeleted = True
        End If

    End Sub


    ''' <summary>
    ''' 編集指示ボタンの使用可否を設定する
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' The button, the context menu item and the main view's Modify menu are set together so
        ' all three always agree.
        btnEdit_Acs.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        'メニュー制御
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Enables the delete button.
    ''' </summary>
    ''' <param name="bEnabled">if set to <c>true</c> [b enabled].</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        ' The delete button, its context menu item and the main view's Remove menu are kept in
        ' step in the same way.
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        'メニュー制御
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub
#End Region
#Region "リスト操作関連イベント"
    ''' <summary>
    ''' リストのダブルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' PerformClick raises Click only when the button can be selected. When several rows are
        ' selected the edit button is disabled, so double-click does nothing.
        btnEdit_Acs.PerformClick()
        Call SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' リスト選択の変更 KEY
    ''' </summary>
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Arrow keys can change the selection, so the button state is recomputed after each key is
        ' released.
        Call SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' リスト選択の変更 MOUSE UP
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A click can change the selection, so the button state is recomputed after the mouse is
        ' released.
        Call SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' The context menu items reuse the button handlers, so the enabled rules and the follow-up
    ''' steps stay identical.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_Acs.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

#End Region

#Region "操作情報の戻し"
    ''' <summary>
    ''' 削除指示ボタンクリック
    '''   削除操作後の運用をフォローする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Nothing changes unless the user confirms; the confirmation text is chosen by the
        ' resource key.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
            'サーバグループデータの削除
            Dim intSelectedIndex As Integer
            ' Each selected row is processed in place; the selection is not changed, so the same
            ' index still refers to the same row when it is redrawn.
            For intSelectedIndex = 0 To Me.lstTitle.SelectedItems.Count - 1
                Dim objData As CIccServerGroupInfo = Me.SelectedObject(intSelectedIndex)
                ' Modified and Registered go to Deleted. Appended, OnError and OnErrorDuplicate go to
                ' NotRegistered. NotRegistered and Deleted are left as they are. The contents are
                ' cleared afterwards in every case.
                Select Case (objData.EditFlag)
                    Case EEditFlag.Modified, EEditFlag.Registered
                        objData.EditFlag = EEditFlag.Deleted
                        Exit Select
                    Case EEditFlag.Appended
                        objData.EditFlag = EEditFlag.NotRegistered
                        Exit Select
                    Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                        objData.EditFlag = EEditFlag.NotRegistered
                        Exit Select
                End Select
                'データのクリア
                objData.SetDefault()
                'オブジェクト解放
                objData = Nothing
                '-- リストの更新
                Call Me.DispListViewItem(Me.lstTitle.SelectedItems(intSelectedIndex))
            Next
            'ボタン制御
            Call Me.SetButtonsEnabled()
            ' For example, an Appended entry that started as NotRegistered becomes NotRegistered
            ' again. If its entry state also matches the original, RollbackOrijin copies the
            ' original contents back. A Registered entry becomes Deleted, which differs from the
            ' original, so nothing is restored.
            Call RollbackOrijin()
            lstTitle.Focus()
            'ツリー更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub
#End Region
#Region "編集指示ボタン"

    ''' <summary>
    ''' 指定された添え字のオリジナルデータを取得する
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CIccServerGroupInfo
        ' Reads the original list at the same position as the working list, so both lists must
        ' keep the same order and length.
        Return m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intIndex)
    End Function

    ''' <summary>
    ''' 変更指示ボタンクリック
    '''   変更操作後の運用をフォローする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_Acs.Click
        'サーバグループ情報編集
        Dim objFEditIccServerGroup As FEditIccServerGroup
        ' The edit button is enabled only when exactly one row is selected, so this is that row's
        ' list position.
        Dim intObjectIndex As Integer = SelectedObjectIndex(0)
        'オブジェクト生成
        objFEditIccServerGroup = New FEditIccServerGroup(m_ParameterInfo, m_DeviceInfo)
        With objFEditIccServerGroup

            ' The dialog works on a copy, so Cancel leaves the working list untouched.
            .EditIccServerGroupInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intObjectIndex).Copy()
            If .ShowDialog() = DialogResult.OK Then

                Dim objIccServerGroupInfo As CIccServerGroupInfo = .EditIccServerGroupInfo
                ' Decides the EditFlag against the original entry and stores the copy in the
                ' working list.
                Call DialogToObject(objIccServerGroupInfo, intObjectIndex)
                .EditIccServerGroupInfo = objIccServerGroupInfo

                '-- データの再表示
                Call DispListViewItem(lstTitle.SelectedItems(0))

            End If
            'ボタン制御
            Call SetButtonsEnabled()
            'オブジェクト解放
            .Dispose()
            ' The dialog is disposed after its result has been read, so it is used only once.
            objFEditIccServerGroup = Nothing
        End With
        ' Runs after the row has been redrawn; the tree update then reflects the final state.
        Call RollbackOrijin()
        lstTitle.Focus()
        'ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub
#End Region

    ''' <summary>
    ''' ダイアログのデータをオブジェクトに変換する
    ''' </summary>
    ''' <param name="objIccServerGroupInfo"></param>
    ''' <param name="intObjectIndex"></param>
    ''' <remarks></remarks>
    Private Sub DialogToObject(ByRef objIccServerGroupInfo As CIccServerGroupInfo, _
            ByVal intObjectIndex As Integer)
        ' The flag always comes from the original entry, not from the edited copy.
        Dim objEditFlag As EEditFlag = Me.GetOriginalInfo(intObjectIndex).EditFlag
        '変更があった場合はEditFlagを更新
        If objIccServerGroupInfo.Equals(Me.GetOriginalInfo(intObjectIndex)) = True Then
            ' Content equal to the original restores the original flag. For example, a Registered
            ' entry whose fields are changed and then changed back stays Registered.
            objIccServerGroupInfo.EditFlag = objEditFlag

        Else
            ' Registered becomes Modified and NotRegistered becomes Appended, both marked as
            ' entered. Any other flag is left as the dialog's copy holds it.
            Select Case objEditFlag
                ' For example, changing the group name of a Registered entry turns it into
                ' Modified.
                Case EEditFlag.Registered
                    objIccServerGroupInfo.EditFlag = EEditFlag.Modified
                    objIccServerGroupInfo.IsEntryInfo = True
                Case EEditFlag.NotRegistered
                    objIccServerGroupInfo.EditFlag = EEditFlag.Appended
                    objIccServerGroupInfo.IsEntryInfo = True
            End Select
        End If

        ' Replaces the list entry with the dialog's copy, so the working list now holds that
        ' object.
        Me.GetObject(intObjectIndex) = objIccServerGroupInfo

    End Sub

    ''' <summary>
    ''' Returns True as soon as any entry's EditFlag or IsEntry differs from the original, and then
    ''' restores nothing. Otherwise it copies back the original contents of each entry that still
    ''' differs, and returns False. It also returns False when the lists are already equal.
    ''' </summary>
    Private Function RollbackOrijin() As Boolean
        Dim objServerGroupSetting As CServerGroupSetting
        '変更データ確認
        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList) = False Then
            ' The first pass only checks flags and entry state; no entry is changed unless every
            ' entry passes.
            For intindex As Integer = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Count - 1
                objServerGroupSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                '編集フラグが異なる場合は戻さない
                If objServerGroupSetting.IccServerGroupInfoList(intindex).EditFlag.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intindex).EditFlag) = False Then
                    Return True
                End If
                '登録状態が異なる場合は戻さない
                If objServerGroupSetting.IccServerGroupInfoList(intindex).IsEntry.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intindex).IsEntry) = False Then
                    Return True
                End If
                objServerGroupSetting = Nothing
            Next

            ' The second pass replaces each differing entry with a copy of the original, so later
            ' edits do not change DeviceDataB02.
            For intindex As Integer = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Count - 1
                objServerGroupSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                'サーバグループ情報の中身を元に戻す
                If objServerGroupSetting.IccServerGroupInfoList(intindex).Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intindex)) = False Then
                    objServerGroupSetting.IccServerGroupInfoList(intindex) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intindex).Copy()
                End If
                objServerGroupSetting = Nothing
            Next
        End If
        Return False
    End Function


#Region "再表示メソッド"

    Public Sub Refrash()

    End Sub

#End Region
#End Region

End Class
End Namespace
