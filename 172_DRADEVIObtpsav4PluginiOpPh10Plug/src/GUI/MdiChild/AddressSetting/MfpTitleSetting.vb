' Shows the device's scan subject-title list in a list view and lets the user edit a title, mark
' entries deleted and choose the default email subject, all by changing the device data held in
' m_DeviceInfo. Each row's Tag holds the subject number minus one, and GetObject uses that as the
' index into SubjectSettingList, so rows and data line up only while subject numbers match list
' positions. Edits are compared against DeviceDataB02 to decide each entry's EditFlag. Every
' action ends by refreshing the affected rows, recomputing the enabled buttons through
' SetButtonsEnabled, and calling UpdateTree.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Address.SubjectContext
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility

Namespace GUI.MdiChild.AddressSetting
Public Class MfpTitleSetting
    Inherits AbstractMfpView

#Region "定数"

    ''' <summary>
    ''' Indices into the imgState image list used for each row's icon; GetImageIndex picks one from
    ''' the entry's EditFlag and IsEntry.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
#End Region

#Region "カスタムメンバー"
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' The current default email subject number, reread by DispListView on every rebuild;
    ''' GetItemData and SetButtonsEnabled compare entries against it through IsDefault.
    ''' </summary>
    Private myDefaultSubjectNo As String
    ''' <summary>
    ''' The default subject number as it stood when the form loaded, captured after the first
    ''' DispListView.
    ''' </summary>
    Private myOriginalDefaultSubjectNo As String
#End Region

#Region "初期化処理"
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        ' Runs after InitializeComponent because it styles and wires controls that the designer
        ' creates.
        myInit()
    End Sub

    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)
        InitListView()

        ' These list events are wired here rather than with Handles, and each of them ends in
        ' SetButtonsEnabled so the buttons follow the selection.
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

    End Sub

    Private Sub InitListView()
        CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, imgState, True)
        ' Sets up the columns from SubjectListColumn; DispListView and DispListViewItem add
        ' sub-items following the same column list, so the three must stay in step.
        CSubjectContent.ResetListColumns(m_ParameterInfo.SubjectListColumn, lstTitle)
    End Sub
#End Region

#Region "オブジェクトの一覧表示"
    ''' <summary>
    ''' Returns the text for one cell, where intItemNo is a column's ItemNo: 0 is the edit status, 1
    ''' the number and 2 the title, and any other number gives an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objSubjectSetting As CSubjectSetting, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objSubjectSetting.EditFlag)
            Case 1
                ' Pads the number to two digits and appends "*" for the default or a space
                ' otherwise, so every number has the same width; for example, "5" as the default
                ' gives "05*" and "12" otherwise gives "12 ".
                Dim strItem As String = objSubjectSetting.SubjectNo.PadLeft(2, "0")
                If objSubjectSetting.IsDefault(myDefaultSubjectNo) Then
                    strItem = strItem & "*"
                Else
                    strItem = strItem & Space(1)
                End If
                Return strItem
            Case 2
                Return objSubjectSetting.SubjectTitle
            Case Else
                Return ""
        End Select
    End Function

    Private Function GetImageIndex(ByVal objSubjectSetting As CSubjectSetting) As Integer
        Dim ret As Integer = IMAGE_INDEX_NO_ENTRY

        With objSubjectSetting
            ' NotRegistered always shows the no-entry image, even when IsEntry is set. Only flags other
            ' than NotRegistered and Deleted fall back to IsEntry.
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    ret = IMAGE_INDEX_NO_ENTRY
                Case CEnumDefine.EEditFlag.Deleted
                    ret = IMAGE_INDEX_DELETE
                Case Else
                    If .IsEntry() Then
                        ret = IMAGE_INDEX_REGISTED
                    Else
                        ret = IMAGE_INDEX_NO_ENTRY
                    End If
            End Select
        End With

        Return ret
    End Function

    ''' <summary>
    ''' Rebuilds every row from SubjectSettingList in list order and shows a wait cursor meanwhile;
    ''' the default number is read first so the "*" marks reflect it.
    ''' </summary>
    Private Sub DispListView()
        Me.Cursor = Cursors.WaitCursor

        myDefaultSubjectNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo


        With lstTitle
            .BeginUpdate()
            .Items.Clear()
            ' With no sorter, rows stay in the order of SubjectSettingList, which
            ' btnDefaultSetting_Acs_Click relies on when it reselects a row by position after a
            ' rebuild.
            .ListViewItemSorter = Nothing

            For Each objSubjectSetting As CSubjectSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList
                Dim objListViewItem As ListViewItem
                ' The row text is always the status (item 0), so the loop starts at column 1 and
                ' adds a sub-item only for visible columns.
                objListViewItem = .Items.Add(GetItemData(objSubjectSetting, 0), GetImageIndex(objSubjectSetting))
                With objListViewItem
                    Dim intCount As Integer
                    For intCount = 1 To m_ParameterInfo.SubjectListColumn.Count - 1
                        If m_ParameterInfo.SubjectListColumn(intCount).ColumnVisible Then
                            .SubItems.Add(GetItemData(objSubjectSetting, m_ParameterInfo.SubjectListColumn(intCount).ItemNo))
                        End If
                    Next
                    ' Stores the zero-based list index derived from the subject number, so subject
                    ' "03" gets Tag 2; GetObjectIndex reads it back.
                    .Tag = CInt(objSubjectSetting.SubjectNo) - 1
                End With
            Next
            .EndUpdate()
            If .Items.Count > 0 Then
                ' After Items.Clear nothing is selected, so the first row becomes selected
                ' whenever the list has rows.
                If .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End If
        End With

        SetButtonsEnabled()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rewrites the icon and cell texts of one existing row in place, without rebuilding the list.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        With GetObject(GetObjectIndex(objListViewItem))
            With objListViewItem
                .ImageIndex = GetImageIndex(GetObject(GetObjectIndex(objListViewItem)))
                With .SubItems
                    Dim intSubItemIndex As Integer = 0
                    Dim intCount As Integer

                    .Item(intSubItemIndex).Text = GetItemData(GetObject(GetObjectIndex(objListViewItem)), 0)
                    For intCount = 1 To m_ParameterInfo.SubjectListColumn.Count - 1
                        If m_ParameterInfo.SubjectListColumn(intCount).ColumnVisible Then
                            ' Counts only visible columns so each text lands on the same sub-item
                            ' that DispListView created for that column.
                            intSubItemIndex = intSubItemIndex + 1
                            .Item(intSubItemIndex).Text = GetItemData(GetObject(GetObjectIndex(objListViewItem)), m_ParameterInfo.SubjectListColumn(intCount).ItemNo)
                        End If
                    Next
                End With
            End With
        End With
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
    ''' Reads or replaces the entry at a given position in the device's subject list; callers pass
    ''' the index taken from a row's Tag.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CSubjectSetting
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex)
        End Get
        Set(ByVal objSubjectSetting As CSubjectSetting)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex) = objSubjectSetting
        End Set
    End Property

    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CType(intListViewItem.Tag, Integer)
    End Function

    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CSubjectSetting
        Dim intSelectedObjectIndex As Integer

        intSelectedObjectIndex = SelectedObjectIndex(intSelectedIndex)
        If intSelectedObjectIndex < 0 Then Return Nothing
        Return GetObject(intSelectedObjectIndex)
    End Function

    ''' <summary>
    ''' Returns -1 when nothing is selected; intSelectedIndex is a position within the current
    ''' selection, not within the list.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTitle.SelectedItems.Count = 0 Then
            Return -1
        End If

        Return GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
    End Function

#End Region
#Region "操作"

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged


    End Sub

    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The list is filled on Load, when the form's handle exists, rather than in the
        ' constructor.
        DispListView()
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            myOriginalDefaultSubjectNo = .SubjectNo
        End With
    End Sub

    ''' <summary>
    ''' Enables actions by selection size: none enables nothing; one enables Edit, enables Set
    ''' Default unless it is already the default, and enables Delete and Set Default only if
    ''' IsExist; several enable only Delete, and only if some selected entry IsEntry.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)
            Case 1
                Dim objSubjectSetting As CSubjectSetting
                objSubjectSetting = SelectedObject(0)
                SetEnabledEditButton(True)
                SetEnabledDefaultSettingButton(Not objSubjectSetting.IsDefault(myDefaultSubjectNo))
                If objSubjectSetting.IsExist() Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                    ' Turns Set Default back off even if the earlier line enabled it, so an entry
                    ' that does not exist can never become the default.
                    SetEnabledDefaultSettingButton(False)
                End If
            Case Else
                SetEnabledEditButton(False)
                SetEnabledDefaultSettingButton(False)
                SetEnabledDeleteButton(isEnableDeleteButton())
        End Select
    End Sub

    ''' <summary>
    ''' Each of these three helpers keeps the toolbar button, the context-menu item and the main
    ''' view's Edit menu item enabled together.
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
#End Region

