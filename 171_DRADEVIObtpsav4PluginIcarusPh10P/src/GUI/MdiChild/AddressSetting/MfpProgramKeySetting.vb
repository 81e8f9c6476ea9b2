' Shows one device's program keys in a ListView, filtered by send mode through a checked list, and
' lets the user edit, delete, copy, paste and search them. Each row's Tag holds a zero-based index
' into ProgramKeyCollection (KeyNo - 1), and every handler maps selected rows back to collection
' objects through GetObjectIndex and GetObject. Edits are compared with a baseline built from the
' DeviceDataB02 collection at the same index, and that comparison sets EditFlag. After a change,
' the handlers redraw the affected rows, recount entries with GetDataCount, recompute button
' states with SetButtonsEnabled and call UpdateTree. Copy fills a private collection that a later
' paste writes into free slots.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' MDI child view over the program key collection. The constructor runs myInit, and Load then
''' builds the list, so the filter, columns and count label are ready before the first DispListView.
''' </summary>
Public Class MfpProgramKeySetting
    Inherits AbstractMfpView


#Region "メンバー変数"

    ''' <summary>
    ''' Copies of the entry keys taken by the last copy. It is reset on Load and on each copy. Its
    ''' Count decides whether paste can be enabled, and GetSelectedRowStatus compares it with the
    ''' number of free rows below the selection.
    ''' </summary>
    Dim myProgramKeyCopyCollection As CProgramKeyCollection
    Dim myMessageBox As Library.CMessageBox
    ''' <summary>
    ''' Wraps the clbSendModeFilter checked list. IsView asks it whether a send mode is currently
    ''' checked.
    ''' </summary>
    Dim myFilter As CFilter
    ''' <summary>
    ''' Built once in myInit from the label's initial text and appended by DispEntryCount after the
    ''' counts. For example, 12 entries out of 100 keys give "12 / 100" followed by that text.
    ''' </summary>
    Dim myItemUnit As String
    Dim mySpltUnit As String
    ''' <summary>
    ''' Empty-slot count from Utility.CProgramKey.DataCount, refreshed by GetDataCount.
    ''' GetSelectedRowStatus reports LimitOver when more existing keys are selected than this
    ''' number, which disables copy.
    ''' </summary>
    Dim myEmptyCount As Integer
    ''' <summary>
    ''' Entry count from the same DataCount call. It is shown in the count label, and when it is
    ''' zero SetButtonsEnabled disables find.
    ''' </summary>
    Dim myEntryCount As Integer
    ''' <summary>
    ''' Filled in myInit by CreateSendModeList. It initializes the filter, and IsView uses its last
    ''' element to decide whether keys without an entry are shown.
    ''' </summary>
    Private mySendModeList() As String
#End Region

#Region "プロパティ"

#End Region

#Region "コンストラクタ、デストラクタ"

    ''' <summary>
    ''' InitializeComponent must run before myInit, because myInit reads the designer controls: the
    ''' filter list, the ListView, the count label, ToolTip1 and EditContextMenu.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
 ByVal _DeviceInfo As CDevice, _
  ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit()

    End Sub

#End Region

#Region "初期化"
    ''' --------------------------------------------------
    ''' <summary>
    '''     初期処理を行う。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub myInit()
        ' パラメータの設定
        ' Inherits AbstractMfpViewより

        ' 各初期値設定
        myProgramKeyCopyCollection = New CProgramKeyCollection
        myMessageBox = New Library.CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)
        ' The filter is bound to the checked list here, but it is not filled until mySendModeList
        ' exists (see the Initialize call below).
        myFilter = New CFilter(Me.clbSendModeFilter, Me.m_ParameterInfo)
        Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        Library.CFormUtility.SetResourceContext(Me, Me.EditContextMenu)

        ' Fills mySendModeList for this device. This must come before the filter is initialized
        ' and before IsView indexes the list's last element.
        Call Utility.CProgramKey.CreateSendModeList(mySendModeList, Me.m_ParameterInfo, "", Me.m_DeviceInfo)

        ' Columns are set up from ProgramKeyListColumn before any rows are added.
        Call Me.InitListView()

        Me.myFilter.Initialize(Me.mySendModeList, CParameterInfo.AbbrType.ProgramKey)

        ' Captures the label's designer text before DispEntryCount overwrites it with counts.
        ' Reading the label later would return the count text instead.
        Me.myItemUnit = Space(1) & Me.lblProgramItemCount.Text
        Me.mySpltUnit = Space(1) & "/" & Space(1)

        ' These handlers are attached only here, not through Handles, so filter checks and list
        ' mouse, key and double-click events take effect only after initialization has built the
        ' list and the filter.
        AddHandler Me.clbSendModeFilter.ItemCheck, AddressOf Me.clbSendModeFilter_ItemCheck
        AddHandler Me.lstProgramKey.MouseUp, AddressOf Me.lstProgramKey_MouseUp
        AddHandler Me.lstProgramKey.KeyUp, AddressOf Me.lstProgramKey_KeyUp
        AddHandler Me.lstProgramKey.DoubleClick, AddressOf Me.lstProgramKey_DoubleClick

    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     リストビュー初期設定
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub InitListView()

        ' Applies the shared list style: the context menu, the icon images from ctlIconList, and
        ' the final flag passed as True.
        Call Library.CFormUtility.SetListViewStyle(Me.lstProgramKey, Me.EditContextMenu, Me.ctlIconList.Items, True)

        ' The columns come from ProgramKeyListColumn. DispListView and DispListViewItem walk the
        ' same list with the same ColumnVisible test, so sub-items stay aligned with these
        ' columns.
        Call Utility.CProgramKey.ResetListColumns(Me.m_ParameterInfo.ProgramKeyListColumn, lstProgramKey)

    End Sub
