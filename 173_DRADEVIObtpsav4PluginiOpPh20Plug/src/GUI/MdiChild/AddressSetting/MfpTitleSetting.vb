' Lists the device's scan e-mail subject settings in a ListView, one row per entry of the live
' SubjectSettingList, and lets the user edit a title, mark entries deleted or make one subject the
' e-mail default. Each row's Tag holds its list index (SubjectNo minus one), and GetObject turns
' that back into the data object. DispListView reads the default subject number into
' myDefaultSubjectNo before building rows, so the "*" marker and the default button both follow
' it. Each action changes edit flags on the data, redraws the affected rows and resets the Edit,
' Delete and Default controls. It then refreshes the tree through UpdateTree; editing compares
' against the DeviceDataB02 copy to choose Modified or Appended.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define

Namespace GUI.MdiChild.AddressSetting
Public Class MfpTitleSetting

#Region "Field"
    ''' <summary>
    ''' Positions in the imgState image list, chosen per row by GetImageIndex.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

    'MessageBox
    Private myMessageBox As CMessageBox

    ''' <summary>
    ''' The current default subject number, refreshed on every DispListView. IsDefault compares rows
    ''' against it to place the "*" marker and to block making the default subject default again.
    ''' </summary>
    Private myDefaultSubjectNo As String

    ''' <summary>
    ''' Holds the default subject number as it stood when the form loaded, captured in the Load
    ''' handler after the first display.
    ''' </summary>
    Private myOriginalDefaultSubjectNo As String
#End Region

#Region "Constructor"
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DataObjectV34.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'Call
        InitializeComponent()

        ' myInit must run after InitializeComponent because it uses lstTitle, ToolTip1,
        ' EditContextMenu and imgState, which are created there.
        myInit()
    End Sub
#End Region

#Region "初期化"
    Private Sub myInit()

        'MessageBox
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        'VersionUpへの対応
        CFormUtility.SetControlStyle(Me, ToolTip1)

        'Version Up確認
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        'ListView 初期化
        InitListView()
        ' These handlers re-check which buttons apply after each click, key press or double-click
        ' changes the selection.
        AddHandler lstTitle.MouseUp, AddressOf Me.lstTitle_MouseUp
        AddHandler lstTitle.KeyUp, AddressOf Me.lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf Me.lstTitle_DoubleClick

    End Sub
#End Region

#Region "ListView 初期化"
    Private Sub InitListView()

        CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, imgState, True)
        ' The columns come from SubjectListColumn, the same collection DispListView and
        ' DispListViewItem walk when filling sub-items, so the headers and cell values line up.
        CSubjectContent.ResetListColumns(m_ParameterInfo.SubjectListColumn, lstTitle)


    End Sub
#End Region

