' Shows the scan prefix/suffix pairs of a device as one list row per index and lets the user edit
' or delete them. Each row reads the same index from the current Scan settings (DeviceData) and
' compares it with the same index in DeviceDataB02, which edits treat as the baseline.
' EditFlagData joins the two per-index flags into one status and writes it to both lists.
' GetItemData and GetImageIndex feed DispListView and DispListViewItem, and every row's Tag holds
' its data index. After each change, SetButtonsEnabled re-syncs the edit and delete controls and
' UpdateTree is called.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter

Namespace GUI.MdiChild.AddressSetting
    Public Class MfpPrefixSuffixSetting
        Inherits AbstractMfpView

#Region "Member Variables"
        ''' <summary>
        ''' Positions in the row image list, chosen by GetImageIndex from each row's combined edit
        ''' flag.
        ''' </summary>
        Private Const IMAGE_INDEX_REGISTED As Integer = 0
        Private Const IMAGE_INDEX_DELETE As Integer = 1
        Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2


        ''' <summary>
        ''' Built in myInit with the title from m_ParameterInfo; used for the delete confirmation.
        ''' </summary>
        Private myMessageBox As Library.CMessageBox

#End Region

#Region "Constracters"
        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                       , ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
            ' The base call comes first and myInit runs last, because myInit uses m_ParameterInfo
            ' and the designer controls (lstData, ToolTip1, EditContextMenu), which
            ' InitializeComponent creates.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()
        End Sub
#End Region


#Region "Initialize"

        ''' <summary>
        ''' Sets the form and list styles and builds the list columns; rows are filled later by the
        ''' Load handler.
        ''' </summary>
        Private Sub myInit()

            myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

            Library.CFormUtility.SetControlStyle(Me, ToolTip1)
            Library.CFormUtility.SetResourceContext(Me, EditContextMenu)

            InitListView()

            'イベントハンドラ追加
            AddHandler lstData.MouseUp, AddressOf lstData_MouseUp
            ' Keyboard and mouse can change the selection, so both events re-run
            ' SetButtonsEnabled.
            AddHandler lstData.KeyUp, AddressOf lstData_KeyUp
            ' Double-click opens the edit dialog for the first selected row through the edit
            ' button.
            AddHandler lstData.DoubleClick, AddressOf lstData_DoubleClick


        End Sub

        ''' <summary>
        ''' Column layout comes from PrefixSuffixListColumn; DispListView and DispListViewItem read
        ''' the same list to map each visible column to an item number.
        ''' </summary>
        Private Sub InitListView()

            Library.CFormUtility.SetListViewStyle(lstData, EditContextMenu, imgState, True)

            '項目構成の取得と設定
            Utility.CPrefixSuffix.ResetListColumns(m_ParameterInfo.PrefixSuffixListColumn, lstData)
        End Sub

#End Region

#Region "Properties(Scan Setting)"
        Public ReadOnly Property DataCount() As Integer
            Get
                ' Returns the last valid index, not the count, so callers loop "0 To DataCount".
                ' With 3 entries it returns 2; with an empty list it returns -1 and the loop does
                ' not run. Only the prefix list is counted, so the suffix list must have an entry
                ' at each of these indices.
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
            End Get

        End Property

        ''' <summary>
        ''' One status for a prefix/suffix pair. If exactly one side is Registered and the other is
        ''' NotRegistered, the pair counts as Registered. Otherwise the prefix flag wins.
        ''' </summary>
        Private Property EditFlagData(ByVal intIndex As Integer) As CEnumDefine.EEditFlag
            Get
                Dim entryPre As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag
                Dim entrySuf As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag

                ' Example: prefix NotRegistered and suffix NotRegistered give NotRegistered;
                ' prefix Modified with any suffix gives Modified.
                If entryPre = EEditFlag.NotRegistered And entrySuf = EEditFlag.NotRegistered Then
                    Return EEditFlag.NotRegistered
                ElseIf entryPre = EEditFlag.Registered And entrySuf = EEditFlag.NotRegistered Then
                    Return EEditFlag.Registered
                ElseIf entryPre = EEditFlag.NotRegistered And entrySuf = EEditFlag.Registered Then
                    Return EEditFlag.Registered
                Else
                    Return entryPre
                End If

            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)

                ' Writes the same flag to both sides, so after any set the getter returns that
                ' value unchanged.
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag = value
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag = value


            End Set
        End Property

        ''' <summary>
        ''' Baseline status of a pair, read from DeviceDataB02. It is NotRegistered only when both
        ''' sides are NotRegistered, and Registered in every other case. btnEdit_AcsD_Click uses it
        ''' to pick the new flag after an edit.
        ''' </summary>
        Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As CEnumDefine.EEditFlag
            Get
                Dim scanSetting As CScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                If scanSetting.PrefixSettingList(intIndex).EditFlag = CEnumDefine.EEditFlag.NotRegistered And scanSetting.SuffixSettingList(intIndex).EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                    Return CEnumDefine.EEditFlag.NotRegistered
                Else
                    Return CEnumDefine.EEditFlag.Registered
                End If

            End Get
        End Property

        Private Property PrefixData(ByVal intIndex As Integer) As String
            Get
                PrefixData = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix

            End Get
            Set(ByVal value As String)
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix = value

            End Set
        End Property

        Private Property SuffixData(ByVal intIndex As Integer) As String
            Get
                SuffixData = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix

            End Get
            Set(ByVal value As String)
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix = value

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