#End Region

#Region "データ"
    ''' --------------------------------------------------
    ''' <summary>
    '''     オブジェクトをリストに表示するかを設定する。
    ''' </summary>
    ''' <param name="objProgramKey">表示するか調べたいオブジェクト</param>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean
        ' A key with an entry is filtered by its own send mode. Every key without an entry is
        ' tested against the last element of mySendModeList, so all such slots are shown or hidden
        ' together by one filter item.
        If objProgramKey.IsEntry Then
            IsView = Me.myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
        Else
            IsView = Me.myFilter.IsCheckSendMode(Me.mySendModeList(UBound(Me.mySendModeList)))
        End If
    End Function


    ''' --------------------------------------------------
    ''' <summary>
    '''     オブジェクトのアイテムデータを取得する。
    ''' </summary>
    ''' <param name="objProgramKey">オブジェクト</param>
    ''' <param name="intItemNo">アイテムNo.</param>
    ''' <returns>アイテムデータ</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Function GetItemData(ByVal objProgramKey As CProgramKey, _
                                 ByVal intItemNo As Integer, _
                                 ByVal objAbbrCollection As CAbbrCollection, _
                                 ByVal objGroupAbbrCollection As CGroupAbbrCollection) As String

        ' intItemNo comes from each column's ItemNo. 0 gives the status text, 1 the displayed key
        ' number, 2 the name, 3 the send-mode name and 4 the address or number; any other value
        ' gives an empty cell.
        Select Case intItemNo

            '状態()
            Case 0
                ' Status text is derived only from EditFlag, so a row's status changes whenever
                ' the edit, delete or paste handlers change the flag.
                Return Me.m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)

                'ﾌﾟﾛｸﾞﾗﾑ短縮No.
            Case 1
                Return objProgramKey.DispKeyNo

            Case 2
                Return objProgramKey.Name

            Case 3
                ' The send-mode name also depends on IsEntry, so the same SendMode can read
                ' differently for a key with no entry.
                Return Me.m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode, objProgramKey.IsEntry)

            Case 4
                ' The address text is resolved against the device's abbreviation and group
                ' abbreviation collections, which are passed in unchanged from DispListView and
                ' DispListViewItem.
                Return Me.m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo, objAbbrCollection, objGroupAbbrCollection)

            Case Else
                Return ""

        End Select

    End Function

    ''' --------------------------------------------------
    ''' <summary>
    '''     リストビューを更新する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Public Sub DispListView()
        ' Rebuilds every row from the collection, applying the current filter. It shows a wait
        ' cursor for the duration and restores the default cursor at the end.
        Me.Cursor = Cursors.WaitCursor

        Dim intLoop As Integer
        Dim objListItem As Windows.Forms.ListViewItem

        With Me.lstProgramKey

            ' BeginUpdate suppresses redraw while the list is rebuilt. Clearing the sorter makes
            ' rows appear in collection order, which SearchPasteItemByList and
            ' GetSelectedRowStatus rely on when they scan downward by row index.
            .BeginUpdate()
            .Items.Clear()
            .ListViewItemSorter = Nothing

            ' Iterates the whole collection in order. Rows skipped by IsView are not created, so
            ' the list can be shorter than the collection.
            For Each objProgramKey As CProgramKey In Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                If IsView(objProgramKey) Then
                    ' The first cell is always item 0 (status), whatever the column list says, and
                    ' the icon comes from UCtlIconListAddress.GetImageIndex for the key.
                    objListItem = .Items.Add(GetItemData(objProgramKey, _
                                                             0, _
                                                             Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                             Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection), _
                                             GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objProgramKey))

                    With objListItem
                        ' Starts at column 1 because column 0 was filled by Add. Hidden columns
                        ' get no sub-item, so sub-item positions count only the visible columns.
                        For intLoop = 1 To Me.m_ParameterInfo.ProgramKeyListColumn.Count - 1
                            If Me.m_ParameterInfo.ProgramKeyListColumn(intLoop).ColumnVisible Then
                                .SubItems.Add(GetItemData(objProgramKey, _
                                                          Me.m_ParameterInfo.ProgramKeyListColumn(intLoop).ItemNo, _
                                                          Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                          Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                            End If
                        Next

                        ' The Tag holds the key number minus one, which GetObjectIndex uses as the
                        ' collection index. This assumes the key with KeyNo "5" sits at Item(4).
                        ' Paste restores KeyNo to keep this mapping.
                        .Tag = CInt(objProgramKey.KeyNo) - 1

                    End With
                End If
            Next

            .EndUpdate()

        End With

        ' Clearing the rows drops the selection, so button states are recomputed and the count
        ' label is refreshed afterwards.
        Call Me.SetButtonsEnabled()
        Call Me.GetDataCount()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rewrites one existing row in place from its collection object, keeping its position and
    ''' selection. It needs the row's sub-items to have been created by DispListView with the same
    ''' visible columns.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As Windows.Forms.ListViewItem)
        Dim intLoop As Integer
        Dim intSubItemNo As Integer
        Dim objProgramKey As CProgramKey = Me.GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objProgramKey)

            With .SubItems

                ' intSubItemNo advances only for visible columns, mirroring how DispListView added
                ' the sub-items. Without this, text would land in the wrong cells.
                intSubItemNo = 0
                .Item(intSubItemNo).Text = GetItemData(objProgramKey, _
                                                       0, _
                                                       Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                       Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)

                For intLoop = 1 To Me.m_ParameterInfo.ProgramKeyListColumn.Count - 1
                    If Me.m_ParameterInfo.ProgramKeyListColumn(intLoop).ColumnVisible Then
                        intSubItemNo += 1
                        .Item(intSubItemNo).Text = GetItemData(objProgramKey, _
                                                               Me.m_ParameterInfo.ProgramKeyListColumn(intLoop).ItemNo, _
                                                               Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                               Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                    End If
                Next

            End With

        End With

    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     リストビュー再表示
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Public Sub ReDispListView()
        ' Refreshes the text of each existing row without rebuilding the list. The filter is not
        ' reapplied, so rows stay even if their send mode is no longer checked.
        Dim i As Integer
        With Me.lstProgramKey
            If .Items.Count > 0 Then
                For i = 0 To (.Items.Count - 1)
                    DispListViewItem(.Items(i))
                Next
            End If
        End With

    End Sub
#End Region

#Region "イベントハンドラ"

    'サイズ変更
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    'ロードイベント
    Private Sub MfpProgramKeySetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The copy buffer is reset each time the view loads. The counts are taken before
        ' DispListView, because SetButtonsEnabled inside it reads myEntryCount to enable find.
        Me.myProgramKeyCopyCollection = New CProgramKeyCollection()
        Me.GetDataCount()
        Call DispListView()
    End Sub

#End Region

#Region " ボタン制御 "

    ''' --------------------------------------------------
    ''' <summary>
    '''     各ボタンをEnabled制御する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Public Sub SetButtonsEnabled()
        ' Button states depend on how many rows are selected. The find button is decided
        ' separately at the end, from the entry count.
        Dim objDataBlank As CParameterInfo.DataEmptyStatus
        Dim objDataBlankUnder As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim blnAllChecked As Boolean
        Dim blnEditChecked As Boolean

        ' With no selection, edit, delete, copy and paste are all disabled. Find is still decided
        ' below.
        Select Case Me.lstProgramKey.SelectedItems.Count
            Case 0
                Call SetEnabledEditButton(False)
                Call Me.SetEnabledDeleteButton(False)
                Call Me.SetEnabledCopyButton(False)
                Call Me.SetEnabledPasteButton(False)
            Case 1
                ' Row status is gathered first, because the edit, copy and paste decisions below
                ' all use it.
                Call GetSelectedRowStatus(objDataBlank, _
                                          objDataBlankUnder, _
                                          objDataExist, _
                                          blnAllChecked, _
                                          blnEditChecked)
                With Me.SelectedObject(0)
                    ' A key marked Deleted cannot be edited, and it cannot take a paste either
                    ' (checked below).
                    If Me.SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                        Call SetEnabledEditButton(False)
                    Else
                        Call SetEnabledEditButton(blnEditChecked)
                    End If

                    ' An existing key can be deleted, and copied when it is an entry and not over
                    ' the empty-slot limit. It never takes a paste. A non-existing key can take a
                    ' paste only if copied data exists and enough free rows lie from the selection
                    ' down.
                    If .IsExist Then
                        Call SetEnabledDeleteButton(True)
                        Call SetEnabledCopyButton(blnAllChecked And IsEmptyPastedData(objDataBlank))
                        Call Me.SetEnabledPasteButton(False)
                    Else
                        Call SetEnabledDeleteButton(False)
                        Call Me.SetEnabledCopyButton(False)
                        If Me.SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                            Call SetEnabledPasteButton(False)
                        Else
                            Call SetEnabledPasteButton(IsExistCopyData(objDataBlankUnder))
                        End If
                    End If
                End With
            ' With several rows selected, edit needs every row to be an entry and editable, delete
            ' needs any row to exist, copy needs every row to be an entry within the empty-slot
            ' limit, and paste is always off.
            Case Else
                Call GetSelectedRowStatus(objDataBlank, _
                                          objDataBlankUnder, _
                                          objDataExist, _
                                          blnAllChecked, _
                                          blnEditChecked)
                Call SetEnabledEditButton(blnAllChecked And blnEditChecked)
                Call Me.SetEnabledDeleteButton((IsExistRegistedData(objDataExist)))
                Call Me.SetEnabledCopyButton(blnAllChecked And IsEmptyPastedData(objDataBlank))
                Call SetEnabledPasteButton(False)
        End Select

        ' Find is allowed only when at least one key has an entry.
        If Me.myEntryCount = 0 Then
            Call SetEnabledFindButton(False)
        Else
            Call SetEnabledFindButton(True)
        End If
    End Sub

    ''' <summary>
    ''' Maps the existence status to a Boolean: any existing row in the selection enables delete.
    ''' </summary>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Normal means the copied keys fit into the empty slots, so copy can be enabled; LimitOver
    ''' disables it.
    ''' </summary>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' An empty copy buffer disables paste before the free-row status is even looked at.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        If Me.myProgramKeyCopyCollection.Count = 0 Then Return False

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Each SetEnabled helper keeps three controls in step: the button on this view, the item in
    ''' the context menu, and the menu item on the parent device view reached through
    ''' m_ParameterInfo.FDeviceView.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        Me.btnCopy_Acs.Enabled = bEnabled
        Me.ctmCopy.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        Me.btnPaste_Acs.Enabled = bEnabled
        Me.ctmPaste.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Controls the search button, the context-menu search item and the parent view's search menu
    ''' item together.
    ''' </summary>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        Me.btnFind_AcsD.Enabled = bEnabled
        Me.ctmSearch.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub

    'リストビュー選択行のステータス集計を行う。
    '引数
    'objDataBlank : 選択されて追加に伴い超過するか否か
    'objDataExist : 選択された行が追加可能な領域か調べる
    'bolAllEdited : 選択された行はすべて登録済みか否か
    '　　　　　　　(挿入時使用)
    'bolEnableEdit : 選択された行はすべて編集可能か否か
    'なし
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, _
                                     ByRef bolEnableEdit As Boolean)

        ' Counts, over every selected row, the keys with an entry, the keys that exist and the
        ' keys whose send mode IsEnableSendMode accepts. It then counts free rows from the first
        ' selected row down. Callers only call it with at least one row selected, because
        ' SelectedIndices(0) below needs one.
        Dim intLoop As Integer
        Dim objProgramKey As CProgramKey
        Dim intDataExist As Integer
        Dim intAllChecked As Integer
        Dim intBlankCount As Integer
        Dim intEditableCount As Integer

        intAllChecked = 0
        intDataExist = 0
        intBlankCount = 0
        intEditableCount = 0
        For intLoop = 0 To Me.lstProgramKey.SelectedItems.Count - 1
            objProgramKey = Me.SelectedObject(intLoop)

            If objProgramKey.IsEntry Then
                intAllChecked += 1
            End If

            If objProgramKey.IsExist Then
                intDataExist += 1
            End If

            If Me.m_ParameterInfo.IsEnableSendMode("", objProgramKey.SendConfiguration.AddressInfo.SendMode, Me.m_DeviceInfo, SelectedObject(intLoop)) Then
                intEditableCount += 1
            End If

            objProgramKey = Nothing

        Next

        ' For example, four existing keys selected with three empty slots gives LimitOver, and
        ' copy is disabled.
        If intDataExist > Me.myEmptyCount Then
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' Any existing key in the selection yields ExistEntryData, which is what enables delete
        ' for a multiple selection.
        If intDataExist = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If


        ' True only when every selected key is an entry. Edit and copy use this.
        If intAllChecked = Me.lstProgramKey.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' Scans from the lowest selected row to the end of the list and counts rows whose key does
        ' not exist. Rows hidden by the filter are not counted. For example, if four free rows
        ' follow the selection and five keys are copied, the result is LimitOver and paste is
        ' disabled.
        For intLoop = Me.lstProgramKey.SelectedIndices(0) To Me.lstProgramKey.Items.Count - 1
            If Not Me.GetObject(GetObjectIndex(Me.lstProgramKey.Items(intLoop))).IsExist Then intBlankCount += 1
        Next

        If Me.myProgramKeyCopyCollection.Count > intBlankCount Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' True only when every selected key's send mode passes IsEnableSendMode.
        If intEditableCount = Me.lstProgramKey.SelectedItems.Count Then
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If
    End Sub

    '指定したコレクションオブジェクトを返す
    Private Property GetObject(ByVal intObjectIndex As Integer) As CProgramKey
        Get
            ' Reads the collection by the zero-based index taken from a row's Tag. The setter
            ' below replaces the object at that index; the edit handler uses it to store the
            ' edited key.
            Return Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Item(intObjectIndex)
        End Get

        Set(ByVal Value As CProgramKey)
            Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Item(intObjectIndex) = Value
        End Set

    End Property

    ''' --------------------------------------------------
    ''' <summary>
    '''     リストビューアイテムからコレクションインデックスを取得する。
    ''' </summary>
    ''' <param name="intListViewItem">リストビューアイテム</param>
    ''' <returns>コレクションインデックス</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Function GetObjectIndex(ByVal intListViewItem As Windows.Forms.ListViewItem) As Integer
        ' The Tag is set only by DispListView, as the key number minus one. CInt turns the stored
        ' object back into that index.
        Return CInt(intListViewItem.Tag)
    End Function

    ''' --------------------------------------------------
    ''' <summary>
    '''     選択したリストアイテムのオブジェクトを返す。
    ''' </summary>
    ''' <param name="intSelectedIndex">選択行番号</param>
    ''' <returns>オブジェクト</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey
        ' Returns Nothing when nothing is selected, because SelectedObjectIndex then returns -1.
        Dim intSelectedObjectIndex As Integer

        intSelectedObjectIndex = SelectedObjectIndex(intSelectedIndex)

        If intSelectedObjectIndex < 0 Then Return Nothing

        Return Me.GetObject(intSelectedObjectIndex)

    End Function

    ''' --------------------------------------------------
    ''' <summary>
    '''     選択したリストアイテムにリンクしたコレクションのインデックスを返す。
    ''' </summary>
    ''' <param name="intSelectedIndex">選択行番号</param>
    ''' <returns>オブジェクトインデックス。未所得時は-1</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        ' Returns -1 with no selection. Otherwise intSelectedIndex must be below
        ' SelectedItems.Count.
        If Me.lstProgramKey.SelectedItems.Count = 0 Then Return -1

        Return GetObjectIndex(Me.lstProgramKey.SelectedItems(intSelectedIndex))
    End Function

    ''' --------------------------------------------------
    ''' <summary>
    '''     データ数を表示する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Public Sub GetDataCount()
        ' DataCount returns the entry, empty and other counts through its arguments. Only the
        ' first two are kept in fields; the third is discarded.
        Dim intOtherCount As Integer
        Call Utility.CProgramKey.DataCount(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, myEntryCount, myEmptyCount, intOtherCount)
        Call Me.DispEntryCount(myEntryCount)
    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     有効データ数を表示する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' The total is the size of the whole collection, not the number of visible rows. For
        ' example, 12 entries out of 100 keys read "12 / 100" followed by myItemUnit.
        Me.lblProgramItemCount.Text = intEntryCount.ToString & Me.mySpltUnit & Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count & Me.myItemUnit
    End Sub

