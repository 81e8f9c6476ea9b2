' Shows the device's scan e-mail body texts in a list view and lets the user edit them, delete
' them or mark one as the default, changing the working device data in place. DispListView builds
' one row per ContentSettingList entry and stores ContentNo minus one in each row's Tag. GetObject
' then uses that Tag as the list index, so every row action goes through this mapping. The default
' number is held in myDefaultContentNo, which is read from the e-mail send settings on each
' rebuild and drives both the asterisk mark and the default button. The edit, delete and default
' actions each end by refreshing the buttons and the device tree through UpdateTree.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.SubjectContext
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library.CFormUtility
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Resources
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library

Namespace GUI.MdiChild.AddressSetting
Partial Public Class MfpTextSetting
    Inherits AbstractMfpView

#Region " プライベート定数 "
    ''' <summary>
    ''' Image indices that GetImageIndex gives to rows.
    ''' </summary>
    Const IMAGE_INDEX_REGISTED As Integer = 0
    Const IMAGE_INDEX_DELETE As Integer = 1
    Const IMAGE_INDEX_NO_ENTRY As Integer = 2
#End Region

#Region " プライベート変数 "
    ''' <summary>
    ''' Created in myInit with the title from the parameter info, and used to confirm deletions.
    ''' </summary>
    Private myMessageBox As CMessageBox

    ''' <summary>
    ''' Content number of the default text, reloaded from the e-mail send settings on every
    ''' DispListView; GetItemData and SetButtonsEnabled compare each row against it through
    ''' IsDefault.
    ''' </summary>
    Private myDefaultContentNo As String
    ''' <summary>
    ''' Snapshot taken once on Load, after the first list build.
    ''' </summary>
    Private myOriginalDefaultContentNo As String
#End Region

#Region " コンストラクタ "

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV41.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call Me.myInit()
    End Sub