#End Region

#Region "Private Function/Sub"

#Region "List"

        'ListViewの内容設定
        Private Function GetItemData(ByVal intIndex As Integer, ByVal intItemNo As Integer) As String
            ' Item numbers are the ItemNo values of the configured columns: 0 is the status text,
            ' 1 the row number, 2 the prefix, 3 the suffix. Any other number gives an empty cell.
            Select Case intItemNo
                Case 0 '状況
                    Return m_ParameterInfo.GetStatusMessage(EditFlagData(intIndex))
                Case 1  'No.
                    ' The number is one-based and padded to two digits: index 4 gives "05".
                    ' PadLeft never truncates, so index 99 gives "100".
                    Return (intIndex + 1).ToString.PadLeft(2, "0"c)
                Case 2  '名称
                    Return PrefixData(intIndex)
                Case 3
                    Return SuffixData(intIndex)
                Case Else
                    Return ""
            End Select

        End Function

        Private Function GetImageIndex(ByVal intIndex As Integer) As Integer
            ' Appended and NotRegistered show the no-entry image and Deleted shows the delete
            ' image. Registered, Modified and any other flag fall to the registered image.
            Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY
            Select Case EditFlagData(intIndex)
                Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.NotRegistered
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case CEnumDefine.EEditFlag.Deleted
                    intImageIndex = IMAGE_INDEX_DELETE
                Case CEnumDefine.EEditFlag.NotRegistered
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case Else
                    intImageIndex = IMAGE_INDEX_REGISTED
            End Select

            Return intImageIndex

        End Function

        'ListViewの表示
        Private Sub DispListView()

            ' Rebuilds every row from the data. BeginUpdate/EndUpdate prevent a repaint per added
            ' row.
            Me.Cursor = Cursors.WaitCursor

            With lstData
                '操作の制限処理を始める
                .BeginUpdate()
                .Items.Clear()
                ' With the sorter removed, rows stay in data order, so each row's position equals
                ' its data index. isEnableDeleteButton depends on that.
                .ListViewItemSorter = Nothing
                '表示対象データの設定
                Dim objListViewitem As ListViewItem
                Dim i As Integer
                Dim intColIndex As Integer
                'データ本体の設定
                For i = 0 To DataCount
                    ' The first column always shows item 0 (status), whatever column 0's ItemNo
                    ' is. Sub-items come only from visible columns, starting at column index 1.
                    objListViewitem = .Items.Add(GetItemData(i, 0), GetImageIndex(i))
                    With objListViewitem
                        For intColIndex = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                            If m_ParameterInfo.PrefixSuffixListColumn(intColIndex).ColumnVisible Then
                                .SubItems.Add(GetItemData(i, m_ParameterInfo.PrefixSuffixListColumn(intColIndex).ItemNo))
                            End If
                        Next
                        ' The Tag holds the data index, which the edit and delete handlers read
                        ' back with CInt.
                        .Tag = i
                    End With
                Next
                '操作の制限処理を終了する
                .EndUpdate()

                '最初の要素を選択状態にする
                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                    ' Selecting the first row makes the edit button usable straight after loading,
                    ' because SetButtonsEnabled runs next.
                    .Items(0).Selected = True
                End If


            End With

            'ボタンの制御
            SetButtonsEnabled()

            Me.Cursor = Cursors.Default

        End Sub

        ''' <summary>
        ''' Refreshes one row in place, without rebuilding the list. The sub-item position counts
        ''' only visible columns, exactly as DispListView added them, so column visibility must not
        ''' change between the two calls.
        ''' </summary>
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

            With objListViewItem
                Dim intIndex As Integer = CInt(.Tag)
                Dim i As Integer
                Dim intColArg As Integer
                .ImageIndex = GetImageIndex(intIndex)
                '削除元の項目を書き直し
                With .SubItems
                    intColArg = 0
                    .Item(intColArg).Text = GetItemData(intIndex, 0)
                    For i = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                        If m_ParameterInfo.PrefixSuffixListColumn(i).ColumnVisible Then
                            intColArg += 1
                            .Item(intColArg).Text = GetItemData(intIndex, m_ParameterInfo.PrefixSuffixListColumn(i).ItemNo)
                        End If
                    Next
                End With
            End With


        End Sub

#End Region

#End Region

        Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        End Sub
        Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' The list is filled on Load rather than in the constructor.
            DispListView()

        End Sub

#Region "Control"

        'リストビューの状態により、各ボタンの表示状態を切り替え
        Public Sub SetButtonsEnabled()

            ' Zero selected rows disable both actions. One row enables edit, and enables delete
            ' unless the pair is already Deleted or NotRegistered. Several rows disable edit,
            ' because the edit handler only uses the first selected row, and leave delete to
            ' isEnableDeleteButton.
            Select Case lstData.SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)

                Case 1
                    SetEnabledEditButton(True)
                    Dim index As Integer = CInt(lstData.SelectedItems(0).Tag)
                    Select Case EditFlagData(index)
                        Case EEditFlag.Deleted, EEditFlag.NotRegistered
                            SetEnabledDeleteButton(False)

                        Case Else
                            SetEnabledDeleteButton(True)

                    End Select
                Case Else
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(isEnableDeleteButton)

            End Select

        End Sub

        ''' <summary>
        ''' Keeps the button, the context menu entry and the device view's main menu item in the
        ''' same state.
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

