' Lists a device's scan-to-email body texts in lstTitle and lets the user edit, delete or make one
' the default, writing the changes directly into m_DeviceInfo's ContentSettingList and the default
' ContentNo. Each row's Tag holds a list index, which GetObject uses to find the row's setting
' again. DispListView rebuilds all rows; DispListViewItem then refreshes single rows in place,
' filling visible columns in the same order. Each confirmed change ends with SetButtonsEnabled and
' UpdateTree. SetButtonsEnabled keeps the buttons, the context menu and the parent form's Edit
' menu in step with the selection.
Namespace GUI.MdiChild.AddressSetting
Public Class MfpTextSetting
    Inherits AbstractMfpView

#Region "Define"
    ''' <summary>
    ''' Indices into the imgState image list that GetImageIndex picks for each row: registered,
    ''' deleted and not registered.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0       '登録
    Private Const IMAGE_INDEX_DELETE As Integer = 1         '削除
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2       '未登録
#End Region

#Region "Field"
    '090409 MessageBox Title for Dialog
    Private myMessageBox As Library.CMessageBox
    '2009/09/16 デフォルト本文№
    Private myDefaultContentNo As String
    '{20101117}
    Private myOriginalDefaultContentNo As String
#End Region

    ''' <summary>
    ''' The base constructor runs first because myInit reads m_ParameterInfo, and
    ''' InitializeComponent runs before myInit because myInit styles and wires the controls it
    ''' creates.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
        ByVal _DeviceInfo As DataObjectV34.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

    Private Sub myInit()
        ' Dialogs shown through myMessageBox carry the title taken from the parameter info.
        myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)
        'CHANGE_END 2009/04/00 MessageTitleChange for each Prefecture
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
        Library.CFormUtility.SetResourceContext(Me, EditContextMenu)

        'Listview初期化
        InitListView()

        ' Both mouse and key releases re-evaluate the buttons because the selection can change
        ' through either; a double-click opens the editor.
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    Private Sub InitListView()
        Library.CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, imgState, True)

        ' Columns come from ContentListColumn, and DispListView and DispListViewItem fill
        ' sub-items in the same column order, so all three must agree on which columns are
        ' visible.
        Utility.CSubjectContent.ResetListColumns(m_ParameterInfo.ContentListColumn, lstTitle)
    End Sub

    ''' <summary>
    ''' Returns the cell text for one field of a setting: 0 is the edit-status message, 1 the
    ''' number, 2 the body text, and any other value an empty string. For the number, ContentNo is
    ''' left-padded to two digits and followed by a star when it is the default, otherwise a space.
    ''' So ContentNo "3" as the default gives "03*", and "12" that is not the default gives "12 ".
    ''' myDefaultContentNo must already be set by DispListView.
    ''' </summary>
    Private Function GetItemData(ByVal objContentSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting, _
         ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                '2014/08/06 cloneの代わりにヘルパーを使う
                Return m_ParameterInfo.GetStatusMessage(objContentSetting.EditFlag)
            Case 1
                '2009/09/16
                '{20101117}
                Dim strContentNoStar As String = objContentSetting.ContentNo.PadLeft(2, "0"c)
                If objContentSetting.IsDefault(myDefaultContentNo) Then
                    strContentNoStar &= "*"
                Else
                    strContentNoStar &= Space(1)
                End If
                Return strContentNoStar
            Case 2
                Return objContentSetting.Content
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' NotRegistered and Deleted flags map directly to icons; any other flag shows the registered
    ''' icon only when IsEntry is set, and the not-registered icon otherwise.
    ''' </summary>
    Private Function GetImageIndex(ByVal objContentSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting) As Integer
        With objContentSetting
            Select Case .EditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return IMAGE_INDEX_NO_ENTRY
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return IMAGE_INDEX_DELETE
                Case Else
                    If .IsEntry Then
                        Return IMAGE_INDEX_REGISTED
                    Else
                        Return IMAGE_INDEX_NO_ENTRY
                    End If
            End Select
        End With
    End Function

    ''' <summary>
    ''' Rebuilds every row from ContentSettingList in list order, with the sorter removed so the
    ''' rows keep that order. The default number is read first because GetItemData compares each
    ''' setting against it.
    ''' </summary>
    Private Sub DispListView()

        'ADD START 2009/09/10
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        'ADD END   2009/09/10

        '090911 本文二桁対応

        Dim intCount As Integer
        Dim objListItem As ListViewItem
        Dim objContentSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting
        '2009/09/16
        myDefaultContentNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo
        With lstTitle
            .BeginUpdate()
            .Items.Clear()
            '<< 2014/08/06 これでソートは切れるのですね?
            .ListViewItemSorter = Nothing
            '>> 2014/08/06
            For Each objContentSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList
                ' Column 0 is the item text itself, so the loop below starts at 1 and adds a
                ' sub-item only for each visible column.
                objListItem = .Items.Add(GetItemData(objContentSetting, 0), GetImageIndex(objContentSetting))
                ' The Tag set below is ContentNo minus one, and GetObject later uses it as the
                ' list index; for example, ContentNo "03" gives Tag 2. This expects setting n to
                ' sit at position n-1 of the list.
                With objListItem
                    For intCount = 1 To m_ParameterInfo.ContentListColumn.Count - 1
                        If m_ParameterInfo.ContentListColumn(intCount).ColumnVisible Then
                            .SubItems.Add(GetItemData(objContentSetting, m_ParameterInfo.ContentListColumn(intCount).ItemNo))
                        End If
                    Next
                    'Add 2007/08/02
                    .Tag = CInt(objContentSetting.ContentNo) - 1
                End With
            Next
            .EndUpdate()

            'Add 2007/08/06
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                ' Items.Clear empties the selection, so after a rebuild the first row is selected
                ' whenever the list is not empty.
                .Items(0).Selected = True
            End If
        End With

        ' Runs after the selection is set, so the buttons match the new selection.
        SetButtonsEnabled()

        'ADD START 2009/09/10
        Me.Cursor = Windows.Forms.Cursors.Default
        'ADD END   2009/09/10

    End Sub

    ''' <summary>
    ''' Refreshes one existing row in place from the setting found through the row's Tag.
    ''' intSubItemNo advances only for visible columns, matching the sub-items DispListView created,
    ''' so column visibility must not change between the rebuild and this call.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim intCount As Integer
        Dim intSubItemNo As Integer
        Dim objContentSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting

        objContentSetting = GetObject(GetObjectIndex(objListViewItem))
        With objListViewItem

            .ImageIndex = GetImageIndex(objContentSetting)
            With .SubItems
                intSubItemNo = 0
                .Item(intSubItemNo).Text = GetItemData(objContentSetting, 0)

                For intCount = 1 To m_ParameterInfo.ContentListColumn.Count - 1
                    If m_ParameterInfo.ContentListColumn(intCount).ColumnVisible Then
                        intSubItemNo += 1
                        .Item(intSubItemNo).Text = GetItemData(objContentSetting, m_ParameterInfo.ContentListColumn(intCount).ItemNo)
                    End If
                Next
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
    ''' Reads or replaces the entry at that position of the device's ContentSettingList; callers
    ''' pass a row's Tag value.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Turns a row's Tag back into the list index; in this class the Tag is set only by
    ''' DispListView.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CType(intListViewItem.Tag, Integer)
    End Function

    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting
        Dim Index As Integer
        Index = SelectedObjectIndex(intSelectedIndex)
        If Index < 0 Then Return Nothing
        Return GetObject(Index)
    End Function

    ''' <summary>
    ''' Returns -1 when nothing is selected, and SelectedObject then returns Nothing;
    ''' intSelectedIndex counts within the selected rows and must be below their count.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTitle.SelectedItems.Count = 0 Then Return -1
        Return GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
    End Function

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub
    ''' <summary>
    ''' The rows are built first, and then the default body number as loaded is kept in
    ''' myOriginalDefaultContentNo before any default change can replace it.
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DispListView()
        '{20101117}
        'DEFAULT本文IDの値の退避
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            myOriginalDefaultContentNo = .ContentNo
        End With
    End Sub

    '2014/08/06 Private → Public
    Public Sub SetButtonsEnabled()
        ' With one row selected, Edit is on, and Set Default is on unless that row is already the
        ' default; if the row's IsExist is false, both Delete and Set Default are off. With
        ' several rows selected, only Delete can be on, and only when isEnableDeleteButton finds a
        ' selected entry.
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)
            Case 1
                Dim objContentSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting

                objContentSetting = SelectedObject(0)

                SetEnabledEditButton(True)
                SetEnabledDefaultSettingButton(Not objContentSetting.IsDefault(myDefaultContentNo))
                If objContentSetting.IsExist Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                    SetEnabledDefaultSettingButton(False)
                End If
            Case Else
                SetEnabledEditButton(False)
                SetEnabledDefaultSettingButton(False)
                SetEnabledDeleteButton(isEnableDeleteButton())
        End Select
    End Sub

    ''' <summary>
    ''' Each of these three setters keeps the form button, its context-menu item and the matching
    ''' Edit menu item of the parent view in the same state.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        'Add 2007/07/26 to set Enabled of Menu-item of Mdi-Parent
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        'Add 2007/07/26 to set Enabled of Menu-item of Mdi-Parent
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        btnDefaultSetting_Acs.Enabled = bEnabled
        ctmDefaultSetting.Enabled = bEnabled
        'Add 2007/07/26 to set Enabled of Menu-item of Mdi-Parent
        Me.m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub

    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs the same handler as the Edit button, then refreshes the buttons again after the
        ' dialog closes.
        btnEdit_AcsD.PerformClick()
        'Add 2007/08/22 to Refresh Buttons when EditButton be cliked.
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' The context-menu items forward to the buttons, so each action's logic lives only in the
        ' button handlers.
        btnEdit_AcsD.PerformClick()
    End Sub
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub
    Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        btnDefaultSetting_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs only after a Yes confirmation. Each selected setting then gets its deleted state, loses
    ''' its default mark and has its row redrawn.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click


        Dim intCount As Integer
        Dim objItemData As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting

        '090409 MessageBox Title for Dialog
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = System.Windows.Forms.DialogResult.Yes Then
        'CHANGE_END 2009/04/00 MessageTitleChange for each Prefecture

            For intCount = 0 To lstTitle.SelectedItems.Count - 1
                objItemData = SelectedObject(intCount)

                ' Modified or Registered become Deleted, Appended goes back to NotRegistered and
                ' NotRegistered stays; any other flag is left as it is.
                Select Case objItemData.EditFlag
                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified _
                        , DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                        objItemData.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                        objItemData.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered _
                        , DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        objItemData.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select

                'ADD 2007/12/10 Change Default Flag to default Content then Delete it.
                objItemData.SetDefault(False)
                'END ADD 2007/12/10

                DispListViewItem(lstTitle.SelectedItems(intCount))
            Next

            'ボタンの有効無効を設定する
            SetButtonsEnabled()

            'ADD 2007/08/31 to set focus to lstTitle,for STOP Focus-transfaring to Drop-down in DeviveTree
            lstTitle.Focus()
            'END ADD 2007/08/31
            'Add 2007/08/09 Update TreeNode (to Refresh color and Text)
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If

    End Sub

    ''' <summary>
    ''' Makes the selected body the default for scan-to-email. SelectedIndices(0) relies on the
    ''' button being enabled only when exactly one row is selected.
    ''' </summary>
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        ' The row position is kept before DispListView runs, because DispListView clears the list
        ' and selects row 0; keeping it lets the same row be selected again afterwards.
        Dim intIndex As Integer = lstTitle.SelectedIndices(0)
        ' The number is read from the selected body. For example, "03" becomes "3", which drops
        ' the leading zero.
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email

            '090911 本文二桁対応 IF接続造り直し
            '091104 先頭0削除
            .ContentNo = CInt(Me.SelectedObject(0).ContentNo).ToString
        End With

        'Modify 2007/07/31
        DispListView()
        'Add 2007/08/06
        lstTitle.SelectedItems.Clear()
        ' The same position still points at the same setting because the rebuild keeps the list
        ' order and the row count.
        lstTitle.Items(intIndex).Selected = True
        'END ADD 2007/08/06

        '{20101117}
        setListViewItemStatus()
        'ボタンの有効無効を設定する
        SetButtonsEnabled()

        'ADD 2007/08/31 to set focus to lstTitle, for STOP Focus-transfaring to Drop-down in DeviveTree
        lstTitle.Focus()
        'END ADD 2007/08/31

        'Add 2007/08/09 Update TreeNode (to Refresh color and Text)
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    '{20101117}
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting

        ' The entry at the same index in DeviceDataB02 is the baseline that btnEdit_AcsD_Click
        ' compares edits against.
        Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intIndex)


    End Function

    ''' <summary>
    ''' Opens FContentEdit for the first selected row, passing both the current scan settings and
    ''' the DeviceDataB02 scan settings. On OK, only the edited body text at that index is taken
    ''' back from the dialog, IsEntry is set and the row is redrawn; the buttons and the tree are
    ''' refreshed even when the dialog is cancelled.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        Dim fdlg As New GUI.Setting.Address.SubjectContext.FContentEdit(m_ParameterInfo, m_DeviceInfo, _
                                                                        Define.Validater. _
                                                                        DefDevicePermanentSetting_Scan. _
                                                                        ContentInfoList.ContentInfo.Content _
                                                                        )

        ' This is -1 when nothing is selected; Edit is enabled only when exactly one row is
        ' selected.
        Dim index As Integer = SelectedObjectIndex(0) 'Scan
        Dim intOrgEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        With fdlg

            .EditIndex = index
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
            '{20101117}
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                With GetObject(index)
                    '{20101117}
                    intOrgEditFlag = GetOriginalInfo(index).EditFlag
                    ' Equal text restores the baseline flag, so a Registered body changed from "A"
                    ' to "B" and back to "A" ends up Registered again, not Modified. Different
                    ' text turns Registered into Modified and NotRegistered into Appended; any
                    ' other baseline flag leaves the current flag unchanged.
                    If fdlg.EditScan.ContentSettingList(index).Content.Equals(GetOriginalInfo(index).Content) Then
                        .EditFlag = intOrgEditFlag
                    Else


                        Select Case intOrgEditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                        End Select
                    End If
                    .Content = fdlg.EditScan.ContentSettingList(index).Content
                    .IsEntry = True
                End With
                '{20101117}
                DispListViewItem(lstTitle.SelectedItems(0))
            End If

            'End Modify 2007/08/04


        End With

        'Add 2007/08/22 to Refresh Buttons when EditButton be cliked.
        SetButtonsEnabled()

        ' Disposed explicitly because a form shown with ShowDialog is not disposed when it closes.
        fdlg.Dispose()

        'ADD 2007/08/31 to set focus to lstTitle, for STOP Focus-transfaring to Drop-down in DeviveTree
        lstTitle.Focus()
        'END ADD 2007/08/31

        'Add 2007/08/09 Update TreeNode (to Refresh color and Text)
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Uses each selected row's Index in lstTitle as the list index and returns True at the first
    ''' entry with IsEntry set; when none is found, the function returns the default False.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean
        Dim index As Integer
        For index = 0 To lstTitle.SelectedItems.Count - 1
            If GetObject(lstTitle.SelectedItems(index).Index).IsEntry Then Return True
        Next
    End Function
End Class
End Namespace