#End Region

#Region "Button"

#Region "検索ボタン"

    ''' --------------------------------------------------
    ''' <summary>
    '''     検索ボタンを実行する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub btnFind_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click

        ' The search dialog works directly on lstProgramKey, with the column positions
        ' GetFindColumn returns for 0 and 2 from the program key column list.
        With New Common.FFindKeyWord(Me.m_ParameterInfo.MessageBoxTitle, _
                                     Me.m_ParameterInfo.HelpFolderPath, _
                                     Me.lstProgramKey, _
                                     Me.m_ParameterInfo.GetFindColumn(0, Me.m_ParameterInfo.ProgramKeyListColumn), _
                                     Me.m_ParameterInfo.GetFindColumn(2, Me.m_ParameterInfo.ProgramKeyListColumn), _
                                     "")

            ' The last search word is kept in m_ParameterInfo, so it is prefilled the next time
            ' the dialog opens and is shared with whatever else reads FindKeyWord.
            .FindWord = Me.m_ParameterInfo.FindKeyWord
            .ShowDialog()
            Me.m_ParameterInfo.FindKeyWord = .FindWord
            .Dispose()

        End With

        ' The search can change the selection, so button states are recomputed after the dialog
        ' closes.
        Call Me.SetButtonsEnabled()
    End Sub
#End Region

#Region "編集ボタン"

    ''' --------------------------------------------------
    ''' <summary>
    '''     オリジナルのコレクションからアイテムを取得する
    ''' <param name="intIndex">取得したアイテムのインデックス</param>
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey
        ' DeviceDataB02 is read at the same index as DeviceData, so the two collections must keep
        ' keys in the same order.
        Return Me.m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection.Item(intIndex)
    End Function

    ''' --------------------------------------------------
    ''' <summary>
    '''     オリジナル情報を生成する
    ''' </summary>
    ''' <param name="intIndex">取得したアイテムのインデックス</param>
    ''' <param name="objEditProgramKey">編集した項目情報</param>
    ''' <returns>オリジナル情報</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Function CreateOriginalInfo(ByVal intIndex As Integer, ByVal objEditProgramKey As CProgramKey) As CProgramKey
        Dim objOriginalProgramKey As CProgramKey

        ' The baseline comes from the DeviceDataB02 collection at the same index and decides which
        ' EditFlag an edit ends with. If the original slot was NotRegistered, the baseline is the
        ' edited key reset to defaults and flagged NotRegistered, so any value the user sets counts as
        ' a change.
        Select Case Me.GetOriginalInfo(intIndex).EditFlag
            Case EEditFlag.NotRegistered
                objOriginalProgramKey = objEditProgramKey.Copy()
                Call Utility.CProgramKey.SettingDefault(objOriginalProgramKey)
                objOriginalProgramKey.EditFlag = EEditFlag.NotRegistered
                Return objOriginalProgramKey
            Case EEditFlag.Registered

                ' For a key that was deleted in this session (Deleted) over a device key that
                ' was Registered, the baseline is defaults flagged Registered rather than the device
                ' values. A key re-entered after deletion is therefore compared against an empty
                ' key.
                Select Case objEditProgramKey.EditFlag
                    Case EEditFlag.Deleted
                        objOriginalProgramKey = objEditProgramKey.Copy()
                        Call Utility.CProgramKey.SettingDefault(objOriginalProgramKey)
                        objOriginalProgramKey.EditFlag = EEditFlag.Registered
                        Return objOriginalProgramKey

                    Case Else
                        Return Me.GetOriginalInfo(intIndex).Copy()
                End Select

            ' For any other baseline flag, the baseline is a Copy of the DeviceDataB02 key itself.
            Case Else
                Return Me.GetOriginalInfo(intIndex).Copy()
        End Select


    End Function

    ''' --------------------------------------------------
    ''' <summary>
    '''     エントリーを編集する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' The single-edit form is created for both paths. The multiple-selection path never shows
        ' it but disposes it in its Finally block.
        Dim objFSingleEdit As New GUI.Setting.Address.ProgramKey.FSingleEdit(Me.m_ParameterInfo, Me.m_DeviceInfo)
        ' The first selected row's collection index. Only the single-selection path uses it.
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(0)
        Dim objEditFlag As EEditFlag
        Dim intEditMode As Integer
        Dim objFSelectMode As GUI.Setting.Address.ProgramKey.FSelectMode
        Dim objProgramKey As CProgramKey
        Dim objOriginalInfo As CProgramKey
        Dim objFselectReferMuti As GUI.Setting.Address.UserControl.FSelectReferMulti
        Dim intSelectedObjectIndex As Integer
        Dim intObjectIndexList() As Integer
        Dim intLoop As Integer
        Dim strReferLevel As String
        Dim strRefer As String

        'シングル選択行の処理 
        If Me.lstProgramKey.SelectedItems.Count = 1 Then
            ' intEditMode is 0 when an existing key is edited directly, 1 when a mode was chosen
            ' for an empty slot, and -1 when that choice was cancelled.
            intEditMode = 0
            'データが存在しなければ選択画面を表示する
            If Not Me.SelectedObject(0).IsExist Then
                ' For a slot with no data, FSelectMode works on a copy of the slot first. On OK,
                ' its EditProgramKey becomes the input of the single-edit form.
                objFSelectMode = New GUI.Setting.Address.ProgramKey.FSelectMode(Me.m_ParameterInfo, Me.m_DeviceInfo)
                With objFSelectMode
                    .EditProgramKey = Me.GetObject(intObjectIndex).Copy()
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        intEditMode = 1
                        objFSingleEdit.EditProgramKey = .EditProgramKey
                    Else
                        intEditMode = -1
                    End If
                End With
                objFSelectMode.Dispose()
                objFSelectMode = Nothing
            End If

            ' A cancelled mode choice skips the edit form, but buttons, focus and the tree are
            ' still refreshed below.
            If intEditMode > -1 Then
                With objFSingleEdit

                    If intEditMode = 0 Then
                        ' An existing key is edited as a copy, so the collection stays unchanged
                        ' unless the form returns OK.
                        .EditProgramKey = Me.GetObject(intObjectIndex).Copy()
                    End If

                    ' The baseline is built from the key that goes into the form, so that key's
                    ' EditFlag (for example Deleted) decides which baseline is used.
                    objOriginalInfo = CreateOriginalInfo(intObjectIndex, .EditProgramKey)
                    .OriginalProgramKey = objOriginalInfo
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                        objEditFlag = objOriginalInfo.EditFlag

                        'レファレンス制御処理
                        If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objOriginalInfo.ReferLicence.UseReferLicence) Then
                            ' When the reference type is unchanged, the field the type does not
                            ' use is reset to the baseline value. With "Group" the level is
                            ' restored, and with "Level" the group number is restored, so the
                            ' unused field does not differ from the baseline.
                            If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
                                .EditProgramKey.ReferLicence.ReferPossibleLevel = objOriginalInfo.ReferLicence.ReferPossibleLevel
                            ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
                                .EditProgramKey.ReferLicence.ReferGroupNo = objOriginalInfo.ReferLicence.ReferGroupNo
                            End If
                        End If
                        ' A result equal to the baseline takes back the baseline flag, so undoing
                        ' every change returns the key to Registered or NotRegistered. Otherwise Registered
                        ' becomes Modified and NotRegistered becomes Appended. Any other flag is left
                        ' as the edit form returned it.
                        If .EditProgramKey.Equals(objOriginalInfo) Then
                            .EditProgramKey.EditFlag = objEditFlag
                        Else
                            Select Case objEditFlag
                                Case EEditFlag.Registered
                                    '未編集のデータはEditFlag=editにする
                                    .EditProgramKey.EditFlag = EEditFlag.Modified
                                Case EEditFlag.NotRegistered
                                    'NotRegisteredから編集可能状態になったデータはEditFlag=newとする
                                    .EditProgramKey.EditFlag = EEditFlag.Appended
                            End Select

                        End If
                        ' The edited key replaces the slot's object. The counts are then refreshed
                        ' and only the selected row is redrawn.
                        Me.GetObject(intObjectIndex) = .EditProgramKey
                        Call Me.GetDataCount()

                        Call DispListViewItem(Me.lstProgramKey.SelectedItems(0))
                    End If
                End With
            End If
            'ボタンをセットする
            Me.SetButtonsEnabled()
            objFSingleEdit.Dispose()
            objFSingleEdit = Nothing
            Me.lstProgramKey.Focus()
            ' The tree is updated even when the edit was cancelled.
            Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
        ElseIf Me.lstProgramKey.SelectedItems.Count > 1 Then
            'リファレンスの共通項目の取得
            strRefer = GetRefer()
            ReDim intObjectIndexList(Me.lstProgramKey.SelectedItems.Count - 1)
            ' Shared level or group number of the selection, or an empty string when the selected
            ' keys differ.
            strReferLevel = GetReferPossibleLevel(strRefer)

            objFselectReferMuti = Nothing

            ' The dialog opens with the shared reference type and value as its initial settings.
            objFselectReferMuti = New GUI.Setting.Address.UserControl.FSelectReferMulti(Me.m_DeviceInfo, _
                                                                                        strRefer, _
                                                                                        strReferLevel, _
                                                                                        Me.m_ParameterInfo)
            objFselectReferMuti.IsGroupEdit = False
            Try
                ' On OK, each selected key gets the dialog's reference type. Only the field for
                ' that type, level or group number, is overwritten.
                If objFselectReferMuti.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    For intLoop = 0 To Me.lstProgramKey.SelectedItems.Count - 1
                        'プログラム短縮を取得する

                        objProgramKey = Me.SelectedObject(intLoop)
                        'インデックスを取得する
                        intSelectedObjectIndex = Me.SelectedObjectIndex(intLoop)
                        'インデックスの検出
                        intObjectIndexList(intLoop) = intSelectedObjectIndex
                        'オリジナルの取得
                        objOriginalInfo = CreateOriginalInfo(intSelectedObjectIndex, objProgramKey)
                        'レファレンス制御処理
                        With objProgramKey
                            ' The baseline was built just before this change, so the comparison
                            ' below sees the new reference settings against the earlier state.
                            .ReferLicence.UseReferLicence = objFselectReferMuti.UseReferLicence

                            'UseReferがLevelの時 
                            If .ReferLicence.UseReferLicence = "Level" Then
                                .ReferLicence.ReferPossibleLevel = objFselectReferMuti.ReferPossibleLevel
                            ElseIf .ReferLicence.UseReferLicence = "Group" Then
                                .ReferLicence.ReferGroupNo = objFselectReferMuti.ReferGroupNo
                            End If

                        End With
                        ' The flag rules here are the same as for single-key editing: equal to the
                        ' baseline restores its flag, Registered becomes Modified and NotRegistered
                        ' becomes Appended.
                        objEditFlag = objOriginalInfo.EditFlag
                        'レファレンスをふくめて一致しなければEditFlagをセット
                        If objProgramKey.Equals(objOriginalInfo) Then
                            objProgramKey.EditFlag = objEditFlag
                        Else
                            Select Case objEditFlag
                                Case EEditFlag.Registered
                                    '未編集のデータはEditFlag=editにする
                                    objProgramKey.EditFlag = EEditFlag.Modified
                                Case EEditFlag.NotRegistered
                                    objProgramKey.EditFlag = EEditFlag.Appended
                            End Select
                        End If

                        ' The modified key is written back at its collection index, and its row is
                        ' redrawn right after.
                        Me.GetObject(intSelectedObjectIndex) = objProgramKey

                        'Object置き換え
                        Call DispListViewItem(Me.lstProgramKey.SelectedItems(intLoop))
                    Next
                    ' Counts are refreshed once after the loop. Button states are recomputed
                    ' whether the dialog returned OK or not.
                    GetDataCount()
                End If
                SetButtonsEnabled()
            Finally
                ' Both dialogs are disposed even if the loop throws.
                objFSingleEdit.Dispose()
                objFselectReferMuti.Dispose()
                objFselectReferMuti = Nothing
            End Try
            Me.lstProgramKey.Focus()
            Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
        End If

    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''    選択された行の共有範囲値を取得する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Function GetRefer() As String
        ' Returns the UseReferLicence value shared by all selected keys, or "" when the first one
        ' is empty or any key differs. For example, "Level", "Level", "Group" gives "". It is only
        ' called with at least two rows selected.
        Dim intLoop As Integer
        Dim objProgramKey As CProgramKey
        GetRefer = ""
        intLoop = 0
        objProgramKey = SelectedObject(intLoop)
        GetRefer = objProgramKey.ReferLicence.UseReferLicence
        If GetRefer = "" Then
            Exit Function
        End If


        For intLoop = 1 To Me.lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(intLoop)
            If Not GetRefer = objProgramKey.ReferLicence.UseReferLicence Then
                GetRefer = ""
                Exit For
            End If

        Next
        Return GetRefer

    End Function
    ''' --------------------------------------------------
    ''' <summary>
    '''     選択された行のレファレンス範囲を取得する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    ''' <param name="strTargetRefer">対象のレファレンス範囲種別</param>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
        ' For "Level" it compares ReferPossibleLevel, and for any other non-empty type it compares
        ' ReferGroupNo. For example, levels "2", "2", "3" give "". An empty target type returns ""
        ' at once.
        Dim intLoop As Integer
        Dim objProgramKey As CProgramKey

        GetReferPossibleLevel = ""
        If strTargetRefer = "" Then
            Exit Function
        End If
        intLoop = 0
        objProgramKey = SelectedObject(intLoop)
        If strTargetRefer = "Level" Then
            GetReferPossibleLevel = objProgramKey.ReferLicence.ReferPossibleLevel
        Else
            GetReferPossibleLevel = objProgramKey.ReferLicence.ReferGroupNo
        End If

        For intLoop = 1 To Me.lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(intLoop)
            If strTargetRefer = "Level" Then
                If Not GetReferPossibleLevel = objProgramKey.ReferLicence.ReferPossibleLevel Then
                    GetReferPossibleLevel = ""
                    Exit For
                End If
            Else
                If Not GetReferPossibleLevel = objProgramKey.ReferLicence.ReferGroupNo Then
                    GetReferPossibleLevel = ""
                    Exit For
                End If

            End If
        Next
        Return GetReferPossibleLevel

    End Function


#End Region

#Region "削除ボタン"

    ''' --------------------------------------------------
    ''' <summary>
    '''     エントリーを削除する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim objProgramKey As CProgramKey
        Dim intLoop As Integer

        ' Any answer other than Yes leaves every key unchanged.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then Exit Sub

        For intLoop = 0 To Me.lstProgramKey.SelectedItems.Count - 1

            objProgramKey = Me.SelectedObject(intLoop)

            With objProgramKey
                ' Keys that exist on the device (Modified, Registered) become Deleted so the
                ' deletion is written back. Keys added in this session go straight back to
                ' NotRegistered. NotRegistered and Deleted keys keep their flag.
                Select Case .EditFlag
                    Case EEditFlag.Modified, _
                         EEditFlag.Registered
                        .EditFlag = EEditFlag.Deleted
                    Case EEditFlag.Appended
                        .EditFlag = EEditFlag.NotRegistered
                    Case EEditFlag.OnError, _
                         EEditFlag.OnErrorDuplicate
                        .EditFlag = EEditFlag.NotRegistered
                End Select

                ' After the flag is set, the name is cleared, the send mode is set to "None" and
                ' SettingDefault is applied to the same object.
                .Name = ""

                .SendConfiguration.AddressInfo.SendMode = "None"
            End With

            Call Utility.CProgramKey.SettingDefault(objProgramKey)
            ' The row is redrawn in place, not removed or refiltered, so the cleared key stays
            ' visible with its new status.
            Call DispListViewItem(Me.lstProgramKey.SelectedItems(intLoop))
        Next
        ' Counts, buttons, focus and the tree are refreshed once for the whole deletion.
        Call Me.GetDataCount()
        Me.SetButtonsEnabled()
        Me.lstProgramKey.Focus()
        Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub

#End Region

#Region "コピーボタン"

    ''' --------------------------------------------------
    ''' <summary>
    '''     エントリーをコピーする
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub btnCopy_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
        Dim intLoop As Integer
        Dim objProgramKey As CProgramKey

        ' Each copy replaces the previous buffer instead of adding to it.
        Me.myProgramKeyCopyCollection = New CProgramKeyCollection

        For intLoop = 0 To Me.lstProgramKey.SelectedItems.Count - 1
            ' Only keys with an entry are kept, so the buffer can be smaller than the selection.
            ' For example, three selected rows with one empty slot give two copied keys.
            objProgramKey = Me.SelectedObject(intLoop).Copy()

            ' A ReferGroupNo of "0" becomes "1" in the copy only. The key in the collection is not
            ' changed.
            If objProgramKey.ReferLicence.ReferGroupNo = "0" Then
                objProgramKey.ReferLicence.ReferGroupNo = "1"
            End If
            If objProgramKey.IsEntry Then
                Me.myProgramKeyCopyCollection.Add(objProgramKey)
            End If
        Next

    End Sub

#End Region

#Region "貼り付けボタン"

    ''' --------------------------------------------------
    ''' <summary>
    '''     エントリーを貼り付ける
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub btnPaste_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
        Dim intListSelectionIndex As Integer
        Dim intLoop As Integer
        Dim intListIndex As Integer
        Dim intObjectIndex As Integer
        Dim objPasteProgramKeyCollection As CProgramKeyCollection
        Dim strKeyNo As String

        ' Reached only when the paste button or menu was enabled, but an empty buffer still shows
        ' an error and stops.
        If Me.myProgramKeyCopyCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Exit Sub
        End If

        ' Pasting starts at the first selected row in list order.
        intListSelectionIndex = Me.lstProgramKey.SelectedIndices(0)

        ' The copied keys are filtered to those this device accepts. If any were dropped, the user
        ' chooses whether to paste the rest; No aborts the paste.
        objPasteProgramKeyCollection = Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, _
                                                                        Me.m_DeviceInfo, _
                                                                        Me.m_ParameterInfo)

        If objPasteProgramKeyCollection.Count <> Me.myProgramKeyCopyCollection.Count Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        For intLoop = 0 To objPasteProgramKeyCollection.Count - 1
            ' Each key goes into the next row at or after the cursor whose key has no entry. For
            ' example, from row 5 with row 6 in use and rows 5 and 7 free, three copied keys fill
            ' rows 5 and 7, and the third is dropped when the search returns -1.
            intListIndex = Me.SearchPasteItemByList(intListSelectionIndex)

            If intListIndex < 0 Then Exit For

            With Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                ' The target slot's KeyNo is saved before its object is replaced and then
                ' restored, so the pasted key takes the slot's number and the Tag mapping (index =
                ' KeyNo - 1) stays valid.
                intObjectIndex = Me.GetObjectIndex(Me.lstProgramKey.Items(intListIndex))
                strKeyNo = .Item(intObjectIndex).KeyNo
                .Item(intObjectIndex) = objPasteProgramKeyCollection.Item(intLoop).Copy()

                With .Item(intObjectIndex)
                    ' Pasted keys are always marked Appended, whatever flag the slot had.
                    .EditFlag = EEditFlag.Appended
                    .KeyNo = strKeyNo
                    ' The S/MIME address number follows the slot's key number, not the source
                    ' key's number.
                    .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strKeyNo

                    ' For a fax key, if it uses Line2, Line3 or Line4 and the device supports that
                    ' line but has it set to "ReceiveOnly", the line is set to "None".
                    If .WhatIsMySendMode = SendModeType.Fax Then
                        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd _
                        AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") _
                        AndAlso .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                        End If
                        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd _
                        AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") _
                        AndAlso .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") Then
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                        End If
                        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th _
                        AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") _
                        AndAlso .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                        End If
                    End If
                End With
            End With

            ' The cursor moves past the filled row, so the next key searches from the following
            ' row.
            Call DispListViewItem(Me.lstProgramKey.Items(intListIndex))
            intListSelectionIndex = intListIndex + 1
        Next

        ' Counts, buttons, focus and the tree are refreshed once after all keys are pasted.
        Call Me.GetDataCount()
        Me.SetButtonsEnabled()
        Me.lstProgramKey.Focus()
        Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     ペーストするリストインデックスを検索する。
    ''' </summary>
    ''' <param name="intFirstListIndex">指定インデックス</param>
    ''' <returns>ペーストするアイテムが見つかればそのインデックス。見つからない場合は-1</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        ' Returns the first row at or after the given index whose key is not an entry, or -1. Only
        ' visible rows are searched, so slots hidden by the filter never receive a paste.
        Dim intListIndex As Integer

        SearchPasteItemByList = -1

        ' The start index can equal Items.Count after the last row was filled, which returns -1 at
        ' once.
        If intFirstListIndex <= Me.lstProgramKey.Items.Count - 1 Then

            For intListIndex = intFirstListIndex To Me.lstProgramKey.Items.Count - 1
                If Not Me.GetObject(GetObjectIndex(Me.lstProgramKey.Items(intListIndex))).IsEntry Then
                    SearchPasteItemByList = intListIndex
                    Exit For
                End If
            Next
        End If

    End Function

#End Region

#End Region

#Region "リストビュー"

    ''' --------------------------------------------------
    ''' <summary>
    '''     アイテムをダブルクリックスル。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub lstProgramKey_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A double click goes through the edit button, so the same checks apply. PerformClick
        ' raises Click only when the button can be selected, so a disabled edit button ignores the
        ' double click.
        Call Me.btnEdit_AcsD.PerformClick()
    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     キーを離した場合、ボタンEnableを変更する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub lstProgramKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Key navigation can change the selection, so button states are recomputed on key release.
        Call Me.SetButtonsEnabled()
    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     マウスを離した場合、ボタンEnableを変更する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Mouse clicks can change the selection, so button states are recomputed on mouse release.
        Call Me.SetButtonsEnabled()
    End Sub

#End Region

#Region "コンテキストメニュー"

    ''' --------------------------------------------------
    ''' <summary>
    '''     エントリーをコピーする
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        ' Each context-menu item forwards to its matching toolbar button, so enabling rules and
        ' handlers are shared and not duplicated.
        Me.btnCopy_Acs.PerformClick()
    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     エントリーを削除する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     エントリーを編集する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     エントリーを貼り付ける
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        Me.btnPaste_Acs.PerformClick()
    End Sub

    ''' --------------------------------------------------
    ''' <summary>
    '''     検索ボタンを実行する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        Me.btnFind_AcsD.PerformClick()
    End Sub

#End Region

#Region "チェックボックスリスト"

    ''' --------------------------------------------------
    ''' <summary>
    '''     表示/非表示を設定する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' --------------------------------------------------
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' ItemCheck is raised before the checked list commits the new state, so the filter is
        ' updated from the event args, which carry the pending value. The list is then fully
        ' rebuilt, which also resets the selection and button states.
        Me.myFilter.SetFilterItem(e)
        Call Me.DispListView()
    End Sub

#End Region

End Class
End Namespace
