' Shows one device's scan prefix/suffix pairs as rows in lstData and lets the user edit a row or
' mark rows deleted. Each row stands for index i of both PrefixSettingList and SuffixSettingList
' in DeviceData, and its Tag holds i. The pair's two edit flags are read as one state through
' EditFlagData and are always written together. An edit goes through the FSingleEdit dialog on
' copies of the Scan data and is compared with the DeviceDataB02 data to choose the new flag. It
' is then written back and redrawn in place, and the buttons, menus and device tree are refreshed.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility

Namespace GUI.MdiChild.AddressSetting
Public Class MfpPrefixSuffixSetting
    Inherits AbstractMfpView

    ' リストのインデックス
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    ''' <summary>
    ''' Positions in the imgState image list that GetImageIndex picks from, one icon per row state.
    ''' </summary>
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
    ''' <summary>メッセージボックス</summary>
    Private myMessageBox As CMessageBox '2009/02/23

#Region " 初期化 "
    'メモリ上に作成された直後
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV401.CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor runs first and InitializeComponent second, because myInit reads
        ' m_ParameterInfo and the designer controls (lstData, ToolTip1, EditContextMenu).
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()

        myInit()
    End Sub

    Private Sub myInit()

        ' Every confirmation box shown by this view uses the title taken from the parameter info.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle) '2009/02/23

        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        CFormUtility.SetResourceContext(Me, Me.EditContextMenu)

        InitListView()

        ' The list events are wired here rather than with Handles. Each of them re-evaluates which
        ' edit and delete commands are enabled for the current selection.
        AddHandler lstData.MouseUp, New MouseEventHandler(AddressOf lstData_MouseUp)
        AddHandler lstData.KeyUp, New KeyEventHandler(AddressOf lstData_KeyUp)
        AddHandler lstData.DoubleClick, New EventHandler(AddressOf lstData_DoubleClick)
    End Sub

    ' 2008/09/05 リストビュー初期化処理の追加(GUI標準対応) -->
    Private Sub InitListView()
        CFormUtility.SetListViewStyle(Me.lstData, Me.EditContextMenu, Me.imgState, True)
        ' The column set in PrefixSuffixListColumn defines the headers here. It also decides which
        ' cells DispListView and DispListViewItem fill, so the three must stay in step.
        CPrefixSuffix.ResetListColumns(Me.m_ParameterInfo.PrefixSuffixListColumn, Me.lstData)
    End Sub
    ' 2008/09/05 <--
#End Region