#Region "ListViewコントロールイベントプロセス"
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Goes through the Edit button, so a double click opens the editor under the same enabled
        ' state as the button itself.
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub
    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub
#End Region
#Region "ContextMenu操作"
    ''' <summary>
    ''' Context-menu items delegate to their buttons so each action has a single implementation.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub
    Private Sub ctmDefaultSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        btnDefaultSetting_Acs.PerformClick()
    End Sub

#End Region

#Region "ボタン"

#Region "本文消去"
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            Dim intCount As Integer

            For intCount = 0 To lstTitle.SelectedItems.Count - 1
                ' SelectedObject maps the selection position to the data entry through the row's
                ' Tag.
                With SelectedObject(intCount)
                    ' Entries already on the device (Registered, Modified) are marked Deleted. Entries
                    ' added in this session are marked NotRegistered. Deleted and NotRegistered stay unchanged.
                    Select Case .EditFlag
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                            .EditFlag = CEnumDefine.EEditFlag.Deleted
                        Case CEnumDefine.EEditFlag.Appended
                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    End Select

                    ' Every deleted entry also gives up any default marking it had.
                    .SetDefault(False)

                End With

                ' Refreshes the row so its status text and icon show the new flag.
                DispListViewItem(lstTitle.SelectedItems(intCount))
            Next

            SetButtonsEnabled()
            lstTitle.Focus()
            ' Tells the main view that the device data changed so its tree can update.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub
