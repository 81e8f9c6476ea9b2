' Shows a device's scan subject settings in the lstTitle list view and lets the user edit a title,
' mark entries deleted, or choose the default email subject. Each row is built from
' SubjectSettingList in DeviceData, and its Tag holds a list index taken from the subject number.
' Handlers read rows back through that Tag, change the CSubjectSetting objects in place, redraw
' the row, then call SetButtonsEnabled and UpdateTree. Edit flags are decided by comparing against
' the DeviceDataB02 copy of the same list. The default mark and the button states read
' myDefaultSubjectNo, which only DispListView refreshes, so DispListView must run first, as the
' Load handler does.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AddressSetting
Partial Public Class MfpTitleSetting
    Inherits AbstractMfpView

#Region " Class private variables "

    ''' <summary>
    ''' Row icon indices returned by GetImageIndex for the list view's state images.
    ''' </summary>
    Const IMAGE_INDEX_REGISTED As Integer = 0
    Const IMAGE_INDEX_DELETE As Integer = 1
    Const IMAGE_INDEX_NO_ENTRY As Integer = 2

#Region " Control "
    ' Messagebox
    Private myMessageBox As CMessageBox
    ' Default subject number
    Private myDefaultSubjectNo As String
    ''' <summary>
    ''' Default subject number as it was when the form loaded, read in the Load handler after the
    ''' first DispListView.
    ''' </summary>
    Private myOriginalDefaultSubjectNo As String
#End Region

#End Region

#Region " Class public interface "

#Region " Constructors "
    ''' <summary>
    ''' The base constructor must run first, because myInit and everything after it read
    ''' m_ParameterInfo and m_DeviceInfo.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        ' The InitializeComponent() call is required for Windows Forms designer support.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        myInit()
    End Sub

#End Region

#End Region

#Region " My methods "