#Region " データセット関連 "
    '----------------------------------------------------------------------
    ' Prefix/SuffixListの現在の項目数を返す
    '----------------------------------------------------------------------
    Public ReadOnly Property DataCount() As Integer
        Get
            ' Returns the last valid index, not the count. With 10 entries it returns 9 and
            ' DispListView shows rows 0 to 9. An empty list gives -1, so no rows are added.
            Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
        End Get
    End Property

    ''' <summary>
    ''' Reads the pair's state from DeviceDataB02. It yields only NotRegistered, when both halves
    ''' are NotRegistered, or Registered, for every other combination.
    ''' </summary>
    Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
        Get
            Dim E1 As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Dim scan As DataObjectV401.Device.AdminSetting.Permanent.CScan
            scan = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
            If scan.PrefixSettingList(intIndex).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered And scan.SuffixSettingList(intIndex).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                E1 = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Else
                E1 = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
            End If
            scan = Nothing
            Return E1
        End Get
    End Property

    ''' <summary>
    ''' Merges the prefix and suffix flags into one row state. If both are NotRegistered, the state
    ''' is NotRegistered. If one is Registered and the other NotRegistered, the state is Registered.
    ''' Any other combination takes the prefix flag. The setter writes the same value to both
    ''' halves.
    ''' </summary>
    Private Property EditFlagData(ByVal intIndex As Integer) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
        Get
            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                If .PrefixSettingList(intIndex).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered And _
                    .SuffixSettingList(intIndex).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then

                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End If

                If .PrefixSettingList(intIndex).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered And _
                    .SuffixSettingList(intIndex).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then

                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                End If

                If .PrefixSettingList(intIndex).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered And _
                    .SuffixSettingList(intIndex).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered Then

                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                End If

                Return .PrefixSettingList(intIndex).EditFlag
            End With

        End Get
        Set(ByVal Value As DataObjectV401.Device.Common.CEnumDefine.EEditFlag)
            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                .PrefixSettingList(intIndex).EditFlag = Value
                .SuffixSettingList(intIndex).EditFlag = Value
            End With
        End Set
    End Property

    Private Property PrefixData(ByVal intIndex As Integer) As String
        Get
            Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
        Set(ByVal Value As String)
            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix = Value
        End Set
    End Property

    Private Property SuffixData(ByVal intIndex As Integer) As String
        Get
            Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
        Set(ByVal Value As String)
            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix = Value
        End Set
    End Property

    Private ReadOnly Property OriginalPrefixData(ByVal intIndex As Integer) As String
        Get
            Return Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
    End Property

    Private ReadOnly Property OriginalSuffixData(ByVal intIndex As Integer) As String
        Get
            Return Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
    End Property

    ''' <summary>
    ''' Returns the text of one cell. intItemNo is the ItemNo of a column definition: 0 is the
    ''' status text, 1 the row number, 2 the prefix, 3 the suffix, and anything else an empty
    ''' string.
    ''' </summary>
    Private Function GetItemData(ByVal intIndex As Integer, ByVal intItemNo As Integer) As String

        Select Case intItemNo
            Case 0   'データの状態
                Return m_ParameterInfo.GetStatusMessage(Me.EditFlagData(intIndex))
            Case 1   '項目数
                ' The row number is 1-based and zero-padded to two digits, so index 4 gives "05".
                ' PadLeft never truncates, so index 99 gives "100".
                Return (intIndex + 1).ToString.PadLeft(2, "0"c)
            Case 2   'プリフィックス
                Return PrefixData(intIndex)
            Case 3   'サフィックス
                Return SuffixData(intIndex)

            Case Else
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' Deleted gets the delete icon, and NotRegistered and OnError get the no-entry icon. Every
    ''' other flag, including OnErrorDuplicate, falls to the registered icon.
    ''' </summary>
    Private Function GetImageIndex(ByVal intIndex As Integer) As Integer

        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        Select Case EditFlagData(intIndex)
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                intImageIndex = IMAGE_INDEX_NO_ENTRY
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                intImageIndex = IMAGE_INDEX_DELETE
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                intImageIndex = IMAGE_INDEX_NO_ENTRY

            Case Else
                intImageIndex = IMAGE_INDEX_REGISTED
        End Select

        Return intImageIndex

    End Function

    ''' <summary>
    ''' Rebuilds every row from the device data. Later updates use DispListViewItem on the existing
    ''' rows instead.
    ''' </summary>
    Public Sub DispListView()

        Dim objLVitem As System.Windows.Forms.ListViewItem
        Dim i As Integer
        Dim j As Integer

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        With Me.lstData
            .BeginUpdate()
            .Items.Clear()
            ' Clearing the sorter keeps rows in insertion order, so a row's position matches its
            ' data index, which isEnableDeleteButton relies on.
            .ListViewItemSorter = Nothing

            For i = 0 To Me.DataCount
                ' The first cell is always the status text. Later cells are added only for visible
                ' columns, skipping column definition 0.
                objLVitem = .Items.Add(GetItemData(i, 0), GetImageIndex(i))
                With objLVitem
                    For j = 1 To Me.m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                        If Me.m_ParameterInfo.PrefixSuffixListColumn(j).ColumnVisible Then .SubItems.Add(GetItemData(i, Me.m_ParameterInfo.PrefixSuffixListColumn(j).ItemNo))
                    Next
                    ' The Tag keeps the data index, which every handler reads back to address
                    ' PrefixSettingList and SuffixSettingList.
                    .Tag = i
                End With
            Next

            .EndUpdate()

            If .Items.Count > 0 Then
                ' The list was just cleared, so this selects the first row whenever there is one.
                If .SelectedItems.Count = 0 Then .Items(0).Selected = True
            End If

        End With

        Me.SetButtonsEnabled()

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Rewrites the icon and cells of an existing row from its Tag index. k counts only visible
    ''' columns, mirroring how DispListView added the subitems, so column visibility must not change
    ''' between the two calls.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim intIndex As Integer
        Dim i As Integer
        Dim k As Integer = 0

        intIndex = CType(objListViewItem.Tag, Integer)

        With objListViewItem

            .ImageIndex = GetImageIndex(intIndex)

            With .SubItems
                k = 0
                .Item(k).Text = GetItemData(intIndex, 0)
                For i = 1 To Me.m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                    If Me.m_ParameterInfo.PrefixSuffixListColumn(i).ColumnVisible Then
                        k = k + 1
                        .Item(k).Text = GetItemData(intIndex, Me.m_ParameterInfo.PrefixSuffixListColumn(i).ItemNo)
                    End If
                Next
            End With

        End With

    End Sub

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.DispListView()
    End Sub

    ''' <summary>
    ''' With no selection, both commands are off. With one row, edit is on and delete is off for
    ''' rows already Deleted or NotRegistered. With several rows, edit is off and delete depends on
    ''' whether any selected row qualifies.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        With lstData
            Select Case .SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                Case 1
                    SetEnabledEditButton(True)
                    Dim index As Integer = CInt(Me.lstData.SelectedItems(0).Tag)
                    Select Case EditFlagData(index) ' 2008/10/17 .Tag
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            SetEnabledDeleteButton(False)
                        Case Else
                            SetEnabledDeleteButton(True)
                    End Select
                Case Else
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(Me.isEnableDeleteButton())
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Keeps the form button, the context menu item and the main window's Modify menu item in the
    ''' same state.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Keeps the form button, the context menu item and the main window's Remove menu item in the
    ''' same state.
    ''' </summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled

    End Sub

    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Double-clicking a row acts as pressing the edit button, then the commands are recomputed
        ' for the resulting state.
        Me.btnEdit_AcsD.PerformClick()
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' After the user confirms, each selected row moves to a state that undoes or marks its change.
    ''' Registered or Modified rows become Deleted. Appended and error rows become NotRegistered.
    ''' Deleted and NotRegistered rows keep their flag. Every selected row has its prefix and suffix
    ''' text emptied.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim index As Integer

        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            For i As Integer = 0 To Me.lstData.SelectedItems.Count - 1
                index = CInt(Me.lstData.SelectedItems(i).Tag) ' 2008/10/17

                Select Case EditFlagData(index)
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        EditFlagData(index) = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                        EditFlagData(index) = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError, _
                        DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        EditFlagData(index) = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                Me.PrefixData(index) = ""
                Me.SuffixData(index) = ""

                ' Each row is redrawn in place from the updated data, so the selection and row
                ' order are unchanged.
                Me.DispListViewItem(Me.lstData.SelectedItems(i))
            Next i

            Me.SetButtonsEnabled()
            Me.lstData.Focus()
            ' The device tree is refreshed so it reflects the changed flags.
            Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

        End If
    End Sub

    ''' <summary>
    ''' Edits the first selected row, so a row must be selected. The dialog works on copies of the
    ''' Scan data, so cancelling leaves DeviceData untouched.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim FSingleEdit As GUI.Setting.Address.PrefixSuffix.FSingleEdit = New GUI.Setting.Address.PrefixSuffix.FSingleEdit(Me.m_ParameterInfo, Me.m_DeviceInfo)
        Dim index As Integer
        Dim originalEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
        With FSingleEdit
            index = CInt(Me.lstData.SelectedItems(0).Tag) ' 2008/10/17
            .EditIndex = index
            .EditScan = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
            .OriginalScan = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy

            If .ShowDialog() = DialogResult.OK Then
                originalEditFlag = Me.OriginalEditFlagData(index)
                ' If the edited pair equals the pair in DeviceDataB02, the row gets back its
                ' original flag. This way editing a value back to what it was clears the change.
                If .EditScan.PrefixSettingList(index).Equals(Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(index)) And _
                    .EditScan.SuffixSettingList(index).Equals(Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(index)) Then

                    Me.EditFlagData(index) = originalEditFlag

                Else
                    ' A changed pair that was Registered in DeviceDataB02 becomes Modified. One
                    ' that was NotRegistered becomes Appended.
                    Select Case originalEditFlag
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                            Me.EditFlagData(index) = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Me.EditFlagData(index) = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                    End Select
                End If

                ' The edited text is copied back whether or not the flag changed.
                Me.PrefixData(index) = .EditScan.PrefixSettingList(index).Prefix
                Me.SuffixData(index) = .EditScan.SuffixSettingList(index).Suffix

                Me.DispListViewItem(Me.lstData.SelectedItems(0))
            End If
            Me.SetButtonsEnabled()
        End With

        ' The dialog is disposed after use, whatever the dialog result was.
        FSingleEdit.Dispose()
        FSingleEdit = Nothing
        Me.lstData.Focus()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' "削除"ボタンが有効かどうか(メニューアイテムを操作する)
    ''' </summary>
    ''' <returns>ボタンが有効ならTrue。そうでなければFalse</returns>
    ''' <remarks></remarks>
    Private Function isEnableDeleteButton() As Boolean
        ' Decides the delete state for a multi-row selection. It returns True as soon as any
        ' selected row's prefix flag is Modified, OnError, Registered or Appended.
        Dim i As Integer
        Dim idx As Integer
        Dim AddressData As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
        With Me.lstData
            For i = 0 To .SelectedItems.Count - 1
                ' Uses the row's position rather than its Tag. The two match because DispListView
                ' adds rows in data order with no sorter.
                idx = .SelectedItems(i).Index
                AddressData = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(idx)
                With AddressData
                    If .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified Or _
                       .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError Or _
                       .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered Or _
                       .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        Return True
                    End If
                End With
                AddressData = Nothing
            Next
        End With
        Return False
    End Function

#End Region

End Class
End Namespace
