' Shows the ICC server group entries of a device's authentication settings as a list. It also lets
' the user edit one entry in a dialog or mark selected entries for deletion. The working entries
' live in DeviceData and the reference copy in DeviceDataB02. Every list row carries its entry's
' list position in its Tag, and all selection lookups go through that position. After each edit or
' delete, RollbackOrijin compares the working entries with the reference copy, and the parent tree
' is asked to refresh. Button states are recomputed from the current selection after loading and
' after each mouse, key, edit or delete action.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.AuthServer
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Common

Namespace GUI.MdiChild.AuthSetting
Public Class MfpICCServerGroupInfo
    Inherits AbstractMfpView

    ''' <summary>
    ''' Created in myInit with the title from the parameter info; used for the delete confirmation.
    ''' </summary>
    Private myMessageBox As CMessageBox



#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' The base constructor stores the device and parameter info that myInit and every later method
    ''' read through m_DeviceInfo and m_ParameterInfo.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV613.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化
        myInit()

    End Sub

#End Region

#Region "定数・変数"
#End Region

#Region "プロパティー"
#End Region

#Region "初期化"
    '-----------------------------------------------------------------------
    '機能：初期化
    '引数：なし
    '戻値：なし
    '備考：
    '-----------------------------------------------------------------------
    Private Sub myInit()
        ' myInit must run after InitializeComponent because it styles and wires the designer
        ' controls (lstTitle, ToolTip1, EditContextMenu), which do not exist before that call.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        '一覧表示用のリストビューのプロパティを設定
        InitListView()
        ' These handlers cover selection changes made by mouse or keyboard, so the button states
        ' follow the selection. Double-click is treated as a request to edit.
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick


    End Sub

    '-----------------------------------------------------------------------
    '機能：一覧表示用のリストビューの初期化
    '引数：なし
    '戻値：なし
    '備考：
    '-----------------------------------------------------------------------
    Private Sub InitListView()
        ' The column layout comes from ICCServerGroupInfoListColumn, and DispListView and
        ' DispListViewItem read the same list to decide which subitems to fill, so the headers and
        ' cell values stay aligned.
        CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, ctlIconList.Items, True)
        CAuthICCServerGroupInfo.ResetListColumns(m_ParameterInfo.ICCServerGroupInfoListColumn, lstTitle)
    End Sub
#End Region