#Region " Init "

    Private Sub myInit()
        ' The message box uses the title from the parameter info, so every confirmation shown by
        ' this view shares that caption.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        ' Set attributes to controls
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' Initialize listview
        InitListView()

        ' Set event handler 
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' These handlers are added here rather than with Handles, and each one refreshes the
        ' button states after the selection may have changed.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    ''' <summary>
    ''' The column layout set here from SubjectListColumn must match the one DispListView and
    ''' DispListViewItem use when they fill sub-items.
    ''' </summary>
    Private Sub InitListView()
        ' Set attributes to controls
        CFormUtility.SetListViewStyle(Me.lstTitle, Me.EditContextMenu, Me.imgState, True)

        ' Manage listview columns
        CSubjectContent.ResetListColumns(m_ParameterInfo.SubjectListColumn, Me.lstTitle)
    End Sub

#End Region

#Region " ListView "

    ''' <summary>
    ''' Maps a column's ItemNo to cell text: 0 is the status text for the edit flag, 1 is the
    ''' subject number, 2 is the title, and any other number gives an empty cell.
    ''' </summary>
    Private Function GetItemData(ByVal objSubjectSetting As CSubjectSetting, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objSubjectSetting.EditFlag)
            Case 1
                ' Subject number "3" becomes "03*" when it is the default and "03 " otherwise, so
                ' every number keeps the same width.
                Dim strSubjectNo As String = objSubjectSetting.SubjectNo.PadLeft(2, "0"c)
                If objSubjectSetting.IsDefault(myDefaultSubjectNo) Then
                    strSubjectNo += "*"
                Else
                    strSubjectNo += Space(1)
                End If
                Return strSubjectNo
            Case 2
                Return objSubjectSetting.SubjectTitle
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Deleted and NotRegistered flags decide the icon first; any other flag shows the registered
    ''' icon only when IsEntry is True, and the no-entry icon otherwise.
    ''' </summary>
    Private Function GetImageIndex(ByVal objSubjectSetting As CSubjectSetting) As Integer
        Dim blnRegisted As Boolean = True
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        With objSubjectSetting
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case CEnumDefine.EEditFlag.Deleted
                    intImageIndex = IMAGE_INDEX_DELETE
                Case Else
                    Select Case .IsEntry
                        Case False
                            intImageIndex = IMAGE_INDEX_NO_ENTRY
                        ' blnRegisted is always True, so this case matches IsEntry = True.
                        Case blnRegisted
                            intImageIndex = IMAGE_INDEX_REGISTED
                    End Select
            End Select
        End With

        Return intImageIndex
    End Function

    Public Sub DispListView()
        Me.Cursor = Cursors.WaitCursor

        ' Refreshes the cached default number before the rows are drawn, since GetItemData and
        ' SetButtonsEnabled compare against it.
        myDefaultSubjectNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo

        With lstTitle
            .BeginUpdate()
            .Items.Clear()
            ' Removing the sorter keeps the rows in list order, which the default-setting handler
            ' relies on when it reselects a row by position.
            .ListViewItemSorter = Nothing

            ' Add items
            For Each SubjectSetting As CSubjectSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList
                ' The first column always shows item 0, the status; later columns are added only
                ' when visible, so sub-item positions count visible columns only.
                Dim objListViewItem As ListViewItem = .Items.Add(GetItemData(SubjectSetting, 0), GetImageIndex(SubjectSetting))
                With objListViewItem
                    Dim i As Integer
                    For i = 1 To (m_ParameterInfo.SubjectListColumn.Count - 1) Step 1
                        If (m_ParameterInfo.SubjectListColumn(i).ColumnVisible) Then
                            ' Subject number "1" gives Tag 0, so the subject numbers are expected
                            ' to be numeric, one-based and in step with their positions in
                            ' SubjectSettingList; CInt throws on text that is not a number.
                            .SubItems.Add(GetItemData(SubjectSetting, m_ParameterInfo.SubjectListColumn(i).ItemNo))
                        End If
                    Next

                    ' Set object index as tag
                    .Tag = CInt(SubjectSetting.SubjectNo) - 1
                End With
            Next

            ' End update
            .EndUpdate()

            ' Set focus or default item
            If (.Items.Count > 0) AndAlso (.SelectedItems.Count = 0) Then
                ' The list was just cleared, so nothing is selected here and the first row is
                ' always selected when the list has rows.
                .Items(0).Selected = True
            End If
        End With

        ' Set buttons
        SetButtonsEnabled()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Redraws an existing row in place, walking the visible columns the same way DispListView
    ''' does, so each cell lands on the sub-item created for it.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim blnChanged As Boolean
        Dim SubjectSetting As CSubjectSetting = Me.GetObject(Me.GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = Me.GetImageIndex(SubjectSetting)
            With .SubItems
                Dim intSub As Integer = 0
                .Item(intSub).Text = GetItemData(SubjectSetting, 0)
                Dim i As Integer
                For i = 1 To (m_ParameterInfo.SubjectListColumn.Count - 1) Step 1
                    If (m_ParameterInfo.SubjectListColumn(i).ColumnVisible) Then
                        intSub += 1
                        .Item(intSub).Text = GetItemData(SubjectSetting, m_ParameterInfo.SubjectListColumn(i).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Reads or replaces an entry of the live SubjectSettingList by index; changes made here act
    ''' directly on DeviceData.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CSubjectSetting
        Get
            Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex)
        End Get
        Set(ByVal Value As CSubjectSetting)
            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intObjectIndex) = Value
        End Set
    End Property

    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when no row is selected, because SelectedObjectIndex then gives -1.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CSubjectSetting
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If (intObjectIndex < 0) Then
            Return Nothing
        End If

        Return Me.GetObject(intObjectIndex)
    End Function

    ''' <summary>
    ''' The argument is a position within the selected rows, not within the list; the result is the
    ''' list index from that row's Tag.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If (lstTitle.SelectedItems.Count = 0) Then
            Return -1
        End If

        Return Me.GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
    End Function

#End Region

#Region " lstTitle Handler "

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    Private Sub MfpTitleSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Display listview
        DispListView()

        ' Update variable
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            myOriginalDefaultSubjectNo = .SubjectNo
        End With
    End Sub

#End Region

#Region " ContextMenu Handler "

    ''' <summary>
    ''' Three button states follow the selection: with none selected all are off; with one, Edit is
    ''' on, Default is on unless the row is already default, and Delete and Default are off when
    ''' IsExist is false; with several, only Delete may be on.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Select Case lstTitle.SelectedItems.Count

            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)

            Case 1
                Dim objSubjectSetting As CSubjectSetting = Me.SelectedObject(0)
                SetEnabledEditButton(True)
                SetEnabledDefaultSettingButton(Not objSubjectSetting.IsDefault(myDefaultSubjectNo))
                If objSubjectSetting.IsExist() Then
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
    ''' Each setter applies one state to the toolbar button, the context menu item and the parent
    ''' view's Edit menu item, keeping all three in step.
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

#Region " Button Handler "

    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PerformClick does nothing while the edit button is disabled, so double-clicking with
        ' several rows selected edits nothing.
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
    ''' Context menu items go through the buttons' PerformClick, so they follow the same enabled
    ''' state and code path.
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


#Region " BtnDelete_Acs_Click "

    ''' <summary>
    ''' 本文設定グリッドの本文消去ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Only changes flags; no entry is removed from SubjectSettingList, and the rows stay in
        ' the list view.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = System.Windows.Forms.DialogResult.Yes Then
            For Idx As Integer = 0 To Me.lstTitle.SelectedItems.Count - 1
                Dim objSubjectSetting As CSubjectSetting = Me.SelectedObject(Idx)

                ' Get edit flag
                Select Case objSubjectSetting.EditFlag
                    ' Modified and Registered become Deleted. The other listed flags
                    ' become NotRegistered, and any unlisted flag is left unchanged.
                    Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                        objSubjectSetting.EditFlag = CEnumDefine.EEditFlag.Deleted

                    Case CEnumDefine.EEditFlag.Appended
                        objSubjectSetting.EditFlag = CEnumDefine.EEditFlag.NotRegistered

                    Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                        objSubjectSetting.EditFlag = CEnumDefine.EEditFlag.NotRegistered

                End Select

                ' Clears the default mark on every deleted entry, whatever its flag was.
                objSubjectSetting.SetDefault(False)

                ' Display listview item
                DispListViewItem(Me.lstTitle.SelectedItems(Idx))
            Next

            ' Buttons are refreshed because the deleted rows may no longer allow Delete or
            ' Default.
            SetButtonsEnabled()

            lstTitle.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End If
    End Sub

#End Region

#Region " BtnDefaultSetting_Acs_Click "

    ''' <summary>
    ''' 本文設定グリッドのデフォルト設定ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        ' Saves the selected row's position before DispListView rebuilds the list and moves the
        ' selection to the first row.
        Dim intIndex As Integer = lstTitle.SelectedIndices(0)

        ' Change default subject no
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            ' Reads the number from the selected title, e.g. "03" -> 3 -> "3". This button is
            ' disabled while the selection is already the default.
            .SubjectNo = CInt(Me.SelectedObject(0).SubjectNo).ToString()
        End With

        ' A full rebuild is needed because the "*" mark moves from the old default row to the new
        ' one.
        DispListView()
        lstTitle.SelectedItems.Clear()
        ' Reselecting by position works because the rebuild adds rows in the same list order with
        ' no sorter.
        lstTitle.Items(intIndex).Selected = True
        Me.setListViewItemStatus()

        SetButtonsEnabled()
        lstTitle.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

#End Region

#Region " BtnEdit_AcsD_Click "

    ''' <summary>
    ''' Reads the entry at the same index from the DeviceDataB02 copy, which the edit handler
    ''' compares against to decide the edit flag.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CSubjectSetting
        Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(intIndex)
    End Function

    ''' <summary>
    ''' 本文設定グリッドの編集ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' Edit is only enabled with exactly one row selected, so selected position 0 is the row
        ' being edited.
        Dim dlg As New SubjectContext.FSubjectEdit(m_ParameterInfo, Me.m_DeviceInfo, DefDevicePermanentSetting_Scan.SubjectInfoList.SubjectInfo.SubjectTitle)
        Dim intEditIndex As Integer = Me.SelectedObjectIndex(0)
        With dlg
            .EditIndex = intEditIndex
            ' Display subject setting edit dialog
            .EditScan = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            .OriginalScan = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()

            If (.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                Dim SubjectSetting As CSubjectSetting = Me.GetObject(intEditIndex)
                ' 編集フラグ取得
                Dim intEditFlag As CEnumDefine.EEditFlag = Me.GetOriginalInfo(intEditIndex).EditFlag
                ' 名前が同じか確認する
                If dlg.EditScan.SubjectSettingList(intEditIndex).SubjectTitle.Equals(Me.GetOriginalInfo(intEditIndex).SubjectTitle) = False Then
                    ' 編集フラグを更新する
                    Select Case intEditFlag
                        Case CEnumDefine.EEditFlag.Registered
                            SubjectSetting.EditFlag = CEnumDefine.EEditFlag.Modified
                        Case CEnumDefine.EEditFlag.NotRegistered
                            SubjectSetting.EditFlag = CEnumDefine.EEditFlag.Appended
                    End Select
                Else
                    SubjectSetting.EditFlag = intEditFlag
                End If

                SubjectSetting.SubjectTitle = dlg.EditScan.SubjectSettingList(intEditIndex).SubjectTitle
                ' Set entry flag 
                SubjectSetting.IsEntry = True

                ' Display listview item
                DispListViewItem(Me.lstTitle.SelectedItems(0))
            End If
        End With
        ' These steps run whether the dialog returned OK or not, so the dialog is always disposed
        ' and the tree refreshed.
        SetButtonsEnabled()
        dlg.Dispose()
        dlg = Nothing
        lstTitle.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

#End Region

    ''' <summary>
    ''' Looks each selected row up by its position in the list view rather than by its Tag; the
    ''' function gives the Boolean default, False, when no selected entry has IsEntry set.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean
        Dim i As Integer
        For i = 0 To Me.lstTitle.SelectedItems.Count - 1
            If (Me.GetObject(Me.lstTitle.SelectedItems(i).Index).IsEntry) Then
                Return True
            End If
        Next
    End Function


#End Region


#End Region


    ''' <summary>
    ''' Draws each row's state again (its edit state and the default mark), after the default
    ''' changed.
    ''' </summary>
    Private Sub setListViewItemStatus()
        ' Redraws every row from the current objects, so the icon, status text and default mark
        ' all match the new default number.
        For Each objListViewItem As ListViewItem In Me.lstTitle.Items
            Me.DispListViewItem(objListViewItem)
        Next
    End Sub

End Class

End Namespace
