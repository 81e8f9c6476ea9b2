' Shows a device's scan prefix/suffix pairs in a list and edits them, one row per index shared by
' the prefix list and the suffix list. Rows are drawn from the working data (DeviceData), and the
' originally loaded data (DeviceDataB02) is read to decide edit flags. Edits run in a modal dialog
' on copies of the scan settings, and the flag and text are written back only on OK. Deletes
' change flags and blank the text in place. After each change the row is redrawn, the button,
' context-menu and main-menu states are recomputed, and the parameter info's tree is refreshed.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address.PrefixSuffix
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace GUI.MdiChild.AddressSetting
Public Class MfpPrefixSuffixSetting
    Inherits AbstractMfpView
    '----------------------------------------------------
    '   List表示項目をListView.SmallImageListのイメージで表示
    '----------------------------------------------------
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
    ''' <summary>
    ''' Created in myInit with the parameter info's title and used for the delete confirmation.
    ''' </summary>
    Private myMessageBox As CMessageBox

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        ' myInit runs after InitializeComponent because it uses designer controls such as lstData,
        ' ToolTip1 and EditContextMenu.
        myInit()
    End Sub

    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        'コントロールのスタイル設定
        Call CFormUtility.SetControlStyle(Me, ToolTip1)

        'コントロールの貼り付けメニューの設定
        Call CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' Columns are set up here so they exist before the Load handler fills the rows through
        ' DispListView.
        Call InitListView()

        '各種イベント設定
        AddHandler lstData.MouseUp, AddressOf lstData_MouseUp
        ' These handlers are attached by hand here rather than with Handles, so they are active
        ' only after myInit has run.
        AddHandler lstData.KeyUp, AddressOf lstData_KeyUp
        AddHandler lstData.DoubleClick, AddressOf lstData_DoubleClick

    End Sub

    Private Sub InitListView()

        'リストのスタイル設定
        Call CFormUtility.SetListViewStyle(lstData, EditContextMenu, imgState, True)

        'リストのカラムの設定
        Call CPrefixSuffix.ResetListColumns(m_ParameterInfo.PrefixSuffixListColumn, lstData)

    End Sub

    '----------------------------------------------------
    '   プロパティ
    '----------------------------------------------------
    Public ReadOnly Property DataCount() As Integer
        Get
            '0クリアをあらかじめ行っており界数がそろっているのでどのアイテムみても常に同じ値になる。
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
        End Get
    End Property

    ''' <summary>
    ''' The list row for an index covers both the prefix entry and the suffix entry. The getter
    ''' merges their flags: both NotRegistered gives NotRegistered, one Registered with the other NotRegistered gives
    ''' Registered, and any other pair gives the prefix flag. The setter writes the same flag to
    ''' both entries, which keeps them in step after any change made here.
    ''' </summary>
    Private Property EditFlagData(ByVal intIndex As Integer) As EEditFlag
        Get
            Dim ePrefixFlag As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag
            Dim eSuffixFlag As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag
            If ePrefixFlag = EEditFlag.NotRegistered And eSuffixFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.NotRegistered
            End If
            If ePrefixFlag = EEditFlag.Registered And eSuffixFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.Registered
            End If
            If ePrefixFlag = EEditFlag.NotRegistered And eSuffixFlag = EEditFlag.Registered Then
                Return EEditFlag.Registered
            End If
            Return ePrefixFlag
        End Get
        Set(ByVal Value As EEditFlag)
            'Prefix/Suffixはプロパティを作成する必要なし。二行で制御のほうが多い
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag = Value
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the originally loaded data. Any pair that is not NotRegistered on both sides counts as
    ''' Registered, so the other flag values never come back from here.
    ''' </summary>
    Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As EEditFlag
        Get
            Dim objScan As CScan
            ' Reads DeviceDataB02, the data as first loaded, not the working DeviceData that the
            ' edit and delete handlers change.
            objScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan

            Dim EditFlagData As EEditFlag
            If objScan.PrefixSettingList(intIndex).EditFlag = EEditFlag.NotRegistered And objScan.SuffixSettingList(intIndex).EditFlag = EEditFlag.NotRegistered Then
                EditFlagData = EEditFlag.NotRegistered
            Else
                EditFlagData = EEditFlag.Registered
            End If

            ' The result is held in a local, so clearing the reference here does not affect the
            ' returned value.
            objScan = Nothing

            Return EditFlagData
        End Get
    End Property

    ''' <summary>
    ''' Writes go only to the working data, so the Original properties keep returning the loaded
    ''' text for later comparison.
    ''' </summary>
    Private Property PrefixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
        Set(ByVal Value As String)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix = Value
        End Set
    End Property

    Private Property SuffixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
        Set(ByVal Value As String)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only, because the loaded data serves only as the reference that edits are compared
    ''' against.
    ''' </summary>
    Private ReadOnly Property OriginalPrefixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
    End Property

    Private ReadOnly Property OriginalSuffixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
    End Property

    '----------------------------------------------------
    '   データ処理
    '----------------------------------------------------
    Private Function GetItemData(ByVal intIndex As Integer, ByVal intItemNo As Integer) As String
        ' intItemNo is a column's ItemNo: 0 status text, 1 row number, 2 prefix, 3 suffix. Any
        ' other number gives an empty cell.
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(Me.EditFlagData(intIndex))
            Case 1
                ' One-based and padded to two digits, so index 4 shows "05". PadLeft never cuts,
                ' so index 99 shows "100".
                Return (intIndex + 1).ToString.PadLeft(2, "0"c)
            Case 2
                Return PrefixData(intIndex)
            Case 3
                Return SuffixData(intIndex)
            Case Else
                Return ""
        End Select
    End Function

    Private Function GetImageIndex(ByVal intIndex As Integer) As Integer
        ' NotRegistered and OnError show the no-entry image, Deleted shows the delete image, and
        ' every other flag, Modified and Appended included, shows the registered image.
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY
        Select Case EditFlagData(intIndex)
            Case EEditFlag.NotRegistered
                intImageIndex = IMAGE_INDEX_NO_ENTRY
            Case EEditFlag.Deleted
                intImageIndex = IMAGE_INDEX_DELETE
            Case EEditFlag.OnError
                intImageIndex = IMAGE_INDEX_NO_ENTRY
            Case Else
                intImageIndex = IMAGE_INDEX_REGISTED
        End Select

        Return intImageIndex
    End Function

    Public Sub DispListView()
        Me.Cursor = Cursors.WaitCursor

        Dim i As Integer
        Dim j As Integer
        Dim objListItem As ListViewItem
        With lstData
            .BeginUpdate()

            ' The list is rebuilt from scratch, so rows and data indexes line up again after any
            ' change.
            .Items.Clear()
            .ListViewItemSorter = Nothing

            ' DataCount is the last index (Count - 1), so the loop covers every entry. An empty
            ' list gives -1, and no rows are added.
            For i = 0 To DataCount
                objListItem = .Items.Add(Me.GetItemData(i, 0), GetImageIndex(i))
                With objListItem
                    ' Column 0 is always the item text from the status field. Later columns are
                    ' added as sub-items only when visible, in column order, and each column's
                    ' ItemNo picks its field.
                    For j = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                        If m_ParameterInfo.PrefixSuffixListColumn(j).ColumnVisible Then
                            .SubItems.Add(Me.GetItemData(i, m_ParameterInfo.PrefixSuffixListColumn(j).ItemNo))
                        End If
                    Next j
                    ' The Tag holds the data index, which the edit and delete handlers and
                    ' DispListViewItem read back.
                    .Tag = i
                End With
            Next i
            .EndUpdate()

            ' Items were just cleared, so nothing is selected yet. The first row is selected
            ' whenever the list is not empty, so the buttons start out usable.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With

        Me.SetButtonsEnabled()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Redraws one existing row in place. It walks the visible columns in the same order as
    ''' DispListView, so sub-item k lines up with the cell created there. The row must already have
    ''' one sub-item per visible column.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim j As Integer
        Dim intIndex As Integer = CInt(objListViewItem.Tag)
        Dim k As Integer
        With objListViewItem
            .ImageIndex = Me.GetImageIndex(intIndex)
            With .SubItems
                k = 0
                ' Sub-item 0 is the item's own text, which shows the status column.
                .Item(k).Text = Me.GetItemData(intIndex, 0)

                For j = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                    If m_ParameterInfo.PrefixSuffixListColumn(j).ColumnVisible Then
                        k += 1
                        .Item(k).Text = Me.GetItemData(intIndex, m_ParameterInfo.PrefixSuffixListColumn(j).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' Fills the list when the view first loads.
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call DispListView()
    End Sub

    Public Sub SetButtonsEnabled()
        Select Case lstData.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
            Case 1
                SetEnabledEditButton(True)

                Dim intIndex As Integer
                intIndex = CInt(lstData.SelectedItems(0).Tag)
                Select Case EditFlagData(intIndex)
                    ' An entry that is already Deleted or has no entry has nothing left to
                    ' clear.
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                        SetEnabledDeleteButton(False)
                    Case Else
                        SetEnabledDeleteButton(True)
                End Select
            ' Editing with more than one row selected is blocked because the edit dialog handles
            ' only the first selected row. Delete stays enabled if any selected row's prefix flag
            ' is Modified, OnError, Registered or Appended.
            Case Else
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(isEnableDeleteButton)
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the three edit entry points in step: the button, the context-menu item and the main
    ''' view's Modify menu.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Keeps the delete button, the context-menu item and the main view's Remove menu enabled or
    ''' disabled together.
    ''' </summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A double-click runs the same path as the edit button, then refreshes the button state
        ' for the row's new flag.
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub

    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Keyboard and mouse can both change the selection, so the button state is recomputed
        ' after each.
        SetButtonsEnabled()
    End Sub

    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Context-menu items go through the buttons' click handlers, so each action has a single
        ' code path.
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Nothing changes unless the user answers Yes. Each selected row is then handled in turn.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            Dim intIndex As Integer

            For i As Integer = 0 To lstData.SelectedItems.Count - 1
                intIndex = CInt(lstData.SelectedItems(i).Tag)
                ' An entry that exists on the device (Modified, Registered) is marked Deleted. An
                ' entry that was never registered there goes back to NotRegistered. Entries already
                ' Deleted or NotRegistered keep their flag, but their text is still cleared below.
                Select Case EditFlagData(intIndex)
                    Case EEditFlag.Modified, EEditFlag.Registered
                        EditFlagData(intIndex) = EEditFlag.Deleted
                    Case EEditFlag.Appended
                        EditFlagData(intIndex) = EEditFlag.NotRegistered
                    Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                        EditFlagData(intIndex) = EEditFlag.NotRegistered
                End Select
                ' The text is cleared for every selected row whatever its flag. For example, a
                ' Registered row becomes Deleted, shows the delete image, and then disables Delete
                ' when it is the only row selected.
                PrefixData(intIndex) = ""
                SuffixData(intIndex) = ""
                DispListViewItem(lstData.SelectedItems(i))
            Next
            SetButtonsEnabled()
            lstData.Focus()
            ' Refreshes the tree after the working data has changed.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub

    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' The dialog works only on the first selected row, so at least one row must be selected.
        ' The edit button is enabled only when exactly one is.
        Dim frmSingleEdit As New FSingleEdit(m_ParameterInfo, m_DeviceInfo)
        Dim intIndex As Integer = CInt(lstData.SelectedItems(0).Tag)
        Dim iEditFlag As EEditFlag
        With frmSingleEdit
            .EditIndex = intIndex
            ' The dialog gets copies, so a cancelled dialog leaves both the working data and the
            ' loaded data untouched.
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            If .ShowDialog = DialogResult.OK Then
                iEditFlag = OriginalEditFlagData(intIndex)
                ' The edited prefix and suffix entries are compared with Equals against the loaded
                ' entries, not against the working ones.
                If .EditScan.PrefixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex)) And _
                    .EditScan.SuffixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex)) Then
                    ' If both entries match the loaded data again, the flag goes back to its
                    ' loaded value. So a Modified row whose text is edited back to the original
                    ' becomes Registered again instead of staying Modified.
                    EditFlagData(intIndex) = iEditFlag
                Else
                    ' Registered becomes Modified and NotRegistered becomes Appended.
                    ' OriginalEditFlagData returns only these two values, so no other case is
                    ' needed.
                    Select Case iEditFlag
                        Case EEditFlag.Registered
                            EditFlagData(intIndex) = EEditFlag.Modified
                        Case EEditFlag.NotRegistered
                            EditFlagData(intIndex) = EEditFlag.Appended
                    End Select
                End If

                ' Only the prefix and suffix text is taken from the dialog's copy. The flag set
                ' just above is not overwritten.
                PrefixData(intIndex) = .EditScan.PrefixSettingList(intIndex).Prefix
                SuffixData(intIndex) = .EditScan.SuffixSettingList(intIndex).Suffix

                DispListViewItem(lstData.SelectedItems(0))
            End If
        End With
        SetButtonsEnabled()
        ' The modal dialog is disposed here after its copies have been read back.
        frmSingleEdit.Dispose()
        frmSingleEdit = Nothing

        lstData.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    Private Function isEnableDeleteButton() As Boolean
        With lstData
            Dim intIndex As Integer

            For i As Integer = 0 To .SelectedItems.Count - 1
                ' Uses the row's position in the list as the data index and checks the prefix
                ' entry's flag. It returns True at the first match and False when no selected row
                ' qualifies.
                intIndex = .SelectedItems(i).Index
                With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex)
                    If .EditFlag = EEditFlag.Modified Or .EditFlag = EEditFlag.OnError Or .EditFlag = EEditFlag.Registered Or .EditFlag = EEditFlag.Appended Then
                        Return True
                    End If
                End With
            Next

            Return False

        End With

    End Function

End Class
End Namespace
