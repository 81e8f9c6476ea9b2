' Lists the device's group abbreviation entries from
' m_DeviceInfo.DeviceData.Address.GroupAbbrCollection in a ListView and lets the user edit,
' delete, copy, paste and search them, deciding each entry's edit flag by comparing it with the
' entry at the same index in DeviceDataB02. Each row's Tag holds its entry's index into the
' collection, and every lookup from a row goes through that tag via GetObjectIndex and GetObject.
' GetItemData formats one column of an entry by item number, and DispListView and DispListViewItem
' use it to build or refresh rows. After each change the touched rows are redrawn, GetDataCount
' refreshes the shared entry and empty counts, and SetButtonsEnabled recomputes the allowed
' actions from the selection, those counts and the copy buffer myGroupAbbrCopyCollection.
' Context-menu items and double-click forward to the matching button through PerformClick.
Imports System
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' Besides the base view's m_DeviceInfo and m_ParameterInfo, the only state is the counts, the
    ''' copy buffer, the message box and the two label fragments below.
    ''' </summary>
    Public Class MfpGroupSetting
        Inherits AbstractMfpView
        ''' <summary>
        ''' The order matters: the base constructor stores the device and parameter objects,
        ''' InitializeComponent creates the controls, and myInit then reads both of them
        ''' (lblGroupItemCount.Text, lstGroup, m_ParameterInfo), so it cannot run earlier.
        ''' </summary>
        Public Sub New( _
            ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal _DeviceInfo As CDevice, _
            ByVal _ParameterInfo As GUI.CParameterInfo _
            )
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            'この呼び出しは、コンポーネント デザイナーで必要です。
            InitializeComponent()

            'InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()
        End Sub

        ''' <summary>
        ''' Empty-slot count written by GetDataCount through Utility.CGroupAbbr.DataCount;
        ''' GetSelectedRowStatus allows copying only while the number of selected existing entries
        ''' does not exceed it.
        ''' </summary>
        Private myEmptyCount As Integer
        ''' <summary>
        ''' Entry count written by GetDataCount; it feeds the count label and SetButtonsEnabled
        ''' turns Find off when it is zero.
        ''' </summary>
        Private myEntryCount As Integer
        ''' <summary>
        ''' Copy buffer filled by btnCopy_Acs_Click and read by paste and by the paste-enable rule;
        ''' it is replaced on Load and on every Copy, so earlier buffered entries never mix with new
        ''' ones.
        ''' </summary>
        Private myGroupAbbrCopyCollection As CGroupAbbrCollection
        Private myMessageBox As Library.CMessageBox

        ''' <summary>
        ''' Label fragments for DispEntryCount: mySpltUnit is " / " and myItemUnit is a space plus
        ''' the label's design-time text.
        ''' </summary>
        Private myItemUnit As String
        Private mySpltUnit As String

#Region "初期化処理"

        ''' <summary>
        ''' 初期処理定義
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub myInit()
            ' The message box takes its title from the parameter info, so every prompt in this
            ' view shares that title.
            myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)
            myGroupAbbrCopyCollection = New CGroupAbbrCollection()
            Library.CFormUtility.SetControlStyle(Me, ToolTip1)
            Library.CFormUtility.SetResourceContext(Me, EditContextMenu)
            InitListView()
            ' This must run before anything calls DispEntryCount, because that overwrites
            ' lblGroupItemCount.Text; reading it afterwards would build the unit from a count
            ' string.
            myItemUnit = Space(1) & lblGroupItemCount.Text
            mySpltUnit = Space(1) & "/" & Space(1)
            ' These list handlers are attached here with AddHandler rather than Handles; myInit
            ' runs once per constructor, so each is attached once.
            AddHandler lstGroup.MouseUp, AddressOf lstGroup_MouseUp
            AddHandler lstGroup.KeyUp, AddressOf lstGroup_KeyUp
            AddHandler lstGroup.DoubleClick, AddressOf lstGroup_DoubleClick
        End Sub

        ''' <summary>
        ''' ListView 初期処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub InitListView()
            'アドレス帳表示リストビュー
            Library.CFormUtility.SetListViewStyle(lstGroup, EditContextMenu, ctlIconList.Items, True)
            ' The same GroupAbbrListColumn list later decides which subitems DispListView adds, so
            ' the header layout set here and the row contents stay aligned.
            Utility.CGroupAbbr.ResetListColumns(m_ParameterInfo.GroupAbbrListColumn, lstGroup)
        End Sub

        ''' <summary>
        ''' Row filter for DispListView; it returns True for every entry, so each collection entry
        ''' gets a row.
        ''' </summary>
        Private Function IsView(ByVal objGroupAbbr As CGroupAbbr) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' リストビューの１アイテムのデ?タを取り?す
        ''' </summary>
        ''' <param name="objGroupAbbr"></param>
        ''' <param name="intItemNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetItemData(ByVal objGroupAbbr As CGroupAbbr, ByVal intItemNo As Integer) As String
            ' Item numbers map to columns: 0 status text, 1 displayed number, 2 name, 3 member
            ' abbreviation numbers, 4 frequently-used text, 5 search key; any other number yields
            ' an empty cell.
            Select Case intItemNo
                Case 0 : Return m_ParameterInfo.GetStatusMessage(objGroupAbbr.EditFlag)   '状態
                Case Is = 1 : Return objGroupAbbr.DispGroupAbbrNo               'グループ短縮
                Case Is = 2 : Return objGroupAbbr.Name                          '名称
                Case Is = 3                                                     'Groupに登?されている短縮№
                    Dim intAbbrLoopCnt As Integer
                    Dim strAbbrNos As String = ""
                    If objGroupAbbr.AbbrNoList.Count > 0 Then
                        For intAbbrLoopCnt = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If strAbbrNos <> "" Then
                                strAbbrNos = strAbbrNos & ", "
                            End If
                            ' Each member number is zero-padded to four digits and joined with ",
                            ' ", so a list of "5" and "12" shows as "0005, 0012"; an empty list
                            ' leaves the cell empty.
                            strAbbrNos = strAbbrNos & objGroupAbbr.AbbrNoList(intAbbrLoopCnt).PadLeft(4, "0"c)
                        Next intAbbrLoopCnt
                    End If
                    Return strAbbrNos
                Case Is = 4 : Return m_ParameterInfo.GetWellUse(objGroupAbbr.IsWellUse)   'よく使う
                Case Is = 5
                    ' The search key is shown only for an existing entry, so empty slots show a
                    ' blank cell rather than a formatted default key.
                    If objGroupAbbr.IsExist Then
                        Return m_ParameterInfo.GetSearchKey(objGroupAbbr.SearchKey)
                    Else
                        Return ""
                    End If
                Case Else : Return ""
            End Select
        End Function

        ''' <summary>
        ''' リストビュー表示
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub DispListView()
            ' Rebuilds every row from the collection; the wait cursor and BeginUpdate/EndUpdate
            ' cover the whole refill.
            Me.Cursor = Cursors.WaitCursor
            Dim intItemLoopCnt As Integer
            With lstGroup
                .BeginUpdate()
                .Items.Clear()
                ' Removing the sorter makes the rows stay in collection order as they are added
                ' instead of being re-sorted on each Add.
                .ListViewItemSorter = Nothing
                Dim objListViewItem As ListViewItem
                Dim objAddressData As CGroupAbbr
                For Each objAddressData In m_DeviceInfo.DeviceData.Address.GroupAbbrCollection
                    If IsView(objAddressData) Then
                        ' Column 0 is always the status text and becomes the item's own text; the
                        ' icon index comes from the entry through ctlIconList.
                        objListViewItem = .Items.Add(GetItemData(objAddressData, 0), ctlIconList.GetImageIndex(objAddressData))
                        ' The tag set at the end of this block is GroupAbbrNo minus one (entry "3"
                        ' gives tag 2), and GetObjectIndex reads it back as the index into
                        ' GroupAbbrCollection, so a row finds its entry by number, not by its
                        ' position in the list.
                        With objListViewItem
                            ' The loop starts at 1 because column 0 is the item text; hidden
                            ' columns get no subitem, so subitem positions count only visible
                            ' columns.
                            For intItemLoopCnt = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                                If m_ParameterInfo.GroupAbbrListColumn(intItemLoopCnt).ColumnVisible Then
                                    .SubItems.Add(GetItemData(objAddressData, m_ParameterInfo.GroupAbbrListColumn(intItemLoopCnt).ItemNo))
                                End If
                            Next intItemLoopCnt
                            '2006.3.23
                            .Tag = CInt(objAddressData.GroupAbbrNo) - 1
                        End With
                    End If
                Next objAddressData
                .EndUpdate()
            End With
            ' SetButtonsEnabled reads myEntryCount before the GetDataCount below refreshes it, so
            ' here Find follows the previous count; MfpGroupSetting_Load calls GetDataCount first
            ' so the initial display has a current count.
            SetButtonsEnabled()
            GetDataCount()
            Cursor = Cursors.Default

        End Sub

        ''' <summary>
        ''' 指定されたアイテムを更新
        ''' </summary>
        ''' <param name="objListViewItem"></param>
        ''' <remarks></remarks>
        Public Sub DispAbbrListViewItem(ByVal objListViewItem As ListViewItem)
            ' Refreshes one existing row in place, with the same code as DispListViewItem; the row
            ' must already have one subitem per visible column, as DispListView built it with the
            ' current column visibility.
            Dim intItemLoopCnt As Integer, intSubItemLoopCnt As Integer
            Dim objGroupAbbrData As CGroupAbbr
            objGroupAbbrData = GetObject(GetObjectIndex(objListViewItem))
            With objListViewItem
                .ImageIndex = ctlIconList.GetImageIndex(objGroupAbbrData)
                With .SubItems
                    intSubItemLoopCnt = 0
                    .Item(intSubItemLoopCnt).Text = GetItemData(objGroupAbbrData, 0)
                    For intItemLoopCnt = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                        If m_ParameterInfo.GroupAbbrListColumn(intItemLoopCnt).ColumnVisible Then
                            ' The subitem counter advances only for visible columns, mirroring how
                            ' DispListView added them; a column made visible since the row was
                            ' built would index past the row's subitems.
                            intSubItemLoopCnt = intSubItemLoopCnt + 1
                            .Item(intSubItemLoopCnt).Text = GetItemData(objGroupAbbrData, m_ParameterInfo.GroupAbbrListColumn(intItemLoopCnt).ItemNo)
                        End If
                    Next intItemLoopCnt
                End With
            End With
        End Sub

#End Region

#Region "ListView ítem ?"
        ''' <summary>
        ''' Index により CGroupAbbr オブジェクトを取得する
        ''' </summary>
        ''' <param name="intObjectIndex"></param>
        ''' <value></value>
        ''' <remarks></remarks>
        Private Property GetObject(ByVal intObjectIndex As Integer) As CGroupAbbr
            Get
                ' Index-based access to the live collection; reading returns the stored entry and
                ' assigning replaces the element at that index.
                Return m_DeviceInfo.DeviceData.Address.GroupAbbrCollection(intObjectIndex)
            End Get
            Set(ByVal Value As CGroupAbbr)
                m_DeviceInfo.DeviceData.Address.GroupAbbrCollection(intObjectIndex) = Value
            End Set
        End Property

        ''' <summary>
        ''' Index により ListViewItem オブジェクトを取得する
        ''' </summary>
        ''' <param name="intListViewItem"></param>
        ''' <value></value>
        ''' <remarks></remarks>
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
            ' The tag is the zero-based index set in DispListView (GroupAbbrNo minus one).
            Return CInt(intListViewItem.Tag)
        End Function

        ''' <summary>
        ''' 選択された ListViewItemに対する CGroupAbbr オブジェクトを取得する
        ''' </summary>
        ''' <param name="intSelectedIndex"></param>
        ''' <value></value>
        ''' <remarks></remarks>
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CGroupAbbr
            Dim intObjectIndex As Integer
            intObjectIndex = SelectedObjectIndex(intSelectedIndex)
            ' With nothing selected SelectedObjectIndex gives -1, so this returns Nothing instead
            ' of indexing the collection.
            If intObjectIndex < 0 Then Return Nothing
            Return GetObject(intObjectIndex)
        End Function

        ''' <summary>
        '''  選択された CGroupAbbr オブジェクトのIndexを取得する
        ''' </summary>
        ''' <param name="intSelectedIndex"></param>
        ''' <value></value>
        ''' <remarks></remarks>
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            ' -1 signals an empty selection to SelectedObject and callers.
            If lstGroup.SelectedItems.Count = 0 Then Return -1
            ' intSelectedIndex is a position within SelectedItems, not a row index in the list;
            ' SelectedItems(1) is the second selected row wherever it is.
            Return GetObjectIndex(lstGroup.SelectedItems(intSelectedIndex))
        End Function
#End Region

        Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.SizeChanged
        End Sub

        Private Sub MfpGroupSetting_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            ' Any buffer from an earlier visit is dropped, and counts are taken before
            ' DispListView so the button rules it calls see current numbers.
            myGroupAbbrCopyCollection = New CGroupAbbrCollection()
            GetDataCount()
            DispListView()
        End Sub

        ''' <summary>
        ''' 検索ボタンClick
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
            ' The dialog searches lstGroup itself, with find columns 0 and 2 resolved through
            ' GetFindColumn against the current column set.
            Dim frmeFindWord As New GUI.Common.FFindKeyWord( _
                                m_ParameterInfo.MessageBoxTitle, m_ParameterInfo.HelpFolderPath, lstGroup, _
                                m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.GroupAbbrListColumn), _
                                m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.GroupAbbrListColumn), "")
            With frmeFindWord
                ' The keyword is seeded from and written back to m_ParameterInfo, so the next
                ' search in any view sharing that object starts with the last word used.
                .FindWord = m_ParameterInfo.FindKeyWord
                .ShowDialog()
                m_ParameterInfo.FindKeyWord = .FindWord
                .Dispose()
            End With
            frmeFindWord = Nothing
            ' The dialog works on lstGroup and may leave a different selection, so button states
            ' are recomputed afterwards.
            SetButtonsEnabled()
        End Sub

        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CGroupAbbr
            ' Returns the entry at the same index in DeviceDataB02; the edit and multi-edit paths
            ' compare against it to decide the edit flag.
            Return m_DeviceInfo.DeviceDataB02.Address.GroupAbbrCollection(intIndex)
        End Function

        ''' <summary>
        ''' 編集ボタンClick
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
            Dim blnRet As Boolean
            ' Index of the first selected row's entry, or -1 when nothing is selected; only the
            ' single-edit path uses it.
            Dim intObjectIndex As Integer = SelectedObjectIndex(0)
            ' Exactly one selection opens the full editor; any other count takes the
            ' reference-permission multi-edit path, and SetButtonsEnabled disables Edit when
            ' nothing is selected.
            If lstGroup.SelectedItems.Count = 1 Then
                blnRet = True
                If blnRet Then
                    ' グループ短縮画面表示
                    Using frmSingleEdit As New GUI.Setting.Address.Group.FSingleEdit(m_ParameterInfo, m_DeviceInfo)
                        With frmSingleEdit
                            ' The dialog receives copies of the abbreviation list, the entry and
                            ' its baseline, so the live data changes only through the write-back
                            ' below after OK.
                            .AbbrCollection = CType(m_DeviceInfo.DeviceData.Address.AbbrCollection.Copy, CAbbrCollection)
                            .EditGroupAbbr = CType(GetObject(intObjectIndex).Copy, CGroupAbbr)
                            .OriginalGroupAbbr = CType(GetOriginalInfo(intObjectIndex).Copy, CGroupAbbr)
                            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                                ' The flag is taken from the baseline entry, not from the edited
                                ' one, so repeated edits keep being judged against the original
                                ' state.
                                Dim objEditFlag As CEnumDefine.EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
                                ' If the result equals the baseline the baseline flag is restored,
                                ' so editing an entry back to its original content shows it as
                                ' unchanged again.
                                If .EditGroupAbbr.Equals(GetOriginalInfo(intObjectIndex)) Then
                                    .EditGroupAbbr.EditFlag = objEditFlag
                                Else
                                    ' Registered becomes Modified and NotRegistered becomes Appended. Any
                                    ' other flag stays as carried on the edited copy, since there
                                    ' is no Case Else.
                                    Select Case objEditFlag
                                        Case Is = CEnumDefine.EEditFlag.Registered
                                            .EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                                        Case Is = CEnumDefine.EEditFlag.NotRegistered
                                            .EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                                    End Select
                                End If
                                ' The edited copy replaces the collection element; the counts are
                                ' refreshed before the row is redrawn, and the row stays selected
                                ' so SelectedItems(0) is the same row.
                                GetObject(intObjectIndex) = .EditGroupAbbr
                                GetDataCount()
                                DispListViewItem(lstGroup.SelectedItems(0))
                            Else
                                'Noneのままの場合デフォルトに戻す
                                If GetObject(intObjectIndex).IsExist = False Then
                                    ' Cancelling on an entry that does not exist resets it with
                                    ' SetDefault(False), discarding anything set on it earlier.
                                    GetObject(intObjectIndex).SetDefault(False)
                                End If
                            End If
                        End With
                        SetButtonsEnabled()
                    End Using
                End If
            Else
                Dim referTargetNo As String
                Dim targetIndex() As Integer = New Integer(lstGroup.SelectedItems.Count - 1) {}
                Dim referLevel As String
                ' GetRefer yields the permission type shared by all selected entries, or "" if
                ' they differ; GetReferPossibleLevel then yields their shared level or group
                ' number, or "".
                referTargetNo = GetRefer()
                referLevel = GetReferPossibleLevel(referTargetNo)
                Dim dlg As GUI.Setting.Address.UserControl.FSelectReferMulti = Nothing
                dlg = New GUI.Setting.Address.UserControl.FSelectReferMulti(m_DeviceInfo, referTargetNo, referLevel, m_ParameterInfo)
                ' IsGroupEdit is set before the dialog is shown so it opens in its group-edit mode
                ' with the shared values prefilled.
                dlg.IsGroupEdit = True
                With dlg
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim i As Integer
                        For i = 0 To lstGroup.SelectedItems.Count - 1 'ListViewで選択された行数分だけ繰り返す
                            Dim editGroupAbbr As CGroupAbbr = SelectedObject(i)
                            Dim intOriginalIndex As Integer = SelectedObjectIndex(i)
                            ' The baseline is taken through .Copy so comparing it with the edited
                            ' entry does not touch DeviceDataB02.
                            Dim originalInfo As CGroupAbbr = GetOriginalInfo(intOriginalIndex).Copy
                            With editGroupAbbr
                                .ReferLicence.UseReferLicence = dlg.UseReferLicence
                                ' For "Level" only the level is copied and for "Group" only the
                                ' group number; any other type value changes only UseReferLicence.
                                If .ReferLicence.UseReferLicence = "Level" Then
                                    .ReferLicence.ReferPossibleLevel = dlg.ReferPossibleLevel
                                ElseIf .ReferLicence.UseReferLicence = "Group" Then
                                    .ReferLicence.ReferGroupNo = dlg.ReferGroupNo
                                End If
                            End With
                            'Update editFlag.
                            Dim objEditFlag As CEnumDefine.EEditFlag = originalInfo.EditFlag
                            ' The same flag rule as the single-edit path: equal to the baseline
                            ' restores its flag, otherwise Registered becomes Modified and
                            ' NotRegistered becomes Appended.
                            If editGroupAbbr.Equals(originalInfo) Then
                                editGroupAbbr.EditFlag = objEditFlag
                            Else
                                Select Case objEditFlag
                                    Case Is = CEnumDefine.EEditFlag.Registered
                                        editGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                                    Case Is = CEnumDefine.EEditFlag.NotRegistered
                                        editGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                                End Select
                            End If
                            'Update data by edited data.
                            GetObject(intOriginalIndex) = editGroupAbbr
                            DispListViewItem(lstGroup.SelectedItems(i))
                        Next
                        ' Counts are refreshed once after all selected entries are written back;
                        ' cancelling leaves data and counts unchanged.
                        GetDataCount()
                    End If
                End With
                SetButtonsEnabled()
                ' The dialog is not in a Using block here, so it is disposed explicitly after its
                ' values have been read.
                dlg.Dispose()
                dlg = Nothing
            End If
            ' Both paths end here whether the dialog was confirmed or cancelled, so the tree is
            ' refreshed even after a cancel.
            lstGroup.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub

        ''' <summary>
        ''' ボタンのEnable属性をセットする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetButtonsEnabled()
            ' Recomputes Edit, Delete, Copy, Paste and Find from the selection size, the selected
            ' entries' state, the counts from GetDataCount and the copy buffer.
            If lstGroup.SelectedItems.Count = 0 Then
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledCopyButton(False)
                SetEnabledPasteButton(False)
            ElseIf lstGroup.SelectedItems.Count = 1 Then

                Dim objDataEmptyAll, objDataEmptyUnder As GUI.CParameterInfo.DataEmptyStatus
                Dim objDataExist As GUI.CParameterInfo.DataExistStatus
                Dim bolAllEdited As Boolean
                GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited)
                ' With exactly one row selected, its entry decides the rules: an existing entry
                ' can be edited, deleted or copied, and an empty one can be edited or pasted into.
                With SelectedObject(0)
                    'Copy Paste Delete Edit Enable Control
                    If .IsExist Then
                        '未登録ではない
                        SetEnabledEditButton(True)               '編集
                        SetEnabledDeleteButton(True)            '削除
                        ' Copy needs at least one existing entry and no more existing entries than
                        ' myEmptyCount; with one existing entry selected and myEmptyCount 0, the
                        ' status is LimitOver and Copy stays off.
                        SetEnabledCopyButton(IsExistRegistedData(objDataExist) And IsEmptyPastedData(objDataEmptyAll))             'コピー
                        SetEnabledPasteButton(False)            '貼り付け
                    Else
                        ' An entry flagged Deleted can be neither edited nor pasted over.
                        If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            SetEnabledEditButton(False)           '編集
                        Else
                            SetEnabledEditButton(True)           '編集
                        End If
                        SetEnabledDeleteButton(False)           '削除
                        SetEnabledCopyButton(False)              'コピー
                        ' A Deleted entry takes no paste either, so it keeps its Deleted flag
                        ' until the data is otherwise reset.
                        If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            SetEnabledPasteButton(False)
                        Else
                            ' Paste needs a non-empty buffer and at least as many empty rows from
                            ' this row to the end of the list as buffered entries.
                            SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))             '貼り付け
                        End If
                    End If
                End With
            Else
                Dim objDataEmptyAll, objDataEmptyUnder As GUI.CParameterInfo.DataEmptyStatus
                Dim objDataExist As GUI.CParameterInfo.DataExistStatus
                Dim bolAllEdited As Boolean
                GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited)

                ' For a multiple selection Edit is allowed only if every selected entry reports
                ' IsEntry, and Paste is never offered.
                SetEnabledEditButton(bolAllEdited)           '編集
                ' Delete is allowed as soon as any selected entry exists, even if others are
                ' empty.
                SetEnabledDeleteButton(IsExistRegistedData(objDataExist))           '削除
                SetEnabledCopyButton(IsExistRegistedData(objDataExist) And IsEmptyPastedData(objDataEmptyAll))             'コピー
                SetEnabledPasteButton(False)            '貼り付け
            End If
            ' Find is offered only while at least one entry is registered, based on the count from
            ' the most recent GetDataCount.
            If myEntryCount = 0 Then
                SetEnabledFindButton(False)             '検索
            Else
                SetEnabledFindButton(True)             '検索
            End If

        End Sub

        ''' <summary>
        ''' 選択範囲のステータスを取得する
        ''' </summary>
        ''' <param name="objDataEmptyAll"></param>
        ''' <param name="objDataEmptyUnder"></param>
        ''' <param name="objDataExist"></param>
        ''' <param name="bolAllEdited"></param>
        ''' <remarks></remarks>
        Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As GUI.CParameterInfo.DataEmptyStatus, _
                                         ByRef objDataEmptyUnder As GUI.CParameterInfo.DataEmptyStatus, _
                                         ByRef objDataExist As GUI.CParameterInfo.DataExistStatus, _
                                         ByRef bolAllEdited As Boolean)
            ' Computes four results for SetButtonsEnabled over the current selection; it needs at
            ' least one selected row because it reads SelectedIndices(0).
            Dim edittedDataCount As Integer = 0
            Dim existDataCount As Integer = 0
            Dim emptyDataCount As Integer = 0
            Dim nIndex As Integer
            For nIndex = 0 To lstGroup.SelectedItems.Count - 1
                With SelectedObject(nIndex)
                    ' IsEntry and IsExist are counted separately: IsEntry drives bolAllEdited and
                    ' IsExist drives both copy limits.
                    If .IsEntry Then
                        edittedDataCount += 1
                    End If
                    If .IsExist Then
                        existDataCount += 1
                    End If
                End With
            Next
            ' Example: three selected existing entries with myEmptyCount 2 gives 3 > 2, so
            ' LimitOver and Copy is disabled.
            If existDataCount > myEmptyCount Then
                objDataEmptyAll = GUI.CParameterInfo.DataEmptyStatus.LimitOver
            Else
                objDataEmptyAll = GUI.CParameterInfo.DataEmptyStatus.Normal
            End If

            If existDataCount = 0 Then
                objDataExist = GUI.CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = GUI.CParameterInfo.DataExistStatus.ExistEntryData
            End If

            ' True only when every selected entry is IsEntry; a single non-entry in the selection
            ' makes it False.
            If edittedDataCount = lstGroup.SelectedItems.Count Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If

            ' Counts non-existing rows from the first selected row down to the end of the list,
            ' including selected rows; with ten rows, first selection at row 7 and row 8 existing,
            ' rows 7 and 9 are counted, giving 2.
            For nIndex = lstGroup.SelectedIndices(0) To lstGroup.Items.Count - 1
                If GetObject(GetObjectIndex(lstGroup.Items(nIndex))).IsExist Then
                Else
                    emptyDataCount += 1 '未登録(＝空き)
                End If
            Next

            ' LimitOver when the buffer holds more entries than those empty rows, e.g. a buffer of
            ' 3 against 2 empty rows, which turns Paste off.
            If myGroupAbbrCopyCollection.Count > emptyDataCount Then
                objDataEmptyUnder = GUI.CParameterInfo.DataEmptyStatus.LimitOver
            Else
                objDataEmptyUnder = GUI.CParameterInfo.DataEmptyStatus.Normal
            End If
        End Sub

        ''' <summary>
        ''' 指定されたデータが存在するかをチェックする
        ''' </summary>
        ''' <param name="objDataExist"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsExistRegistedData(ByVal objDataExist As GUI.CParameterInfo.DataExistStatus) As Boolean
            ' An enum value matching neither case falls out of the Select and the function returns
            ' Boolean's default, False.
            Select Case objDataExist
                Case Is = GUI.CParameterInfo.DataExistStatus.NoEntryData
                    Return False
                Case Is = GUI.CParameterInfo.DataExistStatus.ExistEntryData
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 指定されたデータの空きがあるかチェックする
        ''' </summary>
        ''' <param name="objDataEmpty"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsEmptyPastedData(ByVal objDataEmpty As GUI.CParameterInfo.DataEmptyStatus) As Boolean
            Select Case objDataEmpty
                Case Is = GUI.CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
                Case Is = GUI.CParameterInfo.DataEmptyStatus.Normal
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 指定されたデータの空きがあるかチェックする
        ''' </summary>
        ''' <param name="objDataEmpty"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsExistCopyData(ByVal objDataEmpty As GUI.CParameterInfo.DataEmptyStatus) As Boolean
            ' An empty buffer disables Paste regardless of the free-slot status; otherwise the
            ' status is mapped as in IsEmptyPastedData.
            If myGroupAbbrCopyCollection.Count = 0 Then
                Return False
            End If
            Select Case objDataEmpty
                Case Is = GUI.CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
                Case Is = GUI.CParameterInfo.DataEmptyStatus.Normal
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 編集ボタンのEnable属性をセットする
        ''' </summary>
        ''' <param name="blnEnabled"></param>
        ''' <remarks></remarks>
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            ' Each SetEnabled helper keeps three controls in step: the view's button, its
            ' context-menu item and the matching Edit menu item on FDeviceView.
            btnEdit_AcsD.Enabled = blnEnabled
            ctmEdit.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
        End Sub

        ''' <summary>
        ''' 削除ボタンのEnable属性をセットする
        ''' </summary>
        ''' <param name="bEnabled"></param>
        ''' <remarks></remarks>
        Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
            btnDelete_Acs.Enabled = bEnabled
            ctmRemove.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
        End Sub

        ''' <summary>
        ''' コピーボタンのEnable属性をセットする
        ''' </summary>
        ''' <param name="bEnabled"></param>
        ''' <remarks></remarks>
        Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
            btnCopy_Acs.Enabled = bEnabled
            ctmCopy.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
        End Sub

        ''' <summary>
        ''' ペーストボタンのEnable属性をセットする
        ''' </summary>
        ''' <param name="bEnabled"></param>
        ''' <remarks></remarks>
        Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
            btnPaste_Acs.Enabled = bEnabled
            ctmPaste.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
        End Sub

        ''' <summary>
        ''' 検索ボタンにEnable属性をセットする
        ''' </summary>
        ''' <param name="bEnabled"></param>
        ''' <remarks></remarks>
        Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
            btnFind_AcsD.Enabled = bEnabled
            ctmSearch.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
        End Sub

        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
            ' The generic confirmation comes first; the links to TSI, fax forwarding and program
            ' keys are checked only after Yes.
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
                'Delete
                Dim nIndex As Integer
                Dim bolFound As Boolean
                ' The link message starts with a heading resource and gets one line per linked
                ' feature found below, each added at most once.
                Dim strLinkMsg As String = Library.CResource.GetResource("Message_LinkedAbbr", "", "") & vbCrLf
                Dim isTsiSettingExist As Boolean = False
                Dim isTsiSettingExistOldPC As Boolean = False
                Dim isFaxForwardingExist As Boolean = False
                Dim selectedObj As CGroupAbbr

                ' When either TSI setting is enabled (compared case-insensitively as "TRUE" or
                ' "ON"), a TSI link is added to the message and counts toward the second
                ' confirmation.
                If (m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper.Equals("TRUE") OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.Enable.ToUpper.Equals("ON")) Then
                    For nIndex = 0 To lstGroup.SelectedItems.Count - 1
                        If Utility.CGroupAbbr.IsLinkToTsi(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi, SelectedObject(nIndex), False) Then
                            strLinkMsg = strLinkMsg & vbCrLf & Library.CResource.GetResource("LinkAbbrTsi", "", "")
                            isTsiSettingExist = True
                        End If
                        ' The scan stops at the first linked entry, because one line in the
                        ' message is enough for the whole selection.
                        If isTsiSettingExist Then Exit For
                    Next nIndex
                Else
                    ' With TSI disabled a link is still recorded in isTsiSettingExistOldPC so the
                    ' TSI entries get cleaned up, but it adds no message line.
                    For nIndex = 0 To lstGroup.SelectedItems.Count - 1
                        If Utility.CGroupAbbr.IsLinkToTsi(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi, SelectedObject(nIndex), False) Then
                            isTsiSettingExistOldPC = True
                        End If
                        If isTsiSettingExistOldPC Then Exit For
                    Next nIndex
                End If

                For nIndex = 0 To lstGroup.SelectedItems.Count - 1
                    If Utility.CGroupAbbr.IsLinkToFaxForwarding(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding, SelectedObject(nIndex), False) Then
                        strLinkMsg = strLinkMsg & vbCrLf & Library.CResource.GetResource("LinkAbbrForwarding", "", "")
                        isFaxForwardingExist = True
                    End If
                    If isFaxForwardingExist Then Exit For
                Next nIndex

                bolFound = False
                For nIndex = 0 To lstGroup.SelectedItems.Count - 1
                    selectedObj = SelectedObject(nIndex)
                    ' A program key that refers to any selected group number adds the program-key
                    ' line and ends the scan.
                    bolFound = Utility.CProgramKey.IsFoundLinkGroupAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, selectedObj.GroupAbbrNo)
                    If bolFound Then
                        strLinkMsg = strLinkMsg & vbCrLf & Library.CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
                        Exit For
                    End If
                Next nIndex
                ' Only enabled TSI, fax forwarding or program-key links ask a second question; a
                ' link found with TSI disabled is cleaned up without asking.
                If bolFound OrElse isTsiSettingExist OrElse isFaxForwardingExist Then
                    '①/②
                    strLinkMsg = strLinkMsg & vbCrLf & Library.CResource.GetResource("Message_DoDeleteGroup", "", "")
                    ' Answering No leaves all data untouched, since no entry has been changed yet.
                    If myMessageBox.ShowYesNoMsgNatural(strLinkMsg) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If

                For nIndex = 0 To lstGroup.SelectedItems.Count - 1
                    selectedObj = SelectedObject(nIndex)
                    With selectedObj
                        'Delete.
                        Select Case .EditFlag
                            ' Registered or Modified entries become Deleted; Appended and error
                            ' entries become NotRegistered; any other flag is kept.
                            Case Is = CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                .EditFlag = CEnumDefine.EEditFlag.Deleted
                            Case Is = CEnumDefine.EEditFlag.Appended
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                            Case Is = CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        End Select

                        ' The entry is reset with SetDefault(False) after its flag is set, and its
                        ' GroupAbbrNo is then used for the cleanup steps below.
                        .SetDefault(False)
                        ' Program-key references to this group number are removed whether or not a
                        ' link was reported above.
                        Utility.CProgramKey.RemoveGroupAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .GroupAbbrNo)

                        ' Fax forwarding is cleared only for the entry whose number is the
                        ' forwarding target, setting the target to empty and the condition to
                        ' "None".
                        If isFaxForwardingExist AndAlso .GroupAbbrNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo Then
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = ""
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition = "None"
                        End If

                        ' A TSI link found on any selected entry makes every selected entry go
                        ' through RemoveTsiGroupAbbr, which changes only TSI rows pointing at that
                        ' entry.
                        If isTsiSettingExist Or isTsiSettingExistOldPC Then
                            '***********************************************OneBoxPhoneCallGroup削除時の対応20080108 *****
                            RemoveTsiGroupAbbr(.GroupAbbrNo)
                        End If
                        ' The row is redrawn from the reset entry; the selection is unchanged, so
                        ' index nIndex still refers to the same row.
                        DispListViewItem(lstGroup.SelectedItems(nIndex))
                    End With
                Next nIndex
                GetDataCount()
                SetButtonsEnabled()
                ' The parameter info is told a group was deleted before the tree refresh, so other
                ' views listing group numbers can update.
                m_ParameterInfo.UpdateListViewByDeleteGroupAbbr()
                '2008.03.12
                lstGroup.Focus()
                '2009.11.02
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            End If
        End Sub

        Private Sub lstGroup_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
            ' PerformClick has no effect while Edit is disabled, so double-clicking a Deleted
            ' entry or with no selection does nothing; the buttons are then recomputed for the
            ' dialog's outcome.
            btnEdit_AcsD.PerformClick()
            SetButtonsEnabled()
        End Sub

        Private Sub btnCopy_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
            ' Each copy replaces the buffer rather than adding to it.
            myGroupAbbrCopyCollection = New CGroupAbbrCollection()
            Dim nIndex As Integer
            For nIndex = 0 To lstGroup.SelectedItems.Count - 1
                Dim copyGroupAbbr As CGroupAbbr = SelectedObject(nIndex).Copy
                ' A reference group number of "0" is stored as "1" in the copy, so pasted entries
                ' never carry group 0.
                If copyGroupAbbr.ReferLicence.ReferGroupNo = "0" Then
                    copyGroupAbbr.ReferLicence.ReferGroupNo = "1"
                End If
                ' Only entries with IsEntry are buffered, so selecting three rows where one is not
                ' an entry yields a buffer of two.
                If copyGroupAbbr.IsEntry Then
                    myGroupAbbrCopyCollection.Add(copyGroupAbbr)
                End If
            Next nIndex
        End Sub

        Private Sub btnPaste_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
            ' An empty buffer shows an error and pastes nothing.
            If myGroupAbbrCopyCollection.Count = 0 Then
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Exit Sub
            End If

            Dim nIndex As Integer
            ' Pasting starts at the first selected row in list order; the paste button is enabled
            ' only when a row is selected.
            Dim intNextItemIndex As Integer = lstGroup.SelectedIndices(0)
            For nIndex = 0 To myGroupAbbrCopyCollection.Count - 1
                ' Each buffered entry goes into the next row at or after the current position
                ' whose entry is not IsEntry; when none remain the loop ends and the remaining
                ' buffered entries are not pasted.
                Dim intPasteItemIndex As Integer = SearchPasteItemByList(intNextItemIndex)
                If intPasteItemIndex < 0 Then Exit For
                With m_DeviceInfo.DeviceData.Address.GroupAbbrCollection
                    Dim intObjectIndex As Integer = GetObjectIndex(lstGroup.Items(intPasteItemIndex))
                    ' The target's GroupAbbrNo is saved before the slot is overwritten, so the
                    ' pasted entry takes the target slot's number and the row's tag still points
                    ' at it.
                    Dim updatedTargetNumber As String = .Item(intObjectIndex).GroupAbbrNo
                    ' A .Copy of the buffered entry is stored, not the buffered object itself, so
                    ' the buffer can be pasted again.
                    .Item(intObjectIndex) = myGroupAbbrCopyCollection.Item(nIndex).Copy
                    With .Item(intObjectIndex)
                        'GUIでペーストされることにより更新されていることを明示するためにセット
                        .EditFlag = CEnumDefine.EEditFlag.Appended
                        .GroupAbbrNo = updatedTargetNumber

                    End With
                End With
                DispListViewItem(lstGroup.Items(intPasteItemIndex))
                ' The search resumes after the row just filled; with a buffer of two, selection at
                ' row 4 and row 5 registered, the entries go to rows 4 and 6.
                intNextItemIndex = intPasteItemIndex + 1
            Next nIndex
            GetDataCount()
            SetButtonsEnabled()
            lstGroup.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub

        ''' <summary>
        ''' Redraws one row's icon and cells from its entry, walking the visible columns as
        ''' DispListView does; the row must have one subitem per visible column.
        ''' </summary>
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            Dim intItemLoopCnt As Integer, intSubItemLoopCnt As Integer
            Dim objGroupAbbrData As CGroupAbbr
            objGroupAbbrData = GetObject(GetObjectIndex(objListViewItem))
            With objListViewItem
                .ImageIndex = ctlIconList.GetImageIndex(objGroupAbbrData)
                With .SubItems
                    intSubItemLoopCnt = 0
                    .Item(intSubItemLoopCnt).Text = GetItemData(objGroupAbbrData, 0)
                    For intItemLoopCnt = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                        If m_ParameterInfo.GroupAbbrListColumn(intItemLoopCnt).ColumnVisible Then
                            intSubItemLoopCnt = intSubItemLoopCnt + 1
                            .Item(intSubItemLoopCnt).Text = GetItemData(objGroupAbbrData, m_ParameterInfo.GroupAbbrListColumn(intItemLoopCnt).ItemNo)
                        End If
                    Next intItemLoopCnt
                End With
            End With

        End Sub
        ''' <summary>
        ''' Refreshes every existing row's text and icon from the data without rebuilding the list,
        ''' so selection and row order are kept.
        ''' </summary>
        Public Sub ReDispListView()
            With lstGroup
                If .Items.Count > 0 Then
                    Dim nIndex As Integer
                    For nIndex = 0 To .Items.Count - 1
                        DispListViewItem(.Items(nIndex))
                    Next nIndex
                End If
            End With
        End Sub
        ''' <summary>
        ''' Returns the list index of the first row at or after intFirstListIndex whose entry is not
        ''' IsEntry, or -1; a start past the last row also gives -1.
        ''' </summary>
        Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
            Dim nIndex As Integer
            Dim intResult As Integer = -1
            If intFirstListIndex <= lstGroup.Items.Count - 1 Then
                For nIndex = intFirstListIndex To lstGroup.Items.Count - 1
                    If Not GetObject(GetObjectIndex(lstGroup.Items(nIndex))).IsEntry Then
                        intResult = nIndex
                        Exit For
                    End If
                Next nIndex
            End If
            Return intResult

        End Function

        Private Sub lstGroup_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            SetButtonsEnabled()
        End Sub

        Private Sub lstGroup_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            SetButtonsEnabled()
        End Sub

        Public Sub GetDataCount()
            Dim intTotalDataCount As Integer
            ' DataCount fills the entry and empty counts into the fields; the total it returns is
            ' not used, and the label takes the collection size instead.
            Utility.CGroupAbbr.DataCount(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, myEntryCount, myEmptyCount, intTotalDataCount)
            DispEntryCount(myEntryCount)
        End Sub

        Private Sub DispEntryCount(ByVal intEntryCount As Integer)
            ' With 5 entries in a 200-slot collection and design-time label text "items", this
            ' shows "5 / 200 items".
            lblGroupItemCount.Text = intEntryCount.ToString + mySpltUnit + CStr(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Count) + myItemUnit
        End Sub

        ''' <summary>
        ''' Context-menu items forward to their button through PerformClick, so their only effect is
        ''' the button's handler, which does nothing while that button is disabled.
        ''' </summary>
        Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
            btnCopy_Acs.PerformClick()
        End Sub

        Private Sub ctmRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
            btnDelete_Acs.PerformClick()
        End Sub

        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            btnEdit_AcsD.PerformClick()
        End Sub

        Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
            btnPaste_Acs.PerformClick()

        End Sub
        Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
            btnFind_AcsD.PerformClick()
        End Sub
        ''' <summary>
        ''' Returns the UseReferLicence value shared by all selected entries, or "" as soon as one
        ''' differs; it reads SelectedObject(0), so it needs at least one selected row.
        ''' </summary>
        Private Function GetRefer() As String
            Dim referString As String = ""
            Dim i As Integer = 0
            Dim group As CGroupAbbr
            group = SelectedObject(i)
            referString = group.ReferLicence.UseReferLicence
            ' An empty first value is returned at once, since "" already means no shared type.
            If referString = "" Then
                Return referString
            End If
            For i = 1 To lstGroup.SelectedItems.Count - 1 'ListViewで選択された行数分だけ繰り返す
                group = SelectedObject(i)
                If referString <> group.ReferLicence.UseReferLicence Then
                    referString = ""
                    Exit For
                End If
            Next
            Return referString
        End Function

        ''' <summary>
        ''' Given the shared type, returns the shared value: the level for "Level" and the group
        ''' number for any other non-empty type; "" if the type is empty or any selected entry
        ''' differs.
        ''' </summary>
        Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
            Dim strReferPossibleLevel As String = ""
            Dim i As Integer = 0
            Dim objGroupAbbr As CGroupAbbr
            If strTargetRefer = "" Then
                Return strReferPossibleLevel
            End If
            objGroupAbbr = SelectedObject(i)
            ' The first selected entry supplies the reference value; the loop below compares the
            ' other selected entries with it.
            If strTargetRefer = "Level" Then
                strReferPossibleLevel = objGroupAbbr.ReferLicence.ReferPossibleLevel
            Else
                strReferPossibleLevel = objGroupAbbr.ReferLicence.ReferGroupNo
            End If

            For i = 1 To lstGroup.SelectedItems.Count - 1 'ListViewで選択された行数分だけ繰り返す
                objGroupAbbr = SelectedObject(i)
                If strTargetRefer = "Level" Then
                    If strReferPossibleLevel = objGroupAbbr.ReferLicence.ReferPossibleLevel Then
                        Continue For
                    Else
                        strReferPossibleLevel = ""
                        Exit For
                    End If
                Else
                    If strReferPossibleLevel <> objGroupAbbr.ReferLicence.ReferGroupNo Then
                        strReferPossibleLevel = ""
                        Exit For
                    End If
                End If
            Next
            Return strReferPossibleLevel
        End Function

        ''' <summary>
        ''' 古や古えのPCのTSIとOneBoxPhoneCallグループ削除時の対応を行う。
        ''' </summary>
        ''' <param name="sTargetNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function RemoveTsiGroupAbbr(ByVal sTargetNo As String) As Boolean
            ' Clears TSI rows in both TsiList and TsiConfiguration2.TsiList whose destination is a
            ' group abbreviation with number sTargetNo; it returns False if any exception occurs,
            ' with rows changed before the exception left as they are.
            Dim retVal As Boolean = True
            Try
                '***********************************************通報設定の削除された短縮グループを「未登録」に対応20080115 **
                Dim tsiSetting As CTsi
                tsiSetting = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                For i As Integer = 0 To tsiSetting.TsiList.Count - 1
                    ' A row matches only if both its group number equals sTargetNo and its
                    ' destination is "GroupAbbr", so rows pointing at other destinations keep
                    ' their numbers.
                    If tsiSetting.TsiList.Item(i).GroupAbbrNo.Equals(sTargetNo) AndAlso _
                         tsiSetting.TsiList.Item(i).Destination.Equals("GroupAbbr") Then
                        ' A matched row gets destination "None", all three numbers "1" and empty
                        ' TsiInfo.
                        tsiSetting.TsiList.Item(i).Destination = "None"
                        tsiSetting.TsiList.Item(i).AbbrNo = "1"
                        tsiSetting.TsiList.Item(i).BoxNo = "1"
                        tsiSetting.TsiList.Item(i).GroupAbbrNo = "1"
                        tsiSetting.TsiList.Item(i).TsiInfo = ""
                    End If
                Next i
                Dim tsiConfiguration2 As CTsiConfiguration2
                tsiConfiguration2 = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                For i As Integer = 0 To tsiConfiguration2.TsiList.Count - 1
                    If tsiConfiguration2.TsiList.Item(i).GroupAbbrNo.Equals(sTargetNo) AndAlso _
                         tsiConfiguration2.TsiList.Item(i).Destination.Equals("GroupAbbr") Then
                        tsiConfiguration2.TsiList.Item(i).Destination = "None"
                        tsiConfiguration2.TsiList.Item(i).AbbrNo = "1"
                        tsiConfiguration2.TsiList.Item(i).BoxNo = "1"
                        tsiConfiguration2.TsiList.Item(i).GroupAbbrNo = "1"
                        tsiConfiguration2.TsiList.Item(i).TsiInfo = ""
                    End If
                Next i
            Catch ex As Exception
                ' The exception is not rethrown; the caller receives only the False result.
                retVal = False
            End Try
            Return retVal
        End Function

    End Class
End Namespace
