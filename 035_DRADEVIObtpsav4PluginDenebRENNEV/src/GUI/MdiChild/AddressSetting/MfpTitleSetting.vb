' Shows the scan subject settings from the device data in a list view, marks the default subject
' with "*", and lets the user edit, delete or make a subject the default. Each row's Tag holds the
' zero-based index of its setting in SubjectSettingList, and the default indexer, GetObjectIndex
' and SelectedObject all reach the data through that Tag. Edits run in a dialog on a copy of the
' scan settings, and the result is compared with the original values in DeviceDataB02 to choose
' the edit flag. Every change redraws the affected rows, refreshes which buttons are enabled and
' calls UpdateTree. After each mouse-up, key-up or double click the button states are set again
' from the current selection.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Validater

Namespace GUI.MdiChild.AddressSetting
Partial Public Class MfpTitleSetting
    Inherits AbstractMfpView

#Region "Field"
    '   ImageListのindex
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

    ''' <summary>
    ''' Created in myInit with the title given by the parameter info, and used for the delete
    ''' confirmation.
    ''' </summary>
    Private myMessageBox As CMessageBox

    ''' <summary>
    ''' Number of the default subject, read again from the device data on every DispListView;
    ''' GetItemData and SetButtonsEnabled compare rows against it.
    ''' </summary>
    Private myDefaultSubjectNo As String
    Private myOriginalDefaultSubjectNo As String
#End Region