#Region "スキャンTo宛先一覧"
    '-----------------------------------------------------------------------
    '機能：一覧項目を再表示
    '引数：なし
    '戻値：なし
    '備考：一覧の項目が1つのみの時そのアイテムが選択されている場合、
    '　　　一覧の右ボタンの編集ボタンと消去ボタンが利用可能な状態にする
    '-----------------------------------------------------------------------
    Private Sub DispListView()

        'マウスカーソルを砂時計にする
        Me.Cursor = Cursors.WaitCursor


        '処理中にちらつかないようにする
        With lstTitle

            'リストビューの更新を停止
            .BeginUpdate()

            'リストビューのすべての項目を削除
            .Items.Clear()

            'ソート設定解除
            .ListViewItemSorter = Nothing

            '一覧にデータを表示
            '一覧に項目を一つずつ追加し、リストビューのすべてのプロパティが更新されていることを確認
            Dim intRow As Integer
            ' Rows are built in list order from the working DeviceData entries. Column 0 is always
            ' filled as the item text, and later columns only when ColumnVisible is set.
            For Each objIccServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList
                ' The row's Tag is set to the entry's Index minus one, so Index "3" gives Tag 2,
                ' the entry's position in IccServerGroupInfoList.
                With .Items.Add(GetItemData(objIccServerGroupInfo, 0), UCtlIconListAuth.GetImageIndex(objIccServerGroupInfo.EditFlag))

                    For intRow = 1 To m_ParameterInfo.ICCServerGroupInfoListColumn.Count - 1
                        If m_ParameterInfo.ICCServerGroupInfoListColumn(intRow).ColumnVisible Then
                            .SubItems.Add(GetItemData(objIccServerGroupInfo, m_ParameterInfo.ICCServerGroupInfoListColumn(intRow).ItemNo))
                        End If
                    Next

                    'タグにリストのインデックスを追加
                    .Tag = CInt(objIccServerGroupInfo.Index) - 1
                End With
            Next

            '----------------------------------------------------------------------
            'リストビューの更新を再開
            Call .EndUpdate()

            ' Items.Clear above drops any selection, so after a refill the first row is selected
            ' whenever the list is not empty. That way SetButtonsEnabled sees one selected row.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If

        End With

        'コントロールのEnabledプロパティの設定(ボタン）
        SetButtonsEnabled()

        'マウスカーソルを元に戻す
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Refreshes one existing row in place from its entry. The row is found through the Tag
    ''' position, and its subitems are rewritten in the same visible-column order that DispListView
    ''' used to create them.
    ''' </summary>
    Public Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objData As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo
        objData = Me(GetObjectIndex(objListViewItem))
        objListViewItem.ImageIndex = UCtlIconListAuth.GetImageIndex(objData.EditFlag)
        With objListViewItem.SubItems
            ' SubItems(0) is the item text itself, and intCount advances only for visible columns,
            ' so hidden columns do not leave gaps in the subitem indexes.
            Dim intCount As Integer = 0
            .Item(intCount).Text = GetItemData(objData, 0)
            For intRow As Integer = 1 To m_ParameterInfo.ICCServerGroupInfoListColumn.Count - 1
                If m_ParameterInfo.ICCServerGroupInfoListColumn(intRow).ColumnVisible Then
                    intCount += 1
                    .Item(intCount).Text = GetItemData(objData, m_ParameterInfo.ICCServerGroupInfoListColumn(intRow).ItemNo)
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Default property, so Me(i) reads or replaces entry i of the working DeviceData list, not the
    ''' DeviceDataB02 copy.
    ''' </summary>
    Default Friend Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo
        Get
            Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intObjectIndex)
        End Get
        Set(ByVal value As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo)
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intObjectIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the list position stored in the row's Tag by DispListView.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function
    ''' <summary>
    ''' Returns Nothing when nothing is selected, because SelectedObjectIndex then yields -1.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo
        Dim intSelectedObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intSelectedObjectIndex < 0 Then
            Return Nothing
        Else
            Return Me(intSelectedObjectIndex)
        End If
    End Function

    ''' <summary>
    ''' intSelectedIndex indexes the selection, not the list. Entry 0 is the first selected row,
    ''' whatever its list position.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTitle.SelectedItems.Count = 0 Then
            Return -1
        End If
        Return GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
    End Function

    ''' <summary>
    ''' The item number picks which entry property is shown; any number other than 0 to 3 gives an
    ''' empty cell.
    ''' </summary>
    Private Function GetItemData(ByVal objIccServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0 ' 状態
                GetItemData = m_ParameterInfo.GetStatusMessage(objIccServerGroupInfo.EditFlag)

            Case 1 ' 番号
                ' Index "3" becomes "03 ", padded to two digits plus one trailing space.
                GetItemData = objIccServerGroupInfo.Index.PadLeft(2, "0"c) & Space(1)

            Case 2 ' グループ名
                GetItemData = m_ParameterInfo.GetServerGroupName(objIccServerGroupInfo)

            Case 3 ' 外部認証設定
                GetItemData = m_ParameterInfo.GetServerGroupConnectSetting(objIccServerGroupInfo)

            Case Else
                GetItemData = ""
        End Select
    End Function

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>
    ''' Fills the list once the form loads, which also sets the initial button states.
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DispListView()
    End Sub

    ''' <summary>
    ''' Public so callers outside this view can refresh the states too. With one row selected, edit
    ''' is enabled and delete only if the entry exists. With two or more rows, edit is disabled and
    ''' delete depends on GetSelectedRowStatus.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)

            Case 1
                Dim objData As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo = SelectedObject(0)
                'データが登録されている行を選択して場合、編集ボタンを有効にする
                SetEnabledEditButton(True)
                '新規データを選択された時、消去ボタンを無効にする
                If objData.IsExist() Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                End If
            Case Else
                Dim objDataExist As CParameterInfo.DataExistStatus
                Dim bolAllEdited As Boolean
                Dim bolDeleted As Boolean
                GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                '新規データを選択された時、消去ボタンを無効にする
                SetEnabledDeleteButton(Not bolDeleted)
                '複数行を選択した場合、編集ボタンを無効にする
                SetEnabledEditButton(False)
        End Select
    End Sub

    ''' <summary>
    ''' Counts, over all selected rows, the entries that are entries, that exist and that are
    ''' deleted. The outputs are derived from those counts.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        '選択されたアイテムがすべて登録済みデータ
        Dim intAllEdited As Integer = 0
        '選択されたアイテムが登録データあり
        Dim intExistData As Integer = 0
        '選択されたアイテムが削除対象
        Dim intDeleted As Integer = 0

        For intRows As Integer = 0 To lstTitle.SelectedItems.Count - 1
            Dim objData As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo = SelectedObject(intRows)
            If objData.IsEntry Then intAllEdited += 1
            If objData.IsExist Then intExistData += 1

            If objData.IsDeleted Then intDeleted = intDeleted + 1
        Next

        '選択されたすべてが新規データの場合
        If intExistData = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If
        '選択されたすべてが登録済みデータの場合
        bolAllEdited = (intAllEdited = lstTitle.SelectedItems.Count)

        '選択された中の登録データまたは登録データと新規データとも含む場合
        If intExistData > 0 Then
            '選択された中に削除データが含まれる場合
            If intDeleted > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        Else
            bolDeleted = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps the view's button, the context menu item and the owner window's Edit menu item in the
    ''' same enabled state.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_Acs.Enabled = blnEnabled        '=btnEdit

        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled        '=btnDelete

        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Double-click runs the same edit path as the edit button, then recomputes the button states.
    ''' </summary>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_Acs.PerformClick()
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub
    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' Both context menu items delegate to the buttons, so each action has a single handler.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_Acs.PerformClick()
    End Sub
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub
    ''' <summary>
    ''' After changing the flags, each row is refreshed in place rather than rebuilding the list, so
    ''' the current selection is kept for the following SetButtonsEnabled call.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Each selected row's new flag depends on its flag before deletion. Modified and Registered
        ' become Deleted; Appended becomes NotRegistered. Any other flag is left as it is.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            '全選択ラインの編集状態を設定する
            '削除前の状態より判断する
            For intRows As Integer = 0 To lstTitle.SelectedItems.Count - 1
                Dim objData As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo = SelectedObject(intRows)
                Select Case objData.EditFlag
                    '新規データとして追加したデータを消去の場合、状態：「-」に設定する
                    Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                        objData.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                        '登録済みデータを消去の場合、状態:「削除」に設定する
                    Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                        objData.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                ' The entry is reset with SetDefault whatever its previous flag was, including
                ' flags the Select Case leaves unchanged.
                objData.SetDefault()
                DispListViewItem(lstTitle.SelectedItems(intRows))
            Next
            SetButtonsEnabled()
            ' Runs after the flag changes so that the comparison with DeviceDataB02 sees the new
            ' flags.
            RollbackOrijin()
            lstTitle.Focus()
            '親に通知
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub
    ''' <summary>
    ''' Reads entry intIndex from DeviceDataB02, the reference copy that edits are compared against.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo
        Return m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intIndex)
    End Function

    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_Acs.Click
        ' Uses the first selected row; this depends on SetButtonsEnabled enabling edit only for a
        ' single selected row.
        Dim intIndex As Integer = SelectedObjectIndex(0)
        Dim frmEdit As New FEditIccServerGroup(m_ParameterInfo, m_DeviceInfo)
        With frmEdit
            ' The dialog works on a copy, so cancelling it leaves the working entry untouched.
            ' Only DialogToObject writes the result back.
            .EditIccServerGroupInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intIndex).Copy()
            If .ShowDialog() = DialogResult.OK Then
                DialogToObject(.EditIccServerGroupInfo, intIndex)
                ' Refreshes the selected row in place, relying on the selection being unchanged
                ' while the modal dialog was open.
                DispListViewItem(lstTitle.SelectedItems(0))

            End If
            SetButtonsEnabled()
            .Dispose()
        End With
        frmEdit = Nothing
        RollbackOrijin()
        lstTitle.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub
    ''' <summary>
    ''' The new flag is decided from the reference entry's flag, not from the working entry's
    ''' current flag. If the edited copy equals the reference entry, it takes back the reference
    ''' flag, so reverting an edit also reverts its status.
    ''' </summary>
    Private Sub DialogToObject(ByRef objIccServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo,
                               ByVal intObjectIndex As Integer)
        Dim EditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag

        If objIccServerGroupInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
            objIccServerGroupInfo.EditFlag = EditFlag
        Else
            'ダイルログより、データが更新されている場合、状態を設定する
            Select Case EditFlag
                ' Registered becomes Modified and NotRegistered becomes Appended. Both are marked as
                ' entry info. Other flags keep the value copied into the dialog.
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    '変更されていない場合、状態を「○：変更あり(変更対象)」に設定する
                    objIccServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                    objIccServerGroupInfo.IsEntryInfo = True

                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                    '新規追加または変更あり(変更対象)の場合、状態に変更なし
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    '削除の場合、状態を「●：変更あり(変更対象)」に設定する
                    objIccServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                    objIccServerGroupInfo.IsEntryInfo = True
            End Select
        End If
        ' Replaces the working entry through the default property, so the list holds the edited
        ' copy from here on.
        Me(intObjectIndex) = objIccServerGroupInfo
    End Sub

    ''' <summary>
    ''' Returns False without changes when the working and reference lists compare equal. Otherwise
    ''' it returns True as soon as any index differs in EditFlag or IsEntry. Only when all flags and
    ''' IsEntry values match does it replace each differing working entry with a copy of its
    ''' reference entry. The reference list is indexed by working-list positions, so it needs at
    ''' least as many entries.
    ''' </summary>
    Private Function RollbackOrijin() As Boolean
        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Equals(
           m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList) Then
            Return False
        End If

        For intIndex As Integer = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Count - 1
            With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                '状態を比較する
                If .IccServerGroupInfoList(intIndex).EditFlag _
                .Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intIndex).EditFlag) = False Then
                    Return True
                End If
                If .IccServerGroupInfoList(intIndex).IsEntry() _
                .Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intIndex).IsEntry()) = False Then
                    Return True
                End If
            End With
        Next
        '全てのデータは処理前に戻す
        For intIndex As Integer = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Count - 1
            With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                If .IccServerGroupInfoList(intIndex).Equals(
                m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intIndex)) = False Then
                    'アカウント情報が変更された場合、ロールバックする
                    .IccServerGroupInfoList(intIndex) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(intIndex).Copy()
                End If
            End With
        Next
        ' Reached either after the rollback loop or when no entry needed restoring. In both cases
        ' the result is False.
        Return False
    End Function


#End Region '機能：スキャンTo宛先の一覧
    '-----------------------------------------------------------------------
#Region "IViewInterface"
    '-----------------------------------------------------------------------
    '機能：デバイスviewの再表示
    '引数：なし
    '戻値：なし
    '備考：
    '-----------------------------------------------------------------------
    Public Sub Refrash()
    End Sub
#End Region

End Class
End Namespace
