' Shows the device's working list of simple server groups in a ListView and lets the user edit one
' entry through a dialog or mark the selected entries as deleted. When the view loads,
' DispListView builds one row per entry. Each row's Tag stores the entry's position in the list,
' and the selection helpers and GetObject use that Tag to reach the entry. Mouse, key and
' double-click handlers call SetButtonsEnabled, which keeps the edit and delete commands in the
' toolbar, the context menu and the parent view's menu in step with the selection. Edits and
' deletes compare the working list against the DeviceDataB02 baseline to set edit flags, then call
' RollbackOrijin and ask the parameter info to refresh its tree.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.ComponentDevice
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.AuthServer
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility

Namespace GUI.MdiChild.AuthSetting
Public Class MfpSimpleServerGroupInfo
    Inherits AbstractMfpView

#Region "Declaration"

#End Region

#Region "New"
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                           ByVal _DeviceInfo As CDevice, _
                           ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor must run first so that m_ParameterInfo and m_DeviceInfo are set
        ' before myInit reads them.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しはデザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub
#End Region

    ''' <summary>
    ''' Created in myInit with the title from the parameter info, and used for the delete
    ''' confirmation.
    ''' </summary>
    Private myMessageBox As CMessageBox

#Region "Initialize"
    ''' <summary>
    ''' Runs after InitializeComponent because it styles and wires controls that the designer
    ''' creates. The list handlers are attached here with AddHandler rather than with Handles
    ''' clauses.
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

    Private Sub InitListView()
        ' The column layout comes from SimpleServerGroupInfoListColumn, which is the same
        ' configuration DispListView and DispListViewItem walk to fill sub-items.
        CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, Me.ctlIconList.Items, True)
        CAuthSimpleServerGroupInfo.ResetListColumns(m_ParameterInfo.SimpleServerGroupInfoListColumn, lstTitle)
    End Sub

    ''' <summary>
    ''' Maps a column's item number to display text. 0 is the edit-status text, 1 the padded index,
    ''' 2 the group name and 3 the connection setting; any other number gives an empty cell.
    ''' </summary>
    Private Function GetItemData(ByVal objSimpleServerGroupInfo As CSimpleServerGroupInfo, _
                                ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objSimpleServerGroupInfo.EditFlag)
            Case 1
                ' Index is a string, so "3" becomes "03" followed by one space.
                Return objSimpleServerGroupInfo.Index.PadLeft(2, "0"c) & Space(1)
            Case 2
                Return CType(m_ParameterInfo.GetSimpleServerGroupName(objSimpleServerGroupInfo), String)
            Case 3
                Return CType(m_ParameterInfo.GetSimpleServerGroupConnectSetting(objSimpleServerGroupInfo), String)
            Case Else
                Return ""
        End Select
    End Function
#End Region

