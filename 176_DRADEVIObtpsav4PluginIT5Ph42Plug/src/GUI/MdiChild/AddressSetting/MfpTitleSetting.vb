' Shows a device's scan e-mail subject settings in a list view and lets the user edit titles, mark
' entries deleted and choose the default subject. Each change is made to the in-memory DeviceData,
' and the handler then calls m_ParameterInfo.UpdateTree to refresh the tree. DispListView rebuilds
' every row from SubjectSettingList and caches the default subject number in myDefaultSubjectNo.
' It also stores in each row's Tag a list index derived from its SubjectNo, and the other methods
' use that Tag to map rows back to objects. The button handlers change EditFlag, SubjectTitle or
' the default number, redraw the affected rows with DispListViewItem, and then call
' SetButtonsEnabled to bring the buttons and menus in line with the selection.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AddressSetting
Public Class MfpTitleSetting
    Inherits AbstractMfpView

#Region "メンバー変数"
    ''' <summary>
    ''' Indexes into the imgState image list assigned in InitListView; GetImageIndex picks one per
    ''' row: 0 for a registered entry, 1 for a deleted one, 2 for no entry.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

    ''' <summary>
    ''' Created in myInit with the title from m_ParameterInfo and used for the delete confirmation.
    ''' </summary>
    Private myMessageBox As Library.CMessageBox

    ''' <summary>
    ''' Default subject number read from the device data in DispListView; GetItemData and
    ''' SetButtonsEnabled compare each subject against it, so it is only current as of the last
    ''' DispListView call.
    ''' </summary>
    Private myDefaultSubjectNo As String
    ''' <summary>
    ''' Default subject number as it was when the form loaded, captured right after the first
    ''' DispListView.
    ''' </summary>
    Private myOriginalDefaultSubjectNo As String

#End Region

#Region "新しい項目"

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo _
                         , ByVal _DeviceInfo As DataObjectV613.CDevice _
                         , ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()
        ' Runs after InitializeComponent because it styles controls and hooks list events, and
        ' after the base constructor because it reads m_ParameterInfo.
        myInit()

    End Sub

#End Region

#Region "新しい項目"

    ''' <summary>初期化処理</summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        '－－－－ローカル変数の取得
        myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

        '－－－－スタイルの取得
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)

        'メニューのリソース設定
        Library.CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' Columns come from m_ParameterInfo.SubjectListColumn, the same collection DispListView
        ' and DispListViewItem walk when filling rows.
        InitListView()

        '－－－－イベント追加
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' Along with MouseUp above, these make every selection change by mouse or keyboard end in
        ' SetButtonsEnabled.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    Private Sub InitListView()
        '－－－－スタイルの取得
        Library.CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, imgState, True)

        '－－－－項目のリセット
        CSubjectContent.ResetListColumns(m_ParameterInfo.SubjectListColumn, lstTitle)
    End Sub

    ''' <summary>
    ''' Maps a column item number to display text for one subject: 0 is the status message for its
    ''' EditFlag, 1 the number with a default marker, 2 the title, and any other number yields an
    ''' empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objSubjectSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting _
                              , ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0  '－－－－状態
                Return m_ParameterInfo.GetStatusMessage(objSubjectSetting.EditFlag)
            Case 1  '－－－－件名
                ' PadLeft only widens, so SubjectNo "3" becomes "03", giving "03*" when it is the
                ' default and "03 " otherwise, while a longer number is shown unchanged.
                Dim Mark As String = objSubjectSetting.SubjectNo.PadLeft(2, "0"c)
                If objSubjectSetting.IsDefault(myDefaultSubjectNo) Then
                    Mark &= "*"
                Else
                    Mark &= Space(1)
                End If
                Return Mark
            Case 2  '－－－－件名
                Return objSubjectSetting.SubjectTitle
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>１オブジェクトに対する表示イメージを取得する</summary>
    ''' <param name="objSubjectSetting">件名情報</param>
    ''' <returns>イメージ</returns>
    ''' <remarks></remarks>
    Private Function GetImageIndex(ByVal objSubjectSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting) As Integer

        ' Deleted and NotRegistered flags decide the icon before IsEntry is checked, so a cleared entry
        ' never shows as registered.
        Select Case objSubjectSetting.EditFlag
            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return IMAGE_INDEX_DELETE
            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return IMAGE_INDEX_NO_ENTRY
        End Select

        If objSubjectSetting.IsEntry = True Then
            Return IMAGE_INDEX_REGISTED
        Else
            Return IMAGE_INDEX_NO_ENTRY
        End If

    End Function

    ''' <summary>全表示を行う</summary>
    ''' <remarks>Device関係のデータを再取得する</remarks>
    Public Sub DispListView()
        Me.Cursor = Cursors.WaitCursor

        ' Reread first because GetItemData and SetButtonsEnabled below compare each subject
        ' against it.
        myDefaultSubjectNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo

        With lstTitle
            .BeginUpdate()
            ' Clearing also empties the selection, so the check after EndUpdate selects the first
            ' row whenever any rows exist.
            .Items.Clear()
            ' With no sorter the rows stay in SubjectSettingList order.
            .ListViewItemSorter = Nothing

            Dim objSubjectSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
            For Each objSubjectSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList
                ' The first cell is always item 0 (status) whatever the column settings; the loop
                ' starts at column 1 and adds a subitem only for visible columns, and
                ' DispListViewItem must walk the columns the same way.
                With .Items.Add(GetItemData(objSubjectSetting, 0), GetImageIndex(objSubjectSetting))
                    Dim lngNo As Integer
                    For lngNo = 1 To m_ParameterInfo.SubjectListColumn.Count - 1
                        If (m_ParameterInfo.SubjectListColumn.Item(lngNo).ColumnVisible = True) Then
                            .SubItems.Add(GetItemData(objSubjectSetting, m_ParameterInfo.SubjectListColumn.Item(lngNo).ItemNo))
                        End If
                    Next
                    ' The Tag is derived from the number, not the loop position: SubjectNo "3"
                    ' gives Tag 2, so subject N is expected at index N-1 of SubjectSettingList for
                    ' GetObject to find it.
                    .Tag = CInt(objSubjectSetting.SubjectNo) - 1
                End With
            Next
            .EndUpdate()
            If ((.Items.Count > 0) AndAlso (.SelectedItems.Count = 0)) Then
                .Items(0).Selected = True
            End If
        End With
        ' Buttons are recomputed against the new selection and the reread default number.
        SetButtonsEnabled()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Redraws one existing row in place from the object found through its Tag; it rewrites the
    ''' icon and texts but adds no subitems, so the row must have been built by DispListView with
    ''' the same visible columns.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objSubjectSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting _
                        = Me.GetObject(GetObjectIndex(objListViewItem))

        objListViewItem.ImageIndex = GetImageIndex(objSubjectSetting)
        With objListViewItem.SubItems
            Dim lngNo As Integer
            ' Col counts only visible columns, so it hits the same subitem positions DispListView
            ' created; with column 1 hidden and column 2 visible, column 2's text goes into
            ' subitem 1.
            Dim Col As Integer = 0
            .Item(Col).Text = GetItemData(objSubjectSetting, 0)
            For lngNo = 1 To m_ParameterInfo.SubjectListColumn.Count - 1
                If m_ParameterInfo.SubjectListColumn.Item(lngNo).ColumnVisible = True Then
                    Col += 1
                    .Item(Col).Text = GetItemData(objSubjectSetting, m_ParameterInfo.SubjectListColumn.Item(lngNo).ItemNo)
                End If
            Next
        End With
    End Sub


    ''' <summary>
    ''' Reads or replaces an entry of the live SubjectSettingList by list index, the value kept in
    ''' each row's Tag.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex)
        End Get
        Set(ByVal value As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex) = value
        End Set
    End Property

    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Returns the list index that DispListView stored in the row's Tag.
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>選択中のオブジェクトを取得する</summary>
    ''' <param name="intSelectedIndex">選択中オブジェクトの個数番目（０開始）</param>
    ''' <returns>選択オブジェクト</returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        Dim intSubjectSetting As Integer = SelectedObjectIndex(intSelectedIndex)
        ' SelectedObjectIndex returns -1 for an empty selection, which becomes Nothing here.
        If (intSubjectSetting < 0) Then
            Return Nothing
        End If

        Return Me.GetObject(intSubjectSetting)
    End Function

    ''' <summary>選択中のオブジェクトのIndexを取得する</summary>
    ''' <param name="intSelectedIndex">選択中オブジェクトの個数番目（０開始）</param>
    ''' <returns>選択オブジェクトのIndex</returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If (lstTitle.SelectedItems.Count = 0) Then
            Return -1
        End If

        ' intSelectedIndex counts within the selection, not the whole list, so 0 is the first
        ' selected row.
        Return Me.GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
    End Function

#End Region

#Region "イベント"

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DispListView()

        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            ' Taken after DispListView; later changes from btnDefaultSetting_Acs_Click leave this
            ' value as it was at load.
            myOriginalDefaultSubjectNo = .SubjectNo
        End With
    End Sub

    ''' <summary>
    ''' Enables commands by selection size: none disables all three; one enables edit, enables
    ''' set-default unless the row is already the default, and enables delete only if IsExist, which
    ''' otherwise also forces set-default off; several disable edit and set-default and leave delete
    ''' to isEnableDeleteButton.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)
            Case 1
                Dim objSubject As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting = SelectedObject(0)
                SetEnabledEditButton(True)
                SetEnabledDefaultSettingButton(Not objSubject.IsDefault(myDefaultSubjectNo))

                If objSubject.IsExist = True Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                    SetEnabledDefaultSettingButton(False)
                End If
            Case Else
                SetEnabledEditButton(False)
                SetEnabledDefaultSettingButton(False)
                SetEnabledDeleteButton(isEnableDeleteButton)
        End Select
    End Sub

    ''' <summary>
    ''' Each of these three setters updates the form button, its context menu item and the matching
    ''' menu item on the main device view together, so all three always agree.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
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

    Private Sub lstTitle_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Routes the double-click through the edit button so it runs the same handler, then
        ' recomputes the buttons.
        btnEdit_AcsD.PerformClick()

        SetButtonsEnabled()
    End Sub
    Private Sub lstTitle_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub
    Private Sub lstTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Context menu items forward to the form buttons so each command is handled in one place.
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmDefaultSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        btnDefaultSetting_Acs.PerformClick()
    End Sub

    Private Sub btnDelete_Acs_Click(ByVal pobjSender As System.Object, ByVal pobjEvents As System.EventArgs) Handles btnDelete_Acs.Click
        ' Any answer but Yes leaves every selected subject untouched.
        If (myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes) Then
            Exit Sub
        End If

        Dim lngIndex As Integer
        Dim objSubjectSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        For lngIndex = 0 To lstTitle.SelectedItems.Count - 1
            ' Each selected row is resolved to its subject through the row's Tag.
            objSubjectSetting = SelectedObject(lngIndex)

            ' Deleting repeatedly is idempotent because Deleted and NotRegistered fall through
            ' unchanged. A saved entry (Registered or Modified) becomes Deleted. An appended entry
            ' becomes NotRegistered.
            Select Case objSubjectSetting.EditFlag
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    objSubjectSetting.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                    objSubjectSetting.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case Else
                    'In Case of CEnumDefine.EEditFlag.Deleted or NotRegistered, Do Nothing
            End Select

            ' Called for every selected subject, whatever flag it had.
            objSubjectSetting.SetDefault(False)
            ' Only this row is redrawn, so its icon and status text show the new flag.
            DispListViewItem(lstTitle.SelectedItems.Item(lngIndex))
        Next

        SetButtonsEnabled()
        lstTitle.Focus()

        ' Passes the changed device data to the tree; each handler in this form calls it with the
        ' same three False arguments.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    Private Sub btnDefaultSetting_Acs_Click(ByVal pobjSender As System.Object, ByVal pobjEvents As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        ' The row position is saved first because DispListView clears and rebuilds all rows,
        ' dropping the selection, and the same position is selected again afterwards.
        Dim strIndex As Integer = lstTitle.SelectedIndices.Item(0)

        ' The number is taken from the selected subject's SubjectNo. CInt drops any leading
        ' zeros, so "03" becomes 3 and is stored as "3". A row already
        ' marked "*" never gets here, because the button is disabled for the current default.
        m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo = CInt(SelectedObject(0).SubjectNo).ToString

        ' Rebuilds the rows so the "*" marker moves to the new default and myDefaultSubjectNo is
        ' reread.
        DispListView()

        ' DispListView has already selected the first row, so that selection is cleared before the
        ' saved row is selected.
        lstTitle.SelectedItems.Clear()
        lstTitle.Items.Item(strIndex).Selected = True

        setListViewItemStatus()

        SetButtonsEnabled()
        lstTitle.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        ' Same index into the DeviceDataB02 subject list, which btnEdit_AcsD_Click compares
        ' against to decide the flag.
        Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intIndex)
    End Function

    Private Sub btnEdit_AcsD_Click(ByVal pobjSender As System.Object, ByVal pobjEvents As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim objMyForm As New Setting.Address.SubjectContext.FSubjectEdit(m_ParameterInfo, m_DeviceInfo _
                                                                        , DefDevicePermanentSetting_Scan.SubjectInfoList.SubjectInfo.SubjectTitle)

        Dim lngIndex As Integer = SelectedObjectIndex(0)

        ' The dialog receives copies of both the working and the DeviceDataB02 scan settings, so
        ' the device data changes only if OK is returned and the title is copied back below.
        objMyForm.EditIndex = lngIndex
        objMyForm.EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
        objMyForm.OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy

        If (objMyForm.ShowDialog() = DialogResult.OK) Then

            Dim objSubjectSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting = Me.GetObject(lngIndex)
            ' The flag is read from the DeviceDataB02 entry, not from the working object.
            Dim lblFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag = GetOriginalInfo(lngIndex).EditFlag

            ' If the title matches the value in DeviceDataB02, the stored flag is restored, so
            ' editing back to the original undoes a change. Otherwise Registered becomes Modified and
            ' NotRegistered becomes Appended. Any other flag keeps its current value.
            If (objMyForm.EditScan.SubjectSettingList(lngIndex).SubjectTitle.Equals(GetOriginalInfo(lngIndex).SubjectTitle)) Then
                objSubjectSetting.EditFlag = lblFlag
            Else

                Select Case lblFlag

                    Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                        objSubjectSetting.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        objSubjectSetting.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended

                End Select
            End If

            ' The title is copied from the dialog's copy into the working object; IsEntry becomes
            ' True even when the title matches the original, so the row gets the registered icon
            ' unless its flag is Deleted or NotRegistered.
            objSubjectSetting.SubjectTitle = objMyForm.EditScan.SubjectSettingList(lngIndex).SubjectTitle
            objSubjectSetting.IsEntry = True

            DispListViewItem(lstTitle.SelectedItems.Item(0))
        End If

        SetButtonsEnabled()
        objMyForm.Dispose()

        lstTitle.Focus()

        ' Reached whether or not the dialog returned OK, so the tree is refreshed even after
        ' Cancel.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>削除可能かチェックを行う</summary>
    ''' <returns>削除ボタンの状態</returns>
    ''' <remarks></remarks>
    Private Function isEnableDeleteButton() As Boolean
        Dim i As Integer
        ' Returns True as soon as any selected row's subject has IsEntry set, and False for an
        ' empty selection; each subject is looked up by the row's position in the list view.
        For i = 0 To lstTitle.SelectedItems.Count - 1
            If (GetObject(lstTitle.SelectedItems(i).Index).IsEntry = True) Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

    ''' <summary>
    ''' Draws each row's state again (its edit state and the default mark), after the default
    ''' changed.
    ''' </summary>
    Private Sub setListViewItemStatus()
        ' Each row is redrawn in place, so no rows are added or removed and the selection is kept.
        For Each objListViewItem As ListViewItem In Me.lstTitle.Items
            Me.DispListViewItem(objListViewItem)
        Next
    End Sub

End Class
End Namespace