#End Region

    ''' <summary>
    ''' Runs once from the constructor, after InitializeComponent, because it styles and wires
    ''' controls that are created there. The list handlers are attached here with AddHandler rather
    ''' than Handles, and each of them ends in SetButtonsEnabled.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        Call SetControlStyle(Me, ToolTip1)
        Call SetResourceContext(Me, EditContextMenu)
        Call Me.InitListView()

        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    Private Sub InitListView()
        Call SetListViewStyle(Me.lstTitle, Me.EditContextMenu, Me.imgState, True)
        ' Columns come from ContentListColumn, the same list that DispListView and
        ' DispListViewItem walk, so headers and sub-items stay aligned.
        Call CSubjectContent.ResetListColumns(Me.m_ParameterInfo.ContentListColumn, Me.lstTitle)
    End Sub

    ''' <summary>
    ''' Returns the cell text for a column ItemNo: 0 gives the status, 1 the number, 2 the body, and
    ''' any other value an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objContentSetting As CContentSetting, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0              '状態
                Return m_ParameterInfo.GetStatusMessage(objContentSetting.EditFlag)
            Case 1
                Dim wCurrent As String
                ' For example, ContentNo "3" becomes "03*" when it is the default and "03 "
                ' otherwise, and the trailing space keeps the width equal; a number with two or
                ' more digits is not padded.
                wCurrent = objContentSetting.ContentNo.PadLeft(2, "0"c)
                If objContentSetting.IsDefault(myDefaultContentNo) Then
                    wCurrent &= "*"
                Else
                    wCurrent &= Space(1)
                End If
                Return wCurrent
            Case 2
                Return objContentSetting.Content
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' NotRegistered shows the no-entry image and Deleted the delete image; any other flag shows
    ''' the registered image when IsEntry is True and the no-entry image otherwise.
    ''' </summary>
    Private Function GetImageIndex(ByVal objContentSetting As CContentSetting) As Integer
        Dim blnIsEntry As Boolean = True
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        With objContentSetting
            Select Case .EditFlag
                Case EEditFlag.NotRegistered
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    intImageIndex = IMAGE_INDEX_DELETE
                Case Else
                    Select Case .IsEntry
                        Case False
                            intImageIndex = IMAGE_INDEX_NO_ENTRY
                        ' blnIsEntry is set to True and never changed, so this branch matches
                        ' IsEntry True.
                        Case blnIsEntry
                            intImageIndex = IMAGE_INDEX_REGISTED
                    End Select
            End Select
        End With

        Return intImageIndex
    End Function

    ''' <summary>
    ''' Rebuilds every row from scratch, so callers that need the selection kept must save and
    ''' restore it, as the default button does.
    ''' </summary>
    Public Sub DispListView()
        Me.Cursor = Cursors.WaitCursor

        myDefaultContentNo = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo
        With Me.lstTitle
            .BeginUpdate()
            .Items.Clear()
            ' The sorter is cleared so rows stay in ContentSettingList order.
            .ListViewItemSorter = Nothing
            Dim objContentSetting As CContentSetting
            For Each objContentSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList
                Dim currentItem As ListViewItem = .Items.Add(GetItemData(objContentSetting, 0), GetImageIndex(objContentSetting))
                Dim i As Integer
                With currentItem
                    ' Column 0 is already the item text, so sub-items start at 1, and only visible
                    ' columns get one, which matches the headers.
                    For i = 1 To m_ParameterInfo.ContentListColumn.Count - 1
                        If m_ParameterInfo.ContentListColumn(i).ColumnVisible Then
                            .SubItems.Add(GetItemData(objContentSetting, m_ParameterInfo.ContentListColumn(i).ItemNo))
                        End If
                    Next
                    ' Tag holds the list position: ContentNo "3" gives Tag 2, and GetObject(2)
                    ' reads ContentSettingList item 2, so the code relies on entry n having
                    ' ContentNo n+1.
                    .Tag = CInt(objContentSetting.ContentNo) - 1
                End With
            Next
            .EndUpdate()
            ' After a rebuild nothing is selected, so the first row is selected and the buttons
            ' are set to match it.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With
        SetButtonsEnabled()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes an existing row in place and expects it to already have one sub-item per visible
    ''' column, as DispListView created them.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim intSubItemIndex As Integer
        Dim intListViewIndex As Integer

        Dim objContentSetting As CContentSetting = Me.GetObject(GetObjectIndex(objListViewItem))
        With objListViewItem
            .ImageIndex = Me.GetImageIndex(objContentSetting)
            With .SubItems
                ' intListViewIndex counts only visible columns, so it follows the sub-item
                ' positions, which skip hidden columns.
                intListViewIndex = 0
                .Item(intListViewIndex).Text = GetItemData(objContentSetting, 0)
                Dim i As Integer
                For i = 1 To m_ParameterInfo.ContentListColumn.Count - 1
                    If m_ParameterInfo.ContentListColumn(i).ColumnVisible Then
                        intListViewIndex += 1
                        .Item(intListViewIndex).Text = GetItemData(objContentSetting, m_ParameterInfo.ContentListColumn(i).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Reads and writes the working device data list directly; the index is a row's Tag value.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CContentSetting
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(intObjectIndex)
        End Get
        Set(ByVal Value As CContentSetting)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(intObjectIndex) = Value
        End Set
    End Property

    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CContentSetting
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return Me.GetObject(intObjectIndex)
        End If
    End Function

    ''' <summary>
    ''' Returns -1 when nothing is selected; otherwise intSelectedIndex must be below the selection
    ''' count.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If Me.lstTitle.SelectedItems.Count = 0 Then Return -1
        Return GetObjectIndex(Me.lstTitle.SelectedItems(intSelectedIndex))
    End Function

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call DispListView()
        ' Taken after DispListView, so it holds the default number as loaded.
        myOriginalDefaultContentNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo
    End Sub

    ''' <summary>
    ''' Draws each row's state again (its edit state and the default mark), after the default text
    ''' changed.
    ''' </summary>
    Private Sub setListViewItemStatus()
        For Each objListViewItem As ListViewItem In Me.lstTitle.Items
            Me.DispListViewItem(objListViewItem)
        Next
    End Sub

    ''' <summary>
    ''' With no rows selected, all three actions are off. With one row, edit is on, default is on
    ''' unless that row is already the default, and both delete and default are off when the entry
    ''' does not exist. With several rows, only delete may be on, and only if a selected entry has
    ''' IsEntry set.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)
            Case 1
                Dim objContentEmailSetting As CContentSetting
                objContentEmailSetting = Me.SelectedObject(0)
                SetEnabledEditButton(True)
                SetEnabledDefaultSettingButton(Not objContentEmailSetting.IsDefault(myDefaultContentNo))
                If objContentEmailSetting.IsExist Then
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
    ''' Each of these setters keeps the button, the context-menu item and the device view's menu
    ''' item in step.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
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

    ''' <summary>
    ''' Opens the editor for the double-clicked row, then checks the buttons again.
    ''' </summary>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.btnEdit_AcsD.PerformClick()
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Context-menu items only forward to the matching button's Click handler.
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

    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Nothing changes unless the user answers Yes.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then
            Return
        End If

        Dim i As Integer
        For i = 0 To lstTitle.SelectedItems.Count - 1
            Dim objContentSetting As CContentSetting
            objContentSetting = SelectedObject(i)
            With objContentSetting
                ' Saved entries become Deleted, and unsaved or failed entries fall back to
                ' NotRegistered; any other flag is kept. Every selected entry also loses its
                ' default mark.
                Select Case .EditFlag
                    Case EEditFlag.Modified, EEditFlag.Registered
                        .EditFlag = EEditFlag.Deleted
                    Case EEditFlag.Appended
                        .EditFlag = EEditFlag.NotRegistered
                    Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                        .EditFlag = EEditFlag.NotRegistered
                End Select
                .SetDefault(False)
            End With
            ' Rows are redrawn one by one, and the selection is not rebuilt.
            Me.DispListViewItem(lstTitle.SelectedItems(i))
        Next i
        SetButtonsEnabled()
        lstTitle.Focus()
        ' ツリー情報を更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        ' Saved before DispListView, which clears the list and selects row 0, so the user's row
        ' can be selected again afterwards.
        Dim intItemIndex As Integer = lstTitle.SelectedIndices.Item(0)
        With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            ' The number is read from the selected body, whatever the column layout. For example,
            ' "03" gives 3, and ContentNo is stored as "3" without the leading zero.
            .ContentNo = CInt(Me.SelectedObject(0).ContentNo).ToString()
        End With
        ' The rebuild loads the new default into myDefaultContentNo before the rows are redrawn.
        Me.DispListView()
        lstTitle.SelectedItems.Clear()
        lstTitle.Items(intItemIndex).Selected = True
        Me.setListViewItemStatus()
        Me.SetButtonsEnabled()
        lstTitle.Focus()
        ' ツリー情報を更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Reads the same list position from DeviceDataB02, which serves as the baseline for judging
    ''' edits.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CContentSetting
        Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(intIndex)
    End Function

    ''' <summary>
    ''' The dialog gets copies of both Scan sets, so the working data changes only when it returns
    ''' OK.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim frmSetting As New FContentEdit(m_ParameterInfo, m_DeviceInfo, DefDevicePermanentSetting_Scan.ContentInfoList.ContentInfo.Content)
        Dim index As Integer = SelectedObjectIndex(0)
        Dim Original As EEditFlag
        With frmSetting
            .EditIndex = index
            .EditScan = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
            .OriginalScan = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                With GetObject(index)
                    Dim blnEquals As Boolean

                    Original = GetOriginalInfo(index).EditFlag
                    ' The edited text is compared with the baseline, not with the working value.
                    ' Editing back to the baseline text restores the baseline flag, so a Modified
                    ' entry returns to Registered.
                    blnEquals = frmSetting.EditScan.ContentSettingList.Item(index).Content.Equals(GetOriginalInfo(index).Content)

                    If blnEquals Then
                        ' 編集フラグを戻す
                        .EditFlag = Original
                    Else
                        ' Changed text turns a Registered baseline into Modified and a
                        ' NotRegistered baseline into Appended; any other baseline flag leaves the
                        ' current flag as it is.
                        Select Case Original
                            Case EEditFlag.Registered
                                .EditFlag = EEditFlag.Modified
                            Case EEditFlag.NotRegistered
                                .EditFlag = EEditFlag.Appended
                        End Select
                    End If

                    .Content = frmSetting.EditScan.ContentSettingList.Item(index).Content
                    ' Any confirmed edit makes the row an entry, which shows the registered image
                    ' unless the entry is flagged NotRegistered or Deleted.
                    .IsEntry = True
                    Me.DispListViewItem(lstTitle.SelectedItems(0))
                End With
            End If
        End With
        Me.SetButtonsEnabled()
        ' Disposed explicitly because a form shown with ShowDialog is not disposed when it closes.
        frmSetting.Dispose()
        lstTitle.Focus()
        ' ツリー情報を更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Returns True as soon as one selected row's entry has IsEntry set.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean
        Dim intCnt As Integer
        For intCnt = 0 To lstTitle.SelectedItems.Count - 1
            If GetObject(lstTitle.SelectedItems(intCnt).Index).IsEntry Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
End Namespace