#Region "ListView Itemの表示"
    ''' <summary>
    ''' Maps an item number to cell text: 0 gives the status message for the edit flag, 1 the number
    ''' and 2 the title; any other number gives an empty string. Example: SubjectNo "3" becomes
    ''' "03*" when it is the default and "03 " otherwise, so every number keeps the same width.
    ''' </summary>
    Private Function GetItemData(ByVal objSubjectSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                GetItemData = m_ParameterInfo.GetStatusMessage(objSubjectSetting.EditFlag)
            Case 1
                '****↓Default対応↓****
                Dim SubjectNo As String = objSubjectSetting.SubjectNo.PadLeft(2, "0"c)
                If objSubjectSetting.IsDefault(myDefaultSubjectNo) Then
                    SubjectNo = SubjectNo & "*"
                Else
                    SubjectNo = SubjectNo & Space(1)
                End If
                Return SubjectNo
                '****↑Default対応↑****
            Case 2
                Return objSubjectSetting.SubjectTitle
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Deleted rows get the delete icon and NotRegistered rows the no-entry icon. For any other
    ''' flag the icon depends on IsEntry.
    ''' </summary>
    Private Function GetImageIndex(ByVal objSubjectSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting) As Integer
        With objSubjectSetting
            Select Case .EditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return IMAGE_INDEX_NO_ENTRY
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return IMAGE_INDEX_DELETE

                Case Else
                    Select Case .IsEntry
                        Case True
                            Return IMAGE_INDEX_REGISTED
                        Case False
                            Return IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With
    End Function

    ''' <summary>
    ''' Rebuilds every row from SubjectSettingList, then selects a row and resets the buttons.
    ''' Callers that need a particular row selected must reselect it afterwards.
    ''' </summary>
    Private Sub DispListView()

        '処理中
        Me.Cursor = Cursors.WaitCursor

        'Default取得
        myDefaultSubjectNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo

        With lstTitle

            .BeginUpdate()
            .Items.Clear()
            ' With no sorter, rows stay in SubjectSettingList order. btnDefaultSetting_Acs_Click
            ' and isEnableDeleteButton rely on row positions matching that order.
            .ListViewItemSorter = Nothing

            For Each objSubjectSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList

                ' The first cell is always the status (item 0). The loop starts at column 1, so
                ' entry 0 of SubjectListColumn is treated as the status column, and hidden columns
                ' add no sub-item.
                Dim objListViewItem As ListViewItem = .Items.Add(GetItemData(objSubjectSetting, 0), GetImageIndex(objSubjectSetting))
                With objListViewItem
                    For intLoopColumn As Integer = 1 To m_ParameterInfo.SubjectListColumn.Count - 1 'カラム
                        If m_ParameterInfo.SubjectListColumn(intLoopColumn).ColumnVisible Then
                            .SubItems.Add(GetItemData(objSubjectSetting, m_ParameterInfo.SubjectListColumn(intLoopColumn).ItemNo))
                        End If
                    Next
                    ' SubjectNo is taken as 1-based, so "05" gives Tag 4, the index GetObject
                    ' uses. A SubjectNo that is not numeric makes CInt throw.
                    .Tag = CInt(objSubjectSetting.SubjectNo) - 1   '行位置 - 1
                End With
            Next

            .EndUpdate()
            ' Items.Clear leaves nothing selected, so a non-empty list always ends with its first
            ' row selected.
            If (.Items.Count > 0 AndAlso .SelectedItems.Count = 0) Then
                .Items(0).Selected = True
            End If
        End With

        'ボタンの設定
        SetButtonsEnabled()


        'カーソル復帰
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Refreshes one existing row in place. intIndex moves only on visible columns, in step with
    ''' how DispListView added the sub-items, so both loops must keep the same column rules.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objSubjectSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting = Me.[GetObject](GetObjectIndex(objListViewItem))

        Dim intIndex As Integer
        With objListViewItem
            .ImageIndex = GetImageIndex(objSubjectSetting)
            With .SubItems
                intIndex = 0
                .Item(intIndex).Text = GetItemData(objSubjectSetting, 0)
                For intLoopColumn As Integer = 1 To m_ParameterInfo.SubjectListColumn.Count - 1 'カラム
                    If m_ParameterInfo.SubjectListColumn(intLoopColumn).ColumnVisible Then
                        intIndex += 1
                        .Item(intIndex).Text = GetItemData(objSubjectSetting, m_ParameterInfo.SubjectListColumn(intLoopColumn).ItemNo)
                    End If
                Next
            End With
        End With

    End Sub

    ''' <summary>
    ''' Shows each row's state (its edit status, number and icon) from the data.
    ''' </summary>
    Private Sub setListViewItemStatus()
        ' Redraws every row so the "*" marker moves to the new default.
        For Each objListViewItem As ListViewItem In lstTitle.Items
            DispListViewItem(objListViewItem)
        Next
    End Sub

    ''' <summary>
    ''' Reads and writes the live DeviceData list, not a copy, so changes to the returned object go
    ''' straight into the device settings.
    ''' </summary>
    Private Property [GetObject](ByVal intObjectIndex As Integer) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex)
        End Get
        Set(ByVal value As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex) = value
        End Set
    End Property

    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when no row is selected; otherwise it returns the object behind the given
    ''' selected row.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        Dim intObjectIndex As Integer =
            SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then Return Nothing
        Return Me.[GetObject](intObjectIndex)
    End Function

    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If (lstTitle.SelectedItems.Count = 0) Then Return -1
        Return GetObjectIndex(lstTitle.SelectedItems.Item(intSelectedIndex))
    End Function


#End Region