#End Region

#Region "デフォルト設定"
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        Dim intIndex As Integer
        ' Saves the row position before DispListView rebuilds the list and selects the first row,
        ' so the same row can be selected again afterwards.
        intIndex = lstTitle.SelectedIndices(0)

        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            ' The number is taken from the selected subject, whatever the column layout. For
            ' example, "03" becomes 3 and is stored as "3", without padding.
            .SubjectNo = CInt(Me.SelectedObject(0).SubjectNo).ToString()
        End With

        DispListView()
        ' Drops the first-row selection that DispListView made before restoring the saved row.
        lstTitle.SelectedItems.Clear()
        lstTitle.Items(intIndex).Selected = True
        setListViewItemStatus()
        SetButtonsEnabled()
        lstTitle.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
#End Region

#Region "編集"
    ''' <summary>
    ''' Returns the entry at the same index from DeviceDataB02, which serves as the reference for
    ''' deciding whether an edit changed anything.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CSubjectSetting
        Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intIndex)
    End Function
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' The dialog works on copies of the current and reference scan settings, so cancelling
        ' leaves the device data untouched.
        Dim f As New FSubjectEdit(m_ParameterInfo, m_DeviceInfo, Validater.DefDevicePermanentSetting_Scan.SubjectInfoList.SubjectInfo.SubjectTitle)
        Dim intIndex As Integer
        ' Edit is enabled only for a single selection, so the first selected row identifies the
        ' entry.
        intIndex = SelectedObjectIndex(0)
        With f
            .EditIndex = intIndex
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            If .ShowDialog() = DialogResult.OK Then
                Dim objSubjectSetting As CSubjectSetting
                Dim EditFlag_before As CEnumDefine.EEditFlag

                objSubjectSetting = GetObject(intIndex)
                EditFlag_before = GetOriginalInfo(intIndex).EditFlag
                If f.EditScan.SubjectSettingList(intIndex).SubjectTitle.Equals(GetOriginalInfo(intIndex).SubjectTitle) Then
                    ' When the title matches the reference again, the reference flag is restored;
                    ' for example, a Registered title changed and then changed back ends as
                    ' Registered, not Modified.
                    objSubjectSetting.EditFlag = EditFlag_before
                Else
                    ' Registered becomes Modified and NotRegistered becomes Appended. The other flags
                    ' stay as they are.
                    Select Case EditFlag_before
                        Case CEnumDefine.EEditFlag.Registered
                            objSubjectSetting.EditFlag = CEnumDefine.EEditFlag.Modified
                        Case CEnumDefine.EEditFlag.NotRegistered
                            objSubjectSetting.EditFlag = CEnumDefine.EEditFlag.Appended
                    End Select
                End If

                ' Only the title is copied back from the dialog's copy, and the entry is marked as
                ' having content.
                objSubjectSetting.SubjectTitle = f.EditScan.SubjectSettingList(intIndex).SubjectTitle
                objSubjectSetting.IsEntry = True
                DispListViewItem(lstTitle.SelectedItems(0))
            End If
        End With
        SetButtonsEnabled()
        f.Dispose()
        lstTitle.Focus()

        ' Runs whether the dialog was confirmed or cancelled.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
#End Region


    ''' <summary>
    ''' True as soon as any selected row's entry IsEntry; if none does, the function ends without a
    ''' Return and gives False, the Boolean default.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean
        For intCount As Integer = 0 To lstTitle.SelectedItems.Count - 1
            If GetObject(lstTitle.SelectedItems(intCount).Index).IsEntry Then
                Return True
            End If
        Next
    End Function

#End Region

End Class
End Namespace