#End Region

#Region "イベントハンドラ"

        Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

            ' SetButtonsEnabled runs again afterwards because the dialog may have changed the
            ' row's flag.
            btnEdit_AcsD.PerformClick()
            SetButtonsEnabled()
        End Sub

        Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            SetButtonsEnabled()
        End Sub

        Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            SetButtonsEnabled()
        End Sub


        Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            btnEdit_AcsD.PerformClick()
        End Sub

        Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
            btnDelete_Acs.PerformClick()
        End Sub

        '削除
        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            'メッセージ表示
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

                ' Flag transitions: Registered or Modified become Deleted, and Appended or
                ' NotRegistered become NotRegistered. A row already marked Deleted matches no case
                ' and keeps its flag.
                Dim index As Integer
                Dim i As Integer
                For i = 0 To lstData.SelectedItems.Count - 1
                    index = CInt(lstData.SelectedItems(i).Tag)
                    Select Case EditFlagData(index)
                        Case EEditFlag.Modified, EEditFlag.Registered
                            '削除フラグ
                            EditFlagData(index) = EEditFlag.Deleted
                        Case EEditFlag.Appended
                            '登録除外
                            EditFlagData(index) = EEditFlag.NotRegistered
                        Case EEditFlag.NotRegistered, EEditFlag.Modified
                            '一時登録除外
                            EditFlagData(index) = EEditFlag.NotRegistered
                    End Select

                    ' Both strings are cleared on every path, so a deleted or unregistered pair
                    ' never keeps old text.
                    PrefixData(index) = ""
                    SuffixData(index) = ""
                    '表示の変更
                    DispListViewItem(lstData.SelectedItems(i))
                Next
                ' The button states and the tree are refreshed once, after all selected rows have
                ' been changed.
                SetButtonsEnabled()
                lstData.Focus()
                '項目数が変わるためTREE状態を更新
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End Sub

        '編集
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
            '編集ダイアログの作成
            Using editDialog As New GUI.Setting.Address.PrefixSuffix.FSingleEdit(m_ParameterInfo, m_DeviceInfo)
                With editDialog
                    ' Only the first selected row is edited. The handler assumes at least one row
                    ' is selected, or SelectedItems(0) fails.
                    Dim intIndex As Integer = CInt(lstData.SelectedItems(0).Tag)
                    Dim orgEditFlag As CEnumDefine.EEditFlag
                    .EditIndex = intIndex
                    ' The dialog works on copies of the current and baseline Scan settings, so
                    ' cancelling leaves the device data untouched.
                    .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
                    .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()

                    If .ShowDialog() = DialogResult.OK Then
                        orgEditFlag = OriginalEditFlagData(intIndex)
                        ' If both edited sides equal the baseline, the pair returns to its
                        ' baseline flag. Otherwise a pair with no baseline becomes Appended and a
                        ' baseline-registered pair becomes Modified. Example: both baseline sides
                        ' NotRegistered and the user enters a prefix, so the flag becomes Appended
                        ' and the row shows the no-entry image.
                        If .EditScan.PrefixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex)) And _
                            .EditScan.SuffixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex)) Then
                            EditFlagData(intIndex) = orgEditFlag
                        Else
                            Select Case orgEditFlag
                                Case CEnumDefine.EEditFlag.NotRegistered
                                    EditFlagData(intIndex) = CEnumDefine.EEditFlag.Appended
                                Case CEnumDefine.EEditFlag.Registered
                                    EditFlagData(intIndex) = CEnumDefine.EEditFlag.Modified
                                Case Else
                                    '設定しない
                            End Select
                        End If

                        '設定の取り出し
                        PrefixData(intIndex) = .EditScan.PrefixSettingList(intIndex).Prefix
                        ' Only the two strings are copied back from the dialog's copy; the flag
                        ' was already set above.
                        SuffixData(intIndex) = .EditScan.SuffixSettingList(intIndex).Suffix

                        '表示の変更
                        DispListViewItem(lstData.SelectedItems(0))

                    End If
                End With
            End Using
            ' These steps run even when the dialog is cancelled.
            SetButtonsEnabled()
            lstData.Focus()

            '項目数が変わるためTREE状態を更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

        'チェックが入っているファンクションで削除可能なデータが有るか


        Private Function isEnableDeleteButton() As Boolean

            ' For a multi-row selection, returns True as soon as one selected row's prefix flag is
            ' Modified, NotRegistered, Registered or Appended; Deleted rows never count. Only the
            ' prefix side is checked.
            Dim num As Integer
            Dim index As Integer

            For num = 0 To lstData.SelectedItems.Count - 1

                ' Uses the row position rather than the Tag; both are equal because DispListView
                ' adds rows in data order with no sorter.
                index = lstData.SelectedItems.Item(num).Index

                With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(index)
                    If .EditFlag = EEditFlag.Modified Or .EditFlag = EEditFlag.NotRegistered Or .EditFlag = EEditFlag.Registered Or .EditFlag = EEditFlag.Appended Then
                        Return True
                    End If
                End With

            Next

            Return False

        End Function


#End Region

    End Class
End Namespace
