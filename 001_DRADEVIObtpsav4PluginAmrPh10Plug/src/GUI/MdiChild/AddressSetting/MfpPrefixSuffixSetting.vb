' Shows and edits a device's scan prefix/suffix pairs in a list view, where row i stands for both
' PrefixSettingList(i) and SuffixSettingList(i) of the working DeviceData. DeviceDataB02 holds the
' baseline that the Original* properties read and that edits are compared against. Each entry's
' EditFlag records its pending state, and EditFlagData merges the two flags of a pair into one row
' state. The single-edit dialog, the delete command and the list refresh all go through the index
' kept in each row's Tag. After any change, buttons are re-evaluated and the tree is updated.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility.CPrefixSuffix
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library.CFormUtility
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.PrefixSuffix


Namespace GUI.MdiChild.AddressSetting
Public Class MfpPrefixSuffixSetting
    Inherits AbstractMfpView

#Region "定数定義"
    ''' <summary>
    ''' Image positions returned by GetImageIndex for each row's state icon.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2


#End Region

    ''' <summary>
    ''' Created in myInit with the parameter-supplied title and used for the delete confirmation.
    ''' </summary>
    Private myMessageBox As CMessageBox

    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                    , ByVal _DeviceInfo As v4.DataObjectV41.CDevice _
                    , ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナに必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

    ''' <summary>
    ''' Must run after InitializeComponent, because it styles and wires controls the designer
    ''' creates.
    ''' </summary>
    Private Sub myInit()

        ' MessageBoxオブジェクトの作成
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        ' コントロールのスタイル設定
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)

        ' リソースを設定
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' ListViewの初期化
        InitListView()

        ' These handlers are attached here rather than through Handles. Each one re-evaluates the
        ' button state after the selection changes by mouse, key or double-click.
        AddHandler Me.lstData.MouseUp, AddressOf lstData_MouseUp
        AddHandler Me.lstData.KeyUp, AddressOf lstData_KeyUp
        AddHandler Me.lstData.DoubleClick, AddressOf lstData_DoubleClick
    End Sub

    ' ListViewの初期化
    Private Sub InitListView()

        ' スタイル設定

        CFormUtility.SetListViewStyle(Me.lstData, Me.EditContextMenu, Me.imgState, True)

        ' Passes the same PrefixSuffixListColumn list that DispListView and DispListViewItem walk,
        ' so the columns and sub-items line up.
        ResetListColumns(m_ParameterInfo.PrefixSuffixListColumn, Me.lstData)
    End Sub

    ''' <summary>
    ''' Returns the last valid index, not a count, and is used as the inclusive upper bound of the
    ''' fill loop. For an empty list it returns -1, so no rows are added. The suffix list is assumed
    ''' to be at least as long as the prefix list.
    ''' </summary>
    Public ReadOnly Property DataCount() As Integer
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
        End Get
    End Property

    ''' <summary>
    ''' The getter merges the pair into one state. Both NotRegistered gives NotRegistered.
    ''' Registered paired with NotRegistered, in either order, gives Registered. Any other mix gives
    ''' the prefix flag, so a Modified prefix with a Registered suffix gives Modified. The setter
    ''' writes both flags so the pair stays in step.
    ''' </summary>
    Private Property EditFlagData(ByVal intIndex As Integer) As EEditFlag
        Get
            Dim prefixFlag As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag
            Dim suffixFlag As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag

            If prefixFlag = EEditFlag.NotRegistered And suffixFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.NotRegistered
            End If
            If prefixFlag = EEditFlag.Registered And suffixFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.Registered
            End If
            If prefixFlag = EEditFlag.NotRegistered And suffixFlag = EEditFlag.Registered Then
                Return EEditFlag.Registered
            End If
            Return prefixFlag
        End Get
        Set(ByVal value As EEditFlag)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag = value
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag = value
        End Set
    End Property

    ''' <summary>
    ''' Reduces the DeviceDataB02 pair to two outcomes: NotRegistered only when both entries are
    ''' NotRegistered, and Registered otherwise. Edit uses this to restore or derive flags.
    ''' </summary>
    Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As EEditFlag
        Get
            Dim objScan As CScan
            Dim prefixFlag As EEditFlag
            Dim suffixFlag As EEditFlag

            objScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan

            prefixFlag = objScan.PrefixSettingList(intIndex).EditFlag
            suffixFlag = objScan.SuffixSettingList(intIndex).EditFlag

            If prefixFlag = EEditFlag.NotRegistered And suffixFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.NotRegistered
            Else
                Return EEditFlag.Registered
            End If
        End Get
    End Property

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

    ''' <summary>
    ''' The item number comes from the column definition. 0 is the status text, 1 is the one-based
    ''' row number padded to two digits (index 4 gives "05", index 10 gives "11"), 2 is the prefix
    ''' and 3 is the suffix. Any other number gives an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal intIndex As Integer, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0 ' ステータス
                Return m_ParameterInfo.GetStatusMessage(EditFlagData(intIndex))
            Case 1
                Return (intIndex + 1).ToString.PadLeft(2, "0"c)
            Case 2
                Return PrefixData(intIndex)
            Case 3
                Return SuffixData(intIndex)
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' OnErrorDuplicate shares the no-entry icon with NotRegistered. Registered, Modified,
    ''' Appended, OnError and any other flag get the registered icon.
    ''' </summary>
    Private Function GetImageIndex(ByVal intIndex As Integer) As Integer


        Dim flag As EEditFlag = EditFlagData(intIndex)
        Dim IndexNo As Integer = IMAGE_INDEX_NO_ENTRY

        Select Case flag
            Case EEditFlag.NotRegistered
                IndexNo = IMAGE_INDEX_NO_ENTRY
            Case EEditFlag.Deleted
                IndexNo = IMAGE_INDEX_DELETE
            Case EEditFlag.OnErrorDuplicate
                IndexNo = IMAGE_INDEX_NO_ENTRY
            Case Else
                IndexNo = IMAGE_INDEX_REGISTED
        End Select

        Return IndexNo
    End Function

    ''' <summary>
    ''' Rebuilds every row from the data. Column 0 always supplies the item text, and later columns
    ''' add sub-items only when visible. Each Tag stores the data index, so later handlers map a row
    ''' back to its entries.
    ''' </summary>
    Public Sub DispListView()
        Dim intIndex, intColIndex As Integer
        Dim objItem As ListViewItem

        Cursor = Cursors.WaitCursor
        With Me.lstData
            .BeginUpdate()

            .Items.Clear()
            ' Clears any sorter so rows stay in data order while they are added.
            .ListViewItemSorter = Nothing

            For intIndex = 0 To DataCount
                objItem = .Items.Add(GetItemData(intIndex, 0), GetImageIndex(intIndex))

                With objItem
                    For intColIndex = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                        If m_ParameterInfo.PrefixSuffixListColumn(intColIndex).ColumnVisible Then
                            .SubItems.Add(GetItemData(intIndex, m_ParameterInfo.PrefixSuffixListColumn(intColIndex).ItemNo))
                        End If
                    Next intColIndex
                    .Tag = intIndex
                End With
            Next intIndex

            .EndUpdate()

            If .Items.Count > 0 Then
                ' The list was just cleared and has no selection, so the first row always becomes
                ' selected when rows exist.
                If .SelectedItems.Count = 0 Then .Items(0).Selected = True
            End If
        End With

        SetButtonsEnabled()

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes one existing row in place. Sub-item positions are counted over visible columns the
    ''' same way DispListView built them, so column visibility must not change between the two
    ''' calls, or the texts land in the wrong cells.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim intColIndex As Integer
        Dim intIndex As Integer

        intIndex = objListViewItem.Tag

        With objListViewItem
            .ImageIndex = GetImageIndex(intIndex)
            With .SubItems
                Dim i As Integer
                i = 0
                .Item(i).Text = GetItemData(intIndex, 0)
                For intColIndex = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                    If m_ParameterInfo.PrefixSuffixListColumn(intColIndex).ColumnVisible Then
                        i = i + 1
                        .Item(i).Text = GetItemData(intIndex, m_ParameterInfo.PrefixSuffixListColumn(intColIndex).ItemNo)
                    End If
                Next intColIndex
            End With
        End With
    End Sub

    Private Sub MfpTitleSetting_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    Private Sub MfpTitleSetting_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        DispListView()
    End Sub

#Region "ボタンのEnable/Disable変更"

    ''' <summary>
    ''' Editing works on one row only. With exactly one selected, delete is allowed unless that row
    ''' is already Deleted or NotRegistered. With several selected, delete is allowed if any of them
    ''' qualifies.
    ''' </summary>
    Public Sub SetButtonsEnabled()

        Dim intIndex As Integer

        Select Case lstData.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
            Case 1

                SetEnabledEditButton(True)

                intIndex = lstData.SelectedItems(0).Tag
                Select Case Me.EditFlagData(intIndex)
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                        SetEnabledDeleteButton(False)
                    Case Else
                        SetEnabledDeleteButton(True)
                End Select

            Case Else
                SetEnabledEditButton(False)

                SetEnabledDeleteButton(isEnableDeleteButton())


        End Select
    End Sub

    ''' <summary>
    ''' Keeps the button, the context menu item and the main window's Modify menu in the same state.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)

        Me.btnEdit_AcsD.Enabled = blnEnabled

        Me.ctmEdit.Enabled = blnEnabled

        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' Mirrors SetEnabledEditButton for the delete command and the Remove menu.
    ''' </summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)

        btnDelete_Acs.Enabled = bEnabled

        ctmDelete.Enabled = bEnabled

        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled

    End Sub

#End Region

    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PerformClick does nothing while the button is disabled, so a double-click with several
        ' rows selected opens no dialog.
        Me.btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub

    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub


    Private Sub lstData_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub ctmEdit_Click(sender As System.Object, e As System.EventArgs) Handles ctmEdit.Click
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(sender As System.Object, e As System.EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' For existing entries, Modified or Registered becomes Deleted. Appended and error entries
    ''' fall back to NotRegistered. Already Deleted or NotRegistered entries keep their flag. The
    ''' texts are cleared in every case.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete_Acs.Click
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            Dim intIndex As Integer
            Dim intItemIndex As Integer

            For intIndex = 0 To lstData.SelectedItems.Count - 1
                intItemIndex = lstData.SelectedItems(intIndex).Tag


                Select Case EditFlagData(intItemIndex)
                    Case EEditFlag.Modified, EEditFlag.Registered
                        EditFlagData(intItemIndex) = EEditFlag.Deleted
                    Case EEditFlag.Appended
                        EditFlagData(intItemIndex) = EEditFlag.NotRegistered
                    Case EEditFlag.OnErrorDuplicate, EEditFlag.OnError
                        EditFlagData(intItemIndex) = EEditFlag.NotRegistered
                End Select

                PrefixData(intItemIndex) = ""
                SuffixData(intItemIndex) = ""

                ' SelectedItems is indexed by the same loop counter, so the row redrawn is the one
                ' just changed.
                DispListViewItem(lstData.SelectedItems(intIndex))

            Next
            SetButtonsEnabled()
            lstData.Focus()
            Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Requires a selected row, since SelectedItems(0) is read directly. The edit button is only
    ''' enabled when exactly one row is selected.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim objSingleEditFSDialog As FSingleEdit
        Dim intIndex As Int32
        Dim objOldEditFlag As EEditFlag

        objSingleEditFSDialog = New FSingleEdit(Me.m_ParameterInfo, m_DeviceInfo)
        With objSingleEditFSDialog
            intIndex = lstData.SelectedItems(0).Tag()

            .EditIndex = intIndex
            ' The dialog works on copies, so cancelling leaves DeviceData untouched.
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()

            If .ShowDialog = DialogResult.OK Then
                ' If both edited entries equal the DeviceDataB02 entries, the baseline flag comes
                ' back. Otherwise Registered becomes Modified and NotRegistered becomes Appended.
                ' For example, typing a prefix into an empty baseline slot gives Appended, and
                ' clearing it again restores NotRegistered.
                objOldEditFlag = OriginalEditFlagData(intIndex)

                If .EditScan.PrefixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex)) _
                    And .EditScan.SuffixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex)) Then
                    '編集していない元と同じ場合は元のフラグに戻す。
                    EditFlagData(intIndex) = objOldEditFlag

                Else
                    Select Case objOldEditFlag
                        Case EEditFlag.Registered
                            EditFlagData(intIndex) = EEditFlag.Modified
                        Case EEditFlag.NotRegistered
                            '入力データが入っていたら新規追加に
                            EditFlagData(intIndex) = EEditFlag.Appended
                        Case Else
                    End Select
                End If

                ' Only the prefix and suffix texts are copied back from the edited copy; other
                ' fields of the copy are discarded.
                PrefixData(intIndex) = .EditScan.PrefixSettingList(intIndex).Prefix
                SuffixData(intIndex) = .EditScan.SuffixSettingList(intIndex).Suffix
                DispListViewItem(lstData.SelectedItems(0))
            End If
            SetButtonsEnabled()

            ' A form shown with ShowDialog is not disposed on close, so it is released here.
            .Dispose()

            objSingleEditFSDialog = Nothing
        End With

        ' フォーカスをリストビューに(リストを選択状態に)
        lstData.Focus()

        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub


    ''' <summary>
    ''' Checks only the prefix entry's flag, at each selected row's list position, and returns True
    ''' on the first Modified, OnErrorDuplicate, Registered or Appended entry.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean

        For intCnt As Integer = 0 To lstData.SelectedItems.Count - 1
            Dim intIndex = lstData.SelectedItems.Item(intCnt).Index
            Dim objPrefixSetting As CPrefixSetting

            objPrefixSetting = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex)

            If objPrefixSetting.EditFlag = EEditFlag.Modified Or _
               objPrefixSetting.EditFlag = EEditFlag.OnErrorDuplicate Or _
               objPrefixSetting.EditFlag = EEditFlag.Registered Or _
               objPrefixSetting.EditFlag = EEditFlag.Appended Then
                Return True
            End If

            objPrefixSetting = Nothing
        Next

        Return False
    End Function
End Class
End Namespace