#Region "Display"
    Private Sub DispListView()
        Dim intColumnNo As Integer
        Dim objIndex As CSimpleServerGroupInfo
        Dim objListItem As ListViewItem

        ' Rebuilds every row from scratch. BeginUpdate/EndUpdate suppress repainting, and clearing
        ' the sorter keeps rows in list order.
        Me.Cursor = Cursors.WaitCursor
        With lstTitle
            .BeginUpdate()
            .Items.Clear()
            .ListViewItemSorter = Nothing
            For Each objIndex In m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList
                objListItem = .Items.Add(GetItemData(CType(objIndex, CSimpleServerGroupInfo), 0), _
                                     ctlIconList.GetImageIndex(CType(objIndex, CSimpleServerGroupInfo).EditFlag))
                With objListItem
                    ' Column 0 is always the status text in the item itself, and later columns add
                    ' a sub-item only when visible. DispListViewItem must skip hidden columns the
                    ' same way so sub-item positions line up.
                    For intColumnNo = 1 To m_ParameterInfo.SimpleServerGroupInfoListColumn.Count - 1
                        If m_ParameterInfo.SimpleServerGroupInfoListColumn(intColumnNo).ColumnVisible Then _
                            .SubItems.Add(GetItemData(CType(objIndex, CSimpleServerGroupInfo), _
                                                m_ParameterInfo.SimpleServerGroupInfoListColumn(intColumnNo).ItemNo))
                    Next intColumnNo
                    ' The 1-based Index is stored as a 0-based list position, so an entry with
                    ' Index "03" gets Tag 2 and is read back from slot 2 by GetObject.
                    .Tag = CInt(CType(objIndex, CSimpleServerGroupInfo).Index) - 1
                End With
            Next
            .EndUpdate()
            ' Clear leaves nothing selected, so whenever the list has rows the first one becomes
            ' selected and the buttons below can enable.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then .Items.Item(0).Selected = True
        End With
        SetButtonsEnabled()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes one existing row in place from the entry its Tag points to. A sub-item counter
    ''' advances only for visible columns: with column 1 hidden and column 2 visible, column 2's
    ''' text goes into sub-item 1.
    ''' </summary>
    Public Sub DispListViewItem(ByVal objListViewItem As System.Windows.Forms.ListViewItem)
        Dim objSimpleServerGroupInfo As CSimpleServerGroupInfo = GetObject(GetObjectIndex(objListViewItem))
        objListViewItem.ImageIndex = ctlIconList.GetImageIndex(objSimpleServerGroupInfo.EditFlag)
        Dim intColumnNo As Integer
        Dim intListSubItemNo As Integer
        With objListViewItem.SubItems
            intListSubItemNo = 0
            .Item(intListSubItemNo).Text = GetItemData(objSimpleServerGroupInfo, 0)
            For intColumnNo = 1 To m_ParameterInfo.SimpleServerGroupInfoListColumn.Count - 1
                If m_ParameterInfo.SimpleServerGroupInfoListColumn(intColumnNo).ColumnVisible Then
                    intListSubItemNo += 1
                    .Item(intListSubItemNo).Text = GetItemData(objSimpleServerGroupInfo, m_ParameterInfo.SimpleServerGroupInfoListColumn(intColumnNo).ItemNo)
                End If
            Next intColumnNo
        End With
    End Sub
#End Region

#Region "Property"
    ''' <summary>
    ''' A parameterized property over the working list. The setter replaces the whole slot, which is
    ''' how DialogToObject stores the edited copy.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CSimpleServerGroupInfo
        Get
            Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intObjectIndex)
        End Get
        Set(ByVal Value As CSimpleServerGroupInfo)
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intObjectIndex) = Value
        End Set
    End Property
    '2010--ObjectのIndexを返す
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        '2010--引数で指定されたlistようアイテムのTAGに保存されているObjectのIndexを返す
        Return CInt(intListViewItem.Tag)
    End Function
    ''' <summary>
    ''' intSelectedIndex is a position within SelectedItems, not within the data list. With nothing
    ''' selected, SelectedObject returns Nothing.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CSimpleServerGroupInfo
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return Me.GetObject(intObjectIndex)
        End If
    End Function
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' 選択されたListViewItemに対応するObjectのインデックス
        If lstTitle.SelectedItems.Count = 0 Then
            ' -1 signals "no selection" to SelectedObject.
            Return -1
        Else
            Return GetObjectIndex(Me.lstTitle.SelectedItems.Item(intSelectedIndex))
        End If
    End Function
#End Region

#Region "Form Event"
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' Fills the list once when the view is loaded.
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DispListView()
    End Sub
#End Region

#Region "Button Event"
    ''' <summary>
    ''' With one row selected, edit is allowed and delete only if the entry exists. With several
    ''' rows, edit is off and delete depends on GetSelectedRowStatus.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim objDataExist As CParameterInfo.DataExistStatus, bolAllEdited As Boolean, bolDeleted As Boolean
        Dim objSimpleServerGroupInfoData As CSimpleServerGroupInfo
        Select Case lstTitle.SelectedItems.Count
            Case 0      ' No Selection
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
            Case 1      ' Single Selection
                objSimpleServerGroupInfoData = SelectedObject(0)
                Me.SetEnabledEditButton(True)
                If objSimpleServerGroupInfoData.IsExist Then
                    Me.SetEnabledDeleteButton(True)
                Else
                    Me.SetEnabledDeleteButton(False)
                End If
            Case Else   ' Multi Selection
                Me.GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                Me.SetEnabledDeleteButton(Not (bolDeleted))
                Me.SetEnabledEditButton(False)
        End Select
    End Sub

    ''' <summary>
    ''' Counts entry, existing and deleted flags across every selected entry and reports them
    ''' through the ByRef arguments.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        Dim intIndex As Integer
        Dim intEntryDataCount As Integer = 0
        Dim intExistDataCount As Integer = 0
        Dim intDeletedDataCount As Integer = 0
        For intIndex = 0 To lstTitle.SelectedItems.Count - 1
            With SelectedObject(intIndex)
                If .IsEntry Then intEntryDataCount += 1
                If .IsExist Then intExistDataCount += 1
                If .IsDeleted Then intDeletedDataCount += 1
            End With
        Next intIndex
        If intExistDataCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If
        If intEntryDataCount = lstTitle.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If
        ' bolDeleted is True when no selected entry exists, or when some exist and at least one is
        ' deleted. For example, with 3 selected, 2 existing and 1 deleted, it is True and delete
        ' is disabled.
        If intExistDataCount > 0 Then
            If intDeletedDataCount > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        Else
            bolDeleted = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the toolbar button, the context-menu item and the parent view's Modify menu together so
    ''' the three never disagree.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_Acs.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Same pairing for delete, including the parent view's Remove menu.
    ''' </summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' A double-click opens the edit dialog through the button, then re-evaluates the buttons for
    ''' the resulting selection.
    ''' </summary>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.btnEdit_Acs.PerformClick()
        Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Keyboard selection changes do not run the mouse handler, so buttons are re-evaluated here
    ''' too.
    ''' </summary>
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Context-menu commands go through the buttons so one handler holds each action's logic.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        Me.btnEdit_Acs.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim intIndex As Integer
        ' Nothing changes unless the user confirms.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            For intIndex = 0 To lstTitle.SelectedItems.Count - 1
                With Me.SelectedObject(intIndex)
                    ' Modified and Registered become Deleted, while Appended becomes
                    ' NotRegistered. Any other flag is kept, and SetDefault runs for every selected
                    ' entry either way.
                    Select Case .EditFlag
                        Case EEditFlag.Modified, EEditFlag.Registered
                            .EditFlag = EEditFlag.Deleted
                        Case EEditFlag.Appended
                            .EditFlag = EEditFlag.NotRegistered
                    End Select
                    .SetDefault()
                End With
                ' Redraws each row after its flag changes so the status text and icon show the new
                ' state.
                DispListViewItem(lstTitle.SelectedItems.Item(intIndex))
            Next intIndex
            ' Enabledは、Listによっても異なる！
            SetButtonsEnabled()
            ' Runs after all selected entries are updated so the comparison sees the final state
            ' of the list; the tree refresh comes last.
            RollbackOrijin()
            lstTitle.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub
#End Region

#Region "Obser1"
    ''' <summary>
    ''' Returns the baseline entry at the same position from DeviceDataB02, which the edit-flag
    ''' logic compares against.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CSimpleServerGroupInfo
        Return CType(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intIndex), CSimpleServerGroupInfo)
    End Function
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_Acs.Click
        ' The edit button is enabled only for a single selection, so the first selected row's Tag
        ' is the target.
        Dim intIndex As Integer = Me.SelectedObjectIndex(0)
        Dim objForm As New FEditSimpleServerGroup(m_ParameterInfo, m_DeviceInfo)
        With objForm
            ' The dialog works on a copy, so Cancel leaves the list untouched. Only OK writes the
            ' copy back through DialogToObject.
            .EditSimpleServerGroupInfo = CType(m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intIndex).Copy, CSimpleServerGroupInfo)
            If .ShowDialog = DialogResult.OK Then
                Me.DialogToObject(.EditSimpleServerGroupInfo, intIndex)
                DispListViewItem(lstTitle.SelectedItems.Item(0))
            End If
        End With
        SetButtonsEnabled()
        ' The dialog is disposed whether or not the user confirmed.
        objForm.Dispose()
        objForm = Nothing
        RollbackOrijin()
        lstTitle.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub
    Private Sub DialogToObject(ByRef objSimpleServerGroupInfo As CSimpleServerGroupInfo, _
                               ByVal intObjectIndex As Integer)
        ' The flag is taken from the baseline, not from the working entry, so the result depends
        ' only on how the edited copy compares with the original.
        Dim objEditFlag As EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
        ' If the edited copy matches the baseline again, it gets the baseline flag back. Undoing
        ' an edit therefore clears its modified mark.
        If objSimpleServerGroupInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
            objSimpleServerGroupInfo.EditFlag = objEditFlag
        Else
            ' Registered becomes Modified and NotRegistered becomes Appended, both marked IsEntryInfo. Any
            ' other flag keeps what the dialog copy carried.
            Select Case objEditFlag
                Case EEditFlag.Registered
                    objSimpleServerGroupInfo.EditFlag = EEditFlag.Modified
                    objSimpleServerGroupInfo.IsEntryInfo = True
                Case EEditFlag.NotRegistered
                    objSimpleServerGroupInfo.EditFlag = EEditFlag.Appended
                    objSimpleServerGroupInfo.IsEntryInfo = True
            End Select
        End If
        ' Replaces the working entry with the dialog's copy instead of changing the old object
        ' field by field.
        Me.GetObject(intObjectIndex) = objSimpleServerGroupInfo
    End Sub
    ''' <summary>
    ''' Returns False at once when the working list equals the baseline. Otherwise, if any entry's
    ''' EditFlag or IsEntry differs from the baseline at the same position, it returns True without
    ''' restoring anything.
    ''' </summary>
    Private Function RollbackOrijin() As Boolean
        Dim intIndex As Integer

        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList) Then
            Return False
        Else
            For intIndex = 0 To CType(m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList, CollectionBase).Count - 1
                With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                    If Not .SimpleServerGroupInfoList(intIndex).EditFlag.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intIndex).EditFlag) Then
                        Return True
                    End If
                    If Not .SimpleServerGroupInfoList(intIndex).IsEntry.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intIndex).IsEntry) Then
                        Return True
                    End If
                End With
            Next

            ' Reached only when every flag matches. Each entry whose content still differs is
            ' replaced by a copy of its baseline entry, and the function then ends with the
            ' Boolean default of False.
            For intIndex = 0 To CType(m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList, CollectionBase).Count - 1
                With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                    If Not .SimpleServerGroupInfoList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intIndex)) Then
                        .SimpleServerGroupInfoList.Item(intIndex) = CType(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intIndex).Copy, CSimpleServerGroupInfo)
                    End If
                End With
            Next
        End If
    End Function
#End Region

    ''' <summary>
    ''' The body is empty, so calling it leaves the list and buttons as they are.
    ''' </summary>
    Public Sub Refrash()

    End Sub
End Class
End Namespace