#Region "Init"

    ''' <summary>
    ''' The base constructor stores the device and parameter info before myInit runs, because myInit
    ''' reads m_ParameterInfo and uses the designer controls.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV71.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの前に MyBase.New を呼び出す必要があります。
        myInit()
    End Sub

    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' ListViewのスタイル設定
        InitListView()

        ' Each of these handlers refreshes the button states, so the buttons follow the selection.
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    ''' <summary>
    ''' The list's columns come from SubjectListColumn, and DispListView and DispListViewItem fill
    ''' them in that same order.
    ''' </summary>
    Private Sub InitListView()
        CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, imgState, True)
        CSubjectContent.ResetListColumns(m_ParameterInfo.SubjectListColumn, lstTitle)
    End Sub

    ''' <summary>
    ''' Item 0 is the status text for the edit flag, item 1 is the number and item 2 is the title;
    ''' any other item gives "". For number "3", item 1 is "03*" on the default row and "03 " on the
    ''' others, so every number ends in one extra character.
    ''' </summary>
    Private Function GetItemData(ByVal objSubjectSetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0 : Return m_ParameterInfo.GetStatusMessage(objSubjectSetting.EditFlag)
            Case 1
                Dim id As String = objSubjectSetting.SubjectNo.PadLeft(2, "0")
                If objSubjectSetting.IsDefault(myDefaultSubjectNo) Then
                    id &= "*"
                Else
                    id &= Space(1)
                End If
                Return id
            Case 2 : Return objSubjectSetting.SubjectTitle
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Deleted and NotRegistered choose their icons first; any other flag shows the registered icon
    ''' only when IsEntry is set.
    ''' </summary>
    Private Function GetImageIndex(ByVal objSubjectSetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting) As Integer
        With objSubjectSetting
            Select Case .EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return IMAGE_INDEX_DELETE
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return IMAGE_INDEX_NO_ENTRY
            End Select
            If .IsEntry Then
                Return IMAGE_INDEX_REGISTED
            Else
                Return IMAGE_INDEX_NO_ENTRY
            End If
        End With
    End Function
#End Region

#Region "Disp"
    ''' <summary>
    ''' Rebuilds every row from SubjectSettingList, then selects the first row and refreshes the
    ''' buttons.
    ''' </summary>
    Public Sub DispListView()
        Me.Cursor = Cursors.WaitCursor

        ' Read before the rows are built, because GetItemData uses it to place the "*" mark.
        myDefaultSubjectNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo

        With lstTitle
            .BeginUpdate()
            .Items.Clear()
            ' With no sorter the rows stay in list order, so after a rebuild a row position points
            ' to the same setting as before.
            .ListViewItemSorter = Nothing

            For Each objSubjectSetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList
                '   先頭アイテムの追加
                Dim objListViewItem As ListViewItem = .Items.Add(GetItemData(objSubjectSetting, 0), GetImageIndex(objSubjectSetting))
                '   追加アイテムの生成
                Dim i As Integer
                ' The first column is always filled by the item text, and only visible columns
                ' after it get a sub-item, so sub-item positions count visible columns only.
                For i = 1 To m_ParameterInfo.SubjectListColumn.Count - 1
                    If m_ParameterInfo.SubjectListColumn(i).ColumnVisible Then
                        objListViewItem.SubItems.Add(GetItemData(objSubjectSetting, m_ParameterInfo.SubjectListColumn(i).ItemNo))
                    End If
                Next

                ' Number "03" gives Tag 2, which indexes SubjectSettingList. This holds only while
                ' each subject's number is its list position plus one.
                objListViewItem.Tag = CInt(objSubjectSetting.SubjectNo) - 1
            Next
            .EndUpdate()
            ' The list was just cleared, so this selects the first row whenever there is at least
            ' one row.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With

        SetButtonsEnabled()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Updates one existing row in place. The walk over visible columns matches DispListView, so
    ''' counter j names the same sub-item that was added there.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        With Me(GetObjectIndex(objListViewItem))
            objListViewItem.ImageIndex = GetImageIndex(Me(GetObjectIndex(objListViewItem)))

            With objListViewItem.SubItems
                Dim i As Integer
                Dim j As Integer = 0
                .Item(j).Text = GetItemData(Me(GetObjectIndex(objListViewItem)), 0)
                For i = 1 To m_ParameterInfo.SubjectListColumn.Count - 1
                    If m_ParameterInfo.SubjectListColumn(i).ColumnVisible Then
                        j += 1
                        .Item(j).Text = GetItemData(Me(GetObjectIndex(objListViewItem)), m_ParameterInfo.SubjectListColumn(i).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub
#End Region

#Region "Object"
    ''' <summary>
    ''' As the default property, Me(i) reads or replaces item i of the live SubjectSettingList.
    ''' </summary>
    Default Friend Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex)
        End Get
        Set(ByVal value As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' Turns a row into its setting index through the Tag that DispListView set.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when no row is selected.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        End If
        Return Me(intObjectIndex)
    End Function

    ''' <summary>
    ''' intSelectedIndex is a position within the selection, not within the list; the result is -1
    ''' when nothing is selected.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTitle.SelectedItems.Count = 0 Then
            Return -1
        End If
        Return GetObjectIndex(lstTitle.SelectedItems.Item(intSelectedIndex))
    End Function
#End Region

#Region "Event"
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' The default number is stored after the first display, before the user can change it.
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '初期表示
        DispListView()
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            myOriginalDefaultSubjectNo = .SubjectNo
        End With
    End Sub

    ''' <summary>
    ''' No selection turns off every action. One row allows editing, allows making it the default
    ''' only if it is not already the default, and allows deleting and making it the default only if
    ''' the setting exists. Several rows allow only deleting, when isEnableDeleteButton finds a row
    ''' whose setting has IsEntry set.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Select Case lstTitle.SelectedItems.Count
            Case 0
                Call SetEnabledEditButton(False)
                Call SetEnabledDeleteButton(False)
                Call SetEnabledDefaultSettingButton(False)
            Case 1
                With SelectedObject(0)
                    Call SetEnabledEditButton(True)
                    Call SetEnabledDefaultSettingButton(Not .IsDefault(myDefaultSubjectNo))
                    If .IsExist Then
                        '編集、削除
                        Call SetEnabledDeleteButton(True)
                    Else
                        '追加
                        Call SetEnabledDeleteButton(False)
                        ' Overrides the value set above, so a row that does not exist can never
                        ' become the default.
                        Call SetEnabledDefaultSettingButton(False)
                    End If
                End With
            Case Else
                Call SetEnabledEditButton(False)
                Call SetEnabledDefaultSettingButton(False)
                ' Several rows are selected here, so deleting is allowed as soon as one of them
                ' has IsEntry set.
                Call SetEnabledDeleteButton(isEnableDeleteButton)
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the button, the context menu item and the main view's menu item in step.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Keeps the button, the context menu item and the main view's menu item in step.
    ''' </summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Keeps the button, the context menu item and the main view's menu item in step.
    ''' </summary>
    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        btnDefaultSetting_Acs.Enabled = bEnabled
        ctmDefaultSetting.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' A double click runs the same handler as the edit button.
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

    ''' <summary>
    ''' Each context menu item forwards to its button, so the work is done only in the button
    ''' handlers.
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

    '本文消去
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Nothing changes unless the user answers Yes.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            Dim i As Integer
            ' SelectedObject(i) and SelectedItems.Item(i) both use position i in the selection, so
            ' each setting is redrawn in its own row.
            For i = 0 To lstTitle.SelectedItems.Count - 1
                With SelectedObject(i)
                    ' Registered and Modified become Deleted. Appended becomes NotRegistered. Rows
                    ' that are already deleted or empty keep their flag.
                    Select Case .EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                            .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                    ' The row also loses its default state on the setting object.
                    .SetDefault(False)
                    DispListViewItem(lstTitle.SelectedItems.Item(i))
                End With
            Next

            SetButtonsEnabled()

            lstTitle.Focus()

            ' Tells the tree view that the device data changed.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub

    'デフォルト設定
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click


        Dim i As Integer

        ' Keeps the list position of the selected row, because DispListView clears the selection.
        i = lstTitle.SelectedIndices(0)
        ' Reads the number from the selected title. The button is enabled only for a non-default
        ' row: "03" gives 3, which is stored as "3" with no padding.
        m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo = _
            CInt(Me.SelectedObject(0).SubjectNo).ToString
        ' Every row is rebuilt because the "*" mark can move from one row to another.
        DispListView() ' 並び順を変更されないようにするためにDispListViewItemは行わない
        lstTitle.SelectedItems.Clear()
        ' The rebuild keeps list order, so position i is again the row that was just made the
        ' default.
        lstTitle.Items(i).Selected = True
        setListViewItemStatus()
        SetButtonsEnabled()
        lstTitle.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    '   本文編集
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
        ' Reads the setting at the same index from DeviceDataB02, which holds the values the edit
        ' is compared with.
        Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intIndex)
    End Function

    ''' <summary>
    ''' The dialog works on copies of the scan settings, so the live data changes only in the OK
    ''' branch below.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' Frame設定
        Dim f As New GUI.Setting.Address.SubjectContext.FSubjectEdit(m_ParameterInfo, m_DeviceInfo, DefDevicePermanentSetting_Scan.SubjectInfoList.SubjectInfo.SubjectTitle)
        ' The index comes from the row's Tag, so it points into SubjectSettingList rather than to
        ' a list position.
        Dim editIdx As Integer = SelectedObjectIndex(0)   ' Colに対して、このIDXが実態
        ' Colを割り当て
        f.EditIndex = editIdx
        ' 編集用のコピー
        f.EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
        ' 元の値
        f.OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
        If f.ShowDialog() = DialogResult.OK Then
            With Me(editIdx)
                ' If the title is back to its original value, the original flag is restored.
                ' Otherwise Registered becomes Modified and NotRegistered becomes Appended, and every other flag
                ' is left as it is.
                Dim oriInfo As DataObjectV71.Device.Common.CEnumDefine.EEditFlag = GetOriginalInfo(editIdx).EditFlag
                ' Compares the dialog's copy with the original title, not with the current live
                ' title.
                If f.EditScan.SubjectSettingList(editIdx).SubjectTitle.Equals(GetOriginalInfo(editIdx).SubjectTitle) Then
                    .EditFlag = oriInfo
                Else
                    Select Case oriInfo
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                            .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                    End Select
                End If
                ' Only the title is copied back from the dialog, and the setting is marked as
                ' entered.
                .SubjectTitle = f.EditScan.SubjectSettingList(editIdx).SubjectTitle
                .IsEntry = True
                ' Redraws the row, which is still the first selected row, with its new title, icon
                ' and status.
                DispListViewItem(lstTitle.SelectedItems.Item(0))
            End With
        End If

        ' These steps run after OK and after Cancel alike.
        SetButtonsEnabled()
        f.Dispose()

        lstTitle.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    '   削除ボタン用
    Private Function isEnableDeleteButton() As Boolean
        ' Indexes the settings by each selected row's position in the list. Returns True at the
        ' first setting that has IsEntry set, and False when none do or nothing is selected.
        Dim i As Integer
        For i = 0 To lstTitle.SelectedItems.Count - 1
            If Me(lstTitle.SelectedItems(i).Index).IsEntry Then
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
        ' Runs DispListViewItem on every row, so all icons, status texts and default marks follow
        ' the current data.
        For Each objListViewItem As ListViewItem In Me.lstTitle.Items
            Me.DispListViewItem(objListViewItem)
        Next
    End Sub

End Class
End Namespace