#Region "イベント処理"
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DispListView()

        'Default
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            myOriginalDefaultSubjectNo = .SubjectNo
        End With

    End Sub

    ''' <summary>
    ''' No selection disables everything. One row enables Edit, enables Delete only if the subject
    ''' IsExist, and enables Default only if it exists and is not already the default. Several rows
    ''' disable Edit and Default and enable Delete if any selected subject IsEntry.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        'Edit・Delete・End
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)

            Case 1
                Dim objSubjectSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting = SelectedObject(0)
                SetEnabledEditButton(True)

                '****追加↓****
                SetEnabledDefaultSettingButton(Not objSubjectSetting.IsDefault(myDefaultSubjectNo))
                '****追加↑****
                If objSubjectSetting.IsExist Then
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
    ''' Each of these setters switches the form button, the context-menu item and the main view's
    ''' menu item together, so all three always agree.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        btnDefaultSetting_Acs.Enabled = bEnabled
        ctmDefaultSetting.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Double-click behaves like the Edit button, then the buttons are re-checked.
    ''' </summary>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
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

    ''' <summary>
    ''' The context-menu items only forward to the buttons, so each action's logic stays in the
    ''' button handlers.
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

    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Nothing changes unless the user answers Yes.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes Then Exit Sub

        Dim objSubjectSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting

        For intIndex As Integer = 0 To lstTitle.SelectedItems.Count - 1
            objSubjectSetting = SelectedObject(intIndex)

            ' Modified or Registered become Deleted, Appended becomes NotRegistered, and OnError
            ' becomes NotRegistered. Any other flag is left as it is.
            Select Case objSubjectSetting.EditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    '更新・有効 -> 削除・無効
                    objSubjectSetting.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    '追加 -> 追加無効
                    objSubjectSetting.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    '更削・無効になった時に無効だったもの
                    objSubjectSetting.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End Select

            '****追加↓****
            objSubjectSetting.SetDefault(False)
            ' Every selected subject loses its default mark whatever its flag, and its row is
            ' redrawn at once so the icon, status and marker show the change.
            DispListViewItem(lstTitle.SelectedItems.Item(intIndex))
            '****追加↑****
        Next

        SetButtonsEnabled()

        ' Focus goes back to the list so keyboard selection keeps working after the button click.
        lstTitle.Focus()

        'ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Only the first selected row is used: its subject number becomes the e-mail default in
    ''' ScanDefault.
    ''' </summary>
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click

        '選択した行の情報を取得
        Dim intIndex As Integer = lstTitle.SelectedIndices(0)

        '宛先リストのデフォルト設定
        Dim objUserSetting As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CEMailDefault
        objUserSetting = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email

        ' The number is taken from the selected subject, whatever the column layout: "03"
        ' becomes 3, stored as "3".
        objUserSetting.SubjectNo = CInt(Me.SelectedObject(0).SubjectNo).ToString
        objUserSetting = Nothing

        '再表示
        DispListView()

        '選択状態の再設定
        lstTitle.SelectedItems.Clear()
        ' DispListView selected row 0, so that selection is cleared and the row at the earlier
        ' position is reselected. This finds the same subject because the rebuild keeps list
        ' order.
        lstTitle.Items(intIndex).Selected = True

        '処理
        setListViewItemStatus()

        SetButtonsEnabled()

        lstTitle.Focus()

        'ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub
    ''' <summary>
    ''' The DeviceDataB02 list at the same index is the baseline for deciding whether an edit
    ''' changed anything.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSubjectSetting

        Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intIndex)

    End Function

    ''' <summary>
    ''' The dialog works on copies of both Scan settings, so Cancel leaves the live data untouched.
    ''' On OK, an unchanged title brings back the baseline flag, while a changed one turns
    ''' Registered into Modified and NotRegistered into Appended. Other flags stay as they are. The
    ''' title is then copied back and IsEntry set to True.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim objForm As GUI.Setting.Address.SubjectContext.FSubjectEdit =
                    New GUI.Setting.Address.SubjectContext.FSubjectEdit(
                        m_ParameterInfo, m_DeviceInfo, Define.Validater.DefDevicePermanentSetting_Scan.SubjectInfoList.SubjectInfo.SubjectTitle)
        '
        Dim intIndex As Integer = SelectedObjectIndex(0)
        '
        Dim EditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        With objForm
            '
            .EditIndex = intIndex
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                With Me.[GetObject](intIndex)
                    EditFlag = GetOriginalInfo(intIndex).EditFlag
                    If objForm.EditScan.SubjectSettingList.Item(intIndex).SubjectTitle.Equals(GetOriginalInfo(intIndex).SubjectTitle) Then
                        .EditFlag = EditFlag
                    Else
                        Select Case EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                        End Select
                    End If
                    .SubjectTitle = objForm.EditScan.SubjectSettingList.Item(intIndex).SubjectTitle
                    .IsEntry = True
                End With
                '
                DispListViewItem(lstTitle.SelectedItems.Item(0))
                '
            End If
        End With
        '
        SetButtonsEnabled()
        ' The dialog is disposed whichever button closed it.
        objForm.Dispose()
        '
        lstTitle.Focus()
        '
        'ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Returns True as soon as one selected subject IsEntry, otherwise False. It looks rows up by
    ''' their position in lstTitle, not by their Tag.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean
        For intIndex As Integer = 0 To lstTitle.SelectedItems.Count - 1

            If Me.[GetObject](lstTitle.SelectedItems.Item(intIndex).Index).IsEntry Then
                Return True
            End If
        Next
    End Function
End Class
End Namespace
