' Shows the device's ICC server group server entries in a list view and lets the user edit or
' delete them. It keeps the edit and delete button, context menu and main edit menu states in step
' with the selection. Rows are built from the working list in DeviceData, and each row's Tag holds
' the entry's list position, which every lookup through Object, SelectedObject and GetObjectIndex
' relies on. Edits go through a dialog that works on copies, and DialogToObject then sets the edit
' flag by comparing the result with the entry at the same position in DeviceDataB02, the baseline
' list. After each edit or delete the row is redrawn, the enabled states are recomputed,
' RollbackOrijin restores baseline entries when no flag differs, and the tree is asked to update.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.AuthServer
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility


Namespace GUI.MdiChild.AuthSetting
Public Class MfpICCServerGroupServerInfo
    Inherits AbstractMfpView

    ''' <summary>
    ''' Created once in myInit with the title from the parameter info; used for the in-use error and
    ''' the delete confirmation.
    ''' </summary>
    Private myMessageBox As CMessageBox

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
        ByVal _DeviceInfo As DataObjectV613.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        '
        '     The InitializeComponent() call is required for the Windows Form Designer.
        '
        InitializeComponent()
        '
        '     Add any initialization after the InitializeComponent() call
        '
        myInit()
    End Sub

    ''' <summary>
    ''' Runs after InitializeComponent because it styles and hooks controls the designer creates,
    ''' and it sets up the columns before Load adds any rows. The list view handlers are attached
    ''' with AddHandler rather than Handles clauses, so this must run only once or each handler
    ''' would fire several times.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        CFormUtility.SetControlStyle(Me, ToolTip1)

        CFormUtility.SetResourceContext(Me, EditContextMenu)

        InitListView()

        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp

        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp

        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

    End Sub

    ''' <summary>
    ''' Applies the shared list style and context menu, then lays out the columns from the parameter
    ''' info's column list. DispListView and DispListViewItem read the same list, so its visible
    ''' flags decide which sub-items exist.
    ''' </summary>
    Private Sub InitListView()
        CFormUtility.SetListViewStyle(Me.lstTitle, EditContextMenu, Me.ctlIconList.Items, True)
        CAuthICCServerGroupServerInfo.ResetListColumns(m_ParameterInfo.ICCServerGroupServerInfoListColumn, lstTitle)
    End Sub

    ''' <summary>
    ''' Maps a column's ItemNo to the text for one entry: 0 gives the status text for the edit flag,
    ''' 1 the index left-padded to two digits plus a trailing space, 2 the server kind and 3 the
    ''' server address. Any other number gives an empty string. Example: Index "3" shows as "03 "
    ''' and "12" stays "12 ".
    ''' </summary>
    Private Function GetItemData( _
        ByVal objIccServerGroupServerInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo, _
        ByVal intItemNo As Integer) As String

        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objIccServerGroupServerInfo.EditFlag)

            Case 1
                Return objIccServerGroupServerInfo.Index.PadLeft(2, "0"c) & Space(1)

            Case 2
                Return m_ParameterInfo.GetServerKind(objIccServerGroupServerInfo)

            Case 3
                Return m_ParameterInfo.GetServerAddress(objIccServerGroupServerInfo)
        End Select

        Return ""
    End Function

    ''' <summary>
    ''' Rebuilds every row from the working list. The first column is always ItemNo 0 (status) with
    ''' the icon for the edit flag. Further sub-items are added only for visible columns from
    ''' position 1 on, in column-list order.
    ''' </summary>
    Private Sub DispListView()
        Me.Cursor = Cursors.WaitCursor

        With lstTitle
            .BeginUpdate()
            .Items.Clear()
            ' Clearing the sorter keeps the rows in the order of the underlying list.
            .ListViewItemSorter = Nothing

            Dim intItemNo As Integer
            For Each objIccServerGroupServerInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList

                With .Items.Add(GetItemData(objIccServerGroupServerInfo, 0), _
                    UCtlIconListAuth.GetImageIndex(objIccServerGroupServerInfo.EditFlag))
                    For intItemNo = 1 To m_ParameterInfo.ICCServerGroupServerInfoListColumn.Count - 1
                        If m_ParameterInfo.ICCServerGroupServerInfoListColumn(intItemNo).ColumnVisible Then
                            .SubItems.Add(GetItemData(objIccServerGroupServerInfo, m_ParameterInfo.ICCServerGroupServerInfoListColumn(intItemNo).ItemNo))
                        End If
                    Next
                    ' The Tag stores the entry's zero-based list position, taken from its
                    ' one-based Index; for example Index "01" gives 0. Later lookups use this Tag
                    ' rather than the row's place in the view, so Index must match the entry's
                    ' place in the list.
                    .Tag = CInt(objIccServerGroupServerInfo.Index) - 1
                End With
            Next

            .EndUpdate()

            ' Selects the first row when nothing is selected, so the button states computed next
            ' reflect a real selection.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items.Item(0).Selected = True
            End If
        End With

        SetButtonsEnabled()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rewrites an existing row in place: the icon, the status text, then each visible column in
    ''' the same order DispListView used. Sub-items are counted separately from column numbers.
    ''' Example: with column 2 hidden, sub-item 1 gets column 1's ItemNo and sub-item 2 gets column
    ''' 3's. This assumes column visibility has not changed since the row was built, otherwise the
    ''' sub-item positions would not line up.
    ''' </summary>
    Public Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        With Me.Object(Me.GetObjectIndex(objListViewItem))
            objListViewItem.ImageIndex = _
                UCtlIconListAuth.GetImageIndex(.EditFlag)
            With objListViewItem.SubItems
                Dim intItemNo As Integer
                Dim intSubItemCount As Integer = 0
                .Item(intSubItemCount).Text = Me.GetItemData(
                    Me.Object(
                    Me.GetObjectIndex(
                        objListViewItem)), 0)
                For intItemNo = 1 To m_ParameterInfo.ICCServerGroupServerInfoListColumn.Count - 1
                    If m_ParameterInfo.ICCServerGroupServerInfoListColumn(intItemNo).ColumnVisible Then
                        intSubItemCount += 1
                        .Item(intSubItemCount).Text = Me.GetItemData(
                            Me.Object(
                            Me.GetObjectIndex(objListViewItem)), m_ParameterInfo.ICCServerGroupServerInfoListColumn(intItemNo).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Reads or replaces an entry of the working list by list position (a row's Tag), not by the
    ''' row's position in the view.
    ''' </summary>
    Private Property [Object](ByVal intObjectIndex As Integer) As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo
        Get
            Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(intObjectIndex)
        End Get

        Set(ByVal Value As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo)
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(intObjectIndex) = Value
        End Set
    End Property

    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when no row is selected. intSelectedIndex counts within the selection, not
    ''' within the whole list.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then Return Nothing
        Return Me.Object(intObjectIndex)
    End Function

    ''' <summary>
    ''' Returns -1 to signal an empty selection.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTitle.SelectedItems.Count = 0 Then Return -1
        Return GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
    End Function

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' Rows are filled on Load, after myInit has set up the columns.
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DispListView()
    End Sub

    ''' <summary>
    ''' With no selection, both edit and delete are disabled. With one selected row, edit is enabled
    ''' and delete only if that entry IsExist. With several, edit is disabled and delete is enabled
    ''' unless GetSelectedRowStatus reports bolDeleted. Example: three selected rows, two existing
    ''' and one already deleted, give bolDeleted True, so delete stays off.
    ''' </summary>
    Public Overloads Sub SetButtonsEnabled()
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)

            Case 1
                Dim objIccServerGroupServerInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo = SelectedObject(0)
                SetEnabledEditButton(True)
                If objIccServerGroupServerInfo.IsExist Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                End If
            Case Else
                Dim objDataExist As CParameterInfo.DataExistStatus
                'データ存在状態
                Dim bolAllEdited As Boolean
                '行がすべて編集されているか
                Dim bolDeleted As Boolean
                '行が消去されているか
                GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                SetEnabledDeleteButton(Not bolDeleted)
                SetEnabledEditButton(False)
        End Select
    End Sub

    ''' <summary>
    ''' Counts the selected entries that are IsEntry, IsExist and IsDeleted. objDataExist is
    ''' NoEntryData only when none of them exists. bolAllEdited is True only when every selected
    ''' entry IsEntry. bolDeleted is True when none exists or when any selected entry is deleted. An
    ''' empty selection leaves all counts at zero, giving NoEntryData, bolAllEdited True and
    ''' bolDeleted True.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                 ByRef bolAllEdited As Boolean, _
                                 ByRef bolDeleted As Boolean)
        Dim intRowIndex As Integer
        Dim intEditedRowCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intDeletedCount As Integer = 0

        With lstTitle
            For intRowIndex = 0 To .SelectedItems.Count - 1
                With Me.SelectedObject(intRowIndex)
                    If .IsEntry Then
                        intEditedRowCount += 1
                    End If
                    If .IsExist Then
                        intExistCount += 1
                    End If
                    If .IsDeleted Then
                        intDeletedCount += 1
                    End If
                End With
            Next
        End With

        '行のデータが存在しているか
        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        If intEditedRowCount = lstTitle.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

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
    ''' Sets the toolbar button, the context menu item and the main view's edit menu item together,
    ''' so every route to editing is enabled or disabled at once.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_Acs.Enabled = blnEnabled 'ボタン
        ctmEdit.Enabled = blnEnabled
        'コンテキストメニュー
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
        '編集メニュー
    End Sub

    ''' <summary>
    ''' Does the same for the three remove commands.
    ''' </summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        'ボタン
        ctmDelete.Enabled = bEnabled
        'コンテキストメニュー
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
        '編集メニュー
    End Sub

    ''' <summary>
    ''' Double-click goes through the edit button so the edit logic lives in one handler, and the
    ''' states are recomputed afterwards.
    ''' </summary>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_Acs.PerformClick()
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Key and mouse release both recompute states because either can change the selection.
    ''' </summary>
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' The context menu items forward to the buttons so each command has a single code path.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_Acs.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()

    End Sub

    ''' <summary>
    ''' Runs in two passes. First, every selected entry is checked against each ICC server group
    ''' marked IsEntryInfo. If that group's ServerSelect1 or ServerSelect2 matches the entry's
    ''' Index, compared as text, an error is shown and nothing is deleted, not even the other
    ''' selected rows. Example: a group whose ServerSelect2 is 2 blocks deleting the entry with
    ''' Index "2".
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        '削除対象が使われていたらエラー
        Dim i As Integer
        For i = 0 To lstTitle.SelectedItems.Count - 1
            Dim objServerInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo = SelectedObject(i)
            For Each AuthInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList
                If AuthInfo.IsEntryInfo Then
                    If AuthInfo.ServerSelect1.ToString() = SelectedObject(i).Index.ToString() Then
                        myMessageBox.ShowErrorMsg("Message_AlreadyRegInICCServerGroup", "")
                        Exit Sub
                    End If
                    If AuthInfo.ServerSelect2.ToString() = SelectedObject(i).Index.ToString() Then
                        myMessageBox.ShowErrorMsg("Message_AlreadyRegInICCServerGroup", "")
                        Exit Sub
                    End If
                End If
            Next
        Next
        ' Flags change only after the user confirms. Each entry is then reset with SetDefault and
        ' its row redrawn in place rather than removed, so the list keeps its length and the Tags
        ' stay valid.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            With lstTitle
                For i = 0 To .SelectedItems.Count - 1
                    With SelectedObject(i)
                        ' New entries become NotRegistered and loaded or modified ones Deleted. Any
                        ' other flag is left as is, but SetDefault still runs on that row.
                        Select Case .EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                                .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                                .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted

                        End Select
                        .SetDefault()
                    End With
                    Me.DispListViewItem(.SelectedItems(i))
                Next
            End With

            ' States are recomputed first, then RollbackOrijin compares with the baseline, and
            ' only then is the tree refreshed from the resulting data.
            SetButtonsEnabled()
            RollbackOrijin()
            lstTitle.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub
    ''' <summary>
    ''' Returns the baseline entry at the same list position in DeviceDataB02. Editing,
    ''' DialogToObject and RollbackOrijin all index the working and baseline lists by the same
    ''' position.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo
        Return m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(intIndex)
    End Function
    ''' <summary>
    ''' Edits the first selected entry only. The dialog gets copies of the working and baseline
    ''' entries, so Cancel leaves the data untouched; on OK the result is written back through
    ''' DialogToObject and the row is redrawn. Whatever the result, the dialog is disposed before
    ''' the rollback check and tree refresh run.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_Acs.Click
        Dim intIndex As Integer = SelectedObjectIndex(0)
        With New FEditIccServerGroupServer(m_ParameterInfo, m_DeviceInfo)
            .EditIccServerGroupServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(intIndex).Copy
            .OriginalIccServerGroupServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(intIndex).Copy
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                DialogToObject(.EditIccServerGroupServerInfo, intIndex)
                Me.DispListViewItem(lstTitle.SelectedItems(0))
            End If
            SetButtonsEnabled()
            .Dispose()
            RollbackOrijin()
            lstTitle.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End With
    End Sub

    ''' <summary>
    ''' If the edited entry equals its baseline (by the type's Equals), the baseline flag is
    ''' restored, so changing a value and then changing it back clears the edit mark. Otherwise the
    ''' flag follows the original one; for example, a Registered entry whose address changed becomes
    ''' Modified. In both cases the entry replaces the list item at that position.
    ''' </summary>
    Private Sub DialogToObject(ByRef objIccServerGroupServerInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo, _
    ByVal intObjectIndex As Integer)
        Dim editFlagOriginal As DataObjectV613.Device.Common.CEnumDefine.EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
        If objIccServerGroupServerInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
            objIccServerGroupServerInfo.EditFlag = editFlagOriginal
        Else
            ' NotRegistered becomes Appended and Registered becomes Modified, both marked as entry
            ' info. Any other original flag keeps the flag the dialog set.
            Select Case editFlagOriginal
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objIccServerGroupServerInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                    objIccServerGroupServerInfo.IsEntryInfo = True
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    objIccServerGroupServerInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                    objIccServerGroupServerInfo.IsEntryInfo = True
            End Select
        End If
        Me.Object(intObjectIndex) = objIccServerGroupServerInfo

    End Sub
    ''' <summary>
    ''' Compares the working list with the baseline. If they are equal, it returns False with
    ''' nothing to do. If any entry's EditFlag or IsEntry differs, it returns True at once and
    ''' changes nothing. Otherwise each differing entry is replaced with a baseline copy. Example:
    ''' an entry edited and then edited back gets its flag restored by DialogToObject, so no flag
    ''' differs and the second loop swaps in a fresh baseline copy.
    ''' </summary>
    Private Function RollbackOrijin() As Boolean

        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList) Then
            Return False
        Else
            Dim i As Integer
            For i = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Count - 1
                With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                    If Not .IccServerGroupServerInfoList(i).EditFlag.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(i).EditFlag) Then
                        Return True
                    ElseIf Not .IccServerGroupServerInfoList(i).IsEntry.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(i).IsEntry) Then
                        Return True
                    End If
                End With
            Next
            '取消しの時
            For i = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Count - 1
                With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                    If Not .IccServerGroupServerInfoList(i).Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(i)) Then
                        .IccServerGroupServerInfoList(i) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(i).Copy
                    End If
                End With
            Next

        End If
        ' Reached after no flag or IsEntry difference was found, whether or not entries were
        ' restored; True comes only from the first loop.
        Return False

    End Function

    Public Sub Refrash()

    End Sub

End Class
End Namespace
