' Shows the device's program keys (held in DeviceDataVLAN.Address.ProgramKeyCollection) in a
' ListView filtered by send mode, and lets the user edit, delete, copy, paste and search them.
' Each ListView row keeps its entry's collection index in its Tag, and every action goes from the
' selected rows back to collection entries through that tag. Each action then changes or replaces
' the entry, redraws the affected rows, recounts entries, recomputes which buttons and menus are
' enabled, and updates the parameter info's tree. Edit flags are set by comparing an edited key
' with a baseline built from the saved collection in DeviceDataB02VLAN, so an edit that leaves the
' key equal to its baseline keeps its starting flag. Copy fills a private buffer, and Paste later
' writes that buffer into non-entry rows at or below the first selected row.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.ProgramKey
Namespace GUI.MdiChild.AddressSettingVLAN
Public Class MfpProgramKeySettingVLAN
    Inherits DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AbstractMfpView
    ''' <summary>プログラム短縮番号編集画面コントロールのコンストラクタ</summary>
    ''' <param name="_DeviceManagementInfo">管理情報</param>
    ''' <param name="_DeviceInfo">デバイス編集データ</param>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)

        ' myInit reads m_ParameterInfo and m_DeviceInfo and touches designer controls, so it is
        ' called after both the base constructor and InitializeComponent.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。


        myInit()
    End Sub
    ''' <summary>
    ''' Copies taken by the Copy action and consumed by Paste; it is replaced on every copy and on
    ''' Load, so a paste only ever sees the latest copy.
    ''' </summary>
    Private myProgramKeyCopyCollection As CProgramKeyCollection
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Wraps the send-mode checked list box; IsView asks it whether a send mode is currently
    ''' checked.
    ''' </summary>
    Private myFilter As CFilter
    ''' <summary>
    ''' Unit suffix shown after the total in the count label, taken from the label's designer text
    ''' before DispEntryCount first overwrites it.
    ''' </summary>
    Private myItemUnit As String
    Private mySpltUnit As String
    ''' <summary>
    ''' Empty-slot count filled by GetDataCount; GetSelectedRowStatus compares the number of
    ''' selected existing keys against it to decide whether Copy is allowed.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Registered-entry count filled by GetDataCount; the Find button is enabled only while it is
    ''' non-zero.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' Send modes offered by the filter; IsView uses its last element as the filter item for keys
    ''' that are not entries.
    ''' </summary>
    Private mySendModeList() As String

    ''' <summary>初期化</summary>
    Private Sub myInit()
        myProgramKeyCopyCollection = New CProgramKeyCollection()
        myMessageBox = New CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)
        myFilter = New CFilter(clbSendModeFilter, Me.m_ParameterInfo)

        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' The send-mode list has to be built before the filter is initialised with it and before
        ' IsView indexes its last element.
        Utility.CProgramKey.CreateSendModeList(mySendModeList, Me.m_ParameterInfo, "", Me.m_DeviceInfo)

        InitListView()

        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)
        ' Reads the label text before any count is written into it, so the designer text becomes
        ' the unit suffix, e.g. " items" gives "5 / 100 items".
        myItemUnit = Space(1) & lblProgramItemCount.Text
        mySpltUnit = Space(1) & "/" & Space(1)

        '送信モードフィルタ
        AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck
        ' These list handlers are attached here rather than with Handles; selection changes made
        ' with the mouse or keyboard recompute the button states.
        AddHandler lstProgramKey.MouseUp, AddressOf lstProgramKey_MouseUp
        AddHandler lstProgramKey.KeyUp, AddressOf lstProgramKey_KeyUp
        AddHandler lstProgramKey.DoubleClick, AddressOf lstProgramKey_DoubleClick

    End Sub

    ''' <summary>ListViewの設定</summary>
    Private Sub InitListView()
        CFormUtility.SetListViewStyle(lstProgramKey, EditContextMenu, Me.ctlIconList.Items, True)
        Utility.CProgramKey.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, lstProgramKey)
    End Sub

    ''' <summary>
    ''' Entries are filtered by their own send mode; slots that are not entries have no meaningful
    ''' send mode and are shown only while the last item of the send-mode list is checked.
    ''' </summary>
    Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean
        If objProgramKey.IsEntry Then
            Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
        Else
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
        End If
    End Function

    ''' <summary>リスト内項目設定</summary>
    ''' <param name="objProgramKey">プログラム短縮番号編集</param>
    ''' <param name="intItemNo">リストの項目</param>
    Private Function GetItemData(ByVal objProgramKey As CProgramKey, ByVal intItemNo As Integer, ByVal objAbbrCollection As CAbbrCollection, ByVal objGroupAbbrCollection As CGroupAbbrCollection) As String
        ' Maps a column item number to display text: 0 status, 1 displayed key number, 2 name, 3
        ' send-mode name, 4 address or phone resolved against the abbreviation and group
        ' collections; any other number gives an empty cell.
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)
            Case 1
                Return objProgramKey.DispKeyNo
            Case 2
                Return objProgramKey.Name
            Case 3
                Return m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode, objProgramKey.IsEntry)
            Case 4
                Return m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo, objAbbrCollection, objGroupAbbrCollection)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>ListView表示</summary>
    Public Sub DispListView()
        ' Rebuilds the whole list from the collection, applying the current filter, so rows for
        ' filtered-out keys are absent and the selection is lost.
        Me.Cursor = Cursors.WaitCursor
        With lstProgramKey
            .BeginUpdate()
            .Items.Clear()
            ' Removing the sorter keeps rows in collection order as they are added; paste
            ' placement and the empty-slot count below the selection both scan rows by list
            ' position.
            .ListViewItemSorter = Nothing
            Dim COL_LOOP As Integer
            For Each obj As CProgramKey In Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection
                If IsView(obj) Then
                    Dim objLi As ListViewItem = .Items.Add(GetItemData(obj, 0, Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection, Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection), CtlIconList.GetImageIndex(obj))
                    With objLi
                        ' Column definition 0 is always the item text added above, so only the
                        ' remaining definitions are walked, and only visible ones add sub-items;
                        ' sub-item positions therefore follow the visible columns in order.
                        For COL_LOOP = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                            If m_ParameterInfo.ProgramKeyListColumn(COL_LOOP).ColumnVisible Then
                                .SubItems.Add(GetItemData(obj, m_ParameterInfo.ProgramKeyListColumn(COL_LOOP).ItemNo, Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection, Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection))
                            End If
                        Next
                        ' The tag becomes the collection index that GetObject uses, e.g. KeyNo
                        ' "401" gives 0 and "405" gives 4, so the row mapping holds only while the
                        ' key with number n sits at index n - 401.
                        .Tag = CInt(obj.KeyNo) - 401
                    End With
                End If
            Next
            .EndUpdate()
        End With

        ' Selection was cleared by the rebuild, so the button states and counts are refreshed
        ' afterwards.
        SetButtonsEnabled()
        GetDataCount()

        Me.Cursor = Cursors.Default
    End Sub
    '<summary>View上のリスト項目の表示を更新します</summary>
    '<param objListViwItem>ListView上の項目</param>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Rewrites one existing row in place from its entry; idx advances only for visible
        ' columns, matching the sub-item layout DispListView built, so column visibility must not
        ' have changed since the last rebuild.
        Dim objKeyData As CProgramKey = GetObject(GetObjectIndex(objListViewItem))

        '項目テキストの更新
        With objListViewItem
            .ImageIndex = CtlIconList.GetImageIndex(objKeyData)
            Dim COL_LOOP As Integer
            With .SubItems
                Dim idx As Integer = 0
                .Item(idx).Text = GetItemData(objKeyData, 0, Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection, Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection)
                For COL_LOOP = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                    If m_ParameterInfo.ProgramKeyListColumn(COL_LOOP).ColumnVisible Then
                        idx += 1
                        .Item(idx).Text = GetItemData(objKeyData, m_ParameterInfo.ProgramKeyListColumn(COL_LOOP).ItemNo, Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection, Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection)
                    End If
                Next
            End With
        End With
    End Sub

    ''' <summary>ListViewの再表示</summary>
    ''' <remarks>ViewのListView部分に表示されているすべての項目を更新します</remarks>
    Public Sub ReDispListView()
        '項目の更新
        With lstProgramKey
            ' Refreshes every row's text and icon without rebuilding, so the filter is not
            ' reapplied and rows that no longer match it stay visible.
            If .Items.Count > 0 Then
                Dim intLoop As Integer
                For intLoop = 0 To .Items.Count - 1
                    DispListViewItem(.Items(intLoop))
                Next
            End If
        End With
    End Sub

    ''' <summary>リサイズ</summary>
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>load</summary>
    Private Sub MfpProgramKeySettingVLAN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The copy buffer is emptied on each load, and counts are taken first so myEntryCount is
        ' current when DispListView sets the Find button.
        myProgramKeyCopyCollection = New CProgramKeyCollection()
        GetDataCount()
        DispListView()
    End Sub

    ''' <summary>各ボタンの利用可否の設定</summary>
    Public Sub SetButtonsEnabled()
        ' Edit, delete, copy and paste states depend on the selection; Find depends only on
        ' whether any entry is registered.
        Select Case lstProgramKey.SelectedItems.Count '選択アイテムが0または1または複数
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledCopyButton(False)
                SetEnabledPasteButton(False)
            Case 1
                Dim bolEnabledEdit As Boolean
                Dim bolEnableEdit As Boolean
                Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
                Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
                Dim objDataExist As CParameterInfo.DataExistStatus
                ' Fills the emptiness, existence and editability summaries of the current
                ' selection; it needs at least one selected row, which both this case and the next
                ' guarantee.
                GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolEnabledEdit, bolEnableEdit)
                Dim objSelectedObject As CProgramKey = SelectedObject(0)

                ' A key marked Delete cannot be edited even when its send mode is editable.
                If SelectedObject(0).EditFlag = EEditFlag.Delete Then
                    SetEnabledEditButton(False)
                Else
                    SetEnabledEditButton(bolEnableEdit)
                End If
                ' A single existing key can be deleted and, if it is an entry and the empty slots
                ' can hold it, copied; it can never be a paste target.
                If objSelectedObject.IsExist Then   '登録されているアイテムの場合
                    SetEnabledDeleteButton(True)
                    SetEnabledCopyButton(bolEnabledEdit And IsEmptyPastedData(objDataEmptyAll))
                    SetEnabledPasteButton(False)
                Else
                    SetEnabledDeleteButton(False)
                    SetEnabledCopyButton(False)
                    ' A non-existing row is a paste target only when it is not marked Delete, the
                    ' buffer is not empty and enough non-existing rows lie from the selection down
                    ' to hold the whole buffer.
                    If SelectedObject(0).EditFlag = EEditFlag.Delete Then
                        SetEnabledPasteButton(False)
                    Else
                        SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))
                    End If
                End If
            ' With several rows selected, editing needs every row to be an entry with an editable
            ' send mode, delete needs any existing row, and paste is never offered.
            Case Else
                Dim bolEnabledEdit As Boolean
                Dim bolEnableEdit As Boolean
                Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
                Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
                Dim objDataExist As CParameterInfo.DataExistStatus
                GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolEnabledEdit, bolEnableEdit)
                SetEnabledEditButton(bolEnabledEdit And bolEnableEdit)
                SetEnabledDeleteButton(IsExistRegistedData(objDataExist))
                SetEnabledCopyButton(bolEnabledEdit And IsEmptyPastedData(objDataEmptyAll))
                SetEnabledPasteButton(False)
        End Select

        '検索ボタンの設定
        If myEntryCount = 0 Then
            SetEnabledFindButton(False)
        Else
            SetEnabledFindButton(True)
        End If
    End Sub

    ''' <summary>
    ''' ExistEntryData gives True and NoEntryData gives False; any other value leaves the function
    ''' without Return, so it yields False.
    ''' </summary>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean

        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Normal means the empty slots can take the selection, so Copy is allowed; LimitOver and any
    ''' unmatched value give False.
    ''' </summary>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function

    ''' <summary>
    ''' An empty buffer rules out paste before the slot check; otherwise Normal means enough
    ''' non-existing rows lie below the selection for the whole buffer.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        If myProgramKeyCopyCollection.Count = 0 Then
            Return False
        End If

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function

    ''' <summary>編集ボタン、ツールバー、メニューの利用可否の設定</summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Keeps the button, its context-menu item and the parent view's menu item in the same
        ' state; the other SetEnabled methods follow the same pattern.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>削除ボタン、ツールバー、メニューの利用可否の設定</summary>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>コピーボタン、ツールバー、メニューの利用可否の設定</summary>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        btnCopy_Acs.Enabled = bEnabled
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>貼り付けボタン、ツールバー、メニューの利用可否の設定</summary>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        btnPaste_Acs.Enabled = bEnabled
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>検索ボタン、ツールバー、メニューの利用可否の設定</summary>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        btnFind_AcsD.Enabled = bEnabled
        ctmSearch.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub

    ''' <param name="objDataEmptyAll">選択アイテムの範囲に空のレコードが存在するか</param>
    ''' <param name="objDataEmptyUnder">選択アイテムの下に空のレコードが存在するか</param>
    ''' <param name="objDataExist">選択アイテムの範囲に登録されているレコードが存在するか</param>
    ''' <param name="bolAllEdited">選択アイテムの範囲すべての編集が有効な場合はtrue</param>
    ''' <param name="bolEnableEdit">すべてのアイテムに対して編集可能な場合はtrue</param>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, _
                                     ByRef bolEnableEdit As Boolean)

        ' intSelectEntry counts selected keys that are entries and intSelectedEntry counts those
        ' that exist; the two differ, and each feeds a different status.
        Dim intSelectEntry As Integer = 0       '選択中にエントリーしている数
        Dim intSelectedEntry As Integer = 0     '選択中のエントリー数
        Dim intSelectedEmpty As Integer = 0     '選択中に空いている数
        Dim intSelectedEnableEdit As Integer = 0
        Dim intLoop As Integer
        For intLoop = 0 To lstProgramKey.SelectedItems.Count - 1
            With SelectedObject(intLoop)
                If .IsEntry Then
                    intSelectEntry += 1
                End If
                If .IsExist Then
                    intSelectedEntry += 1
                End If
                ' Counts selected keys whose send mode passes the VLAN editability check;
                ' bolEnableEdit is true only when every selected key passes.
                If m_ParameterInfo.IsEnableSendModeVLAN("", .SendConfiguration.AddressInfo.SendMode, Me.m_DeviceInfo, SelectedObject(intLoop)) Then
                    intSelectedEnableEdit += 1
                End If
            End With
        Next
        ' More existing keys selected than empty slots available gives LimitOver, e.g. 3 existing
        ' selected with 2 empty slots disables Copy, while 2 with 2 stays Normal.
        If intSelectedEntry > myEmptyCount Then
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        If intSelectedEntry = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If
        ' bolAllEdited is true only when every selected key is an entry; Copy and multi-edit both
        ' require it.
        If intSelectEntry = lstProgramKey.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        Dim intSelectedEmptyUnder As Integer = 0
        ' Counts non-existing rows from the first selected index to the end of the list;
        ' filtered-out keys have no row and are not counted.
        For intLoop = lstProgramKey.SelectedIndices(0) To lstProgramKey.Items.Count - 1
            If Not GetObject(GetObjectIndex(lstProgramKey.Items(intLoop))).IsExist Then
                intSelectedEmptyUnder += 1
            End If
        Next
        ' A buffer larger than that count gives LimitOver, e.g. 3 copied keys and 2 free rows
        ' below disables Paste.
        If myProgramKeyCopyCollection.Count > intSelectedEmptyUnder Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        If intSelectedEnableEdit = lstProgramKey.SelectedItems.Count Then
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If

    End Sub

    ''' <summary>選択している行のデータを取得</summary>
    Default Friend Property GetObject(ByVal intObjectIndex As Integer) As CProgramKey
        Get
            ' The index is a collection index (a row tag), not a list row; the setter replaces the
            ' entry in the device's collection itself.
            Return Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection(intObjectIndex)
        End Get
        Set(ByVal Value As CProgramKey)
            Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>ListView内の選択されているItemから選択されているオブジェクトのインデックスを取得</summary>
    ''' <param name="intListViewItem">選択されている項目</param>
    ''' <remarks>ListView内のアイテムのタグ（＝オブジェクトのインデックスが保持されている）</remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>選択中の行のデータを取得</summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey
        ' intSelectedIndex is a position within the selected items; with nothing selected this
        ' returns Nothing.
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)

        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return GetObject(intObjectIndex)
        End If
    End Function

    ''' <summary>選択中の行のオブジェクト配列のインデックスを取得</summary>
    ''' <param name="intSelectedIndex">選択されているアイテムのインデックス</param>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstProgramKey.SelectedItems.Count = 0 Then
            Return -1
        Else
            '選択されている項目をリストから取得し、そのタグから配列のインデックスを取得
            Return GetObjectIndex(lstProgramKey.SelectedItems(intSelectedIndex))
        End If
    End Function

    ''' <summary>データ数の設定</summary>
    Public Sub GetDataCount()
        Dim intDummy As Integer
        ' DataCount fills the entry and empty counts; its last output is not used here.
        Utility.CProgramKey.DataCount(Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection, myEntryCount, myEmptyCount, intDummy)
        DispEntryCount(myEntryCount)


    End Sub

    ''' <summary>登録数の表示</summary>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' Shows registered entries against the collection size, e.g. 5 entries in 100 keys gives
        ' "5 / 100" followed by the unit suffix.
        lblProgramItemCount.Text = intEntryCount.ToString & mySpltUnit & Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection.Count & myItemUnit
    End Sub

    ''' <summary>検索処理呼び出し</summary>
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        ' The search dialog searches the list itself; the keyword is read from and stored back to
        ' the parameter info, so it carries over between searches.
        Dim fFind As New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Common.FFindKeyWord(Me.m_ParameterInfo.MessageBoxTitle, _
                                                                  Me.m_ParameterInfo.HelpFolderPath, _
                                                                  lstProgramKey, _
                                                                  Me.m_ParameterInfo.GetFindColumn(0, Me.m_ParameterInfo.ProgramKeyListColumn), _
                                                                  Me.m_ParameterInfo.GetFindColumn(2, Me.m_ParameterInfo.ProgramKeyListColumn), _
                                                                  "")
        fFind.FindWord = Me.m_ParameterInfo.FindKeyWord
        fFind.ShowDialog()
        Me.m_ParameterInfo.FindKeyWord = fFind.FindWord
        fFind.Dispose()
        fFind = Nothing

        ' 各ボタンの状態を再設定
        SetButtonsEnabled()

    End Sub

    ''' <summary>全情報取得</summary>
    ''' <remarks>退避用配列の要素を取得します</remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey
        ' Reads the key at the same index from the saved collection, which serves as the
        ' comparison baseline for edits.
        Return Me.m_DeviceInfo.DeviceDataB02VLAN.Address.ProgramKeyCollection(intIndex)
    End Function

    ''' <summary>編集用データのステータス変更</summary>
    ''' <param name="intIndex">変更するオブジェクトへのインデックス</param>
    ''' <param name="objEditProgramKey">変更もとのプログラム短縮呼び出し</param>
    Private Function CreateOriginalInfo(ByVal intIndex As Integer, ByVal objEditProgramKey As CProgramKey) As CProgramKey
        '退避用配列中のコピー元オブジェクトへの参照
        Select Case GetOriginalInfo(intIndex).EditFlag
            ' The baseline decides the final edit flag: a key left equal to it keeps the
            ' baseline's flag, while a differing key becomes Change from Original or Add from
            ' Empty.
            Case EEditFlag.Original
                Select Case objEditProgramKey.EditFlag
                    Case EEditFlag.Delete
                        ' A saved key now marked Delete is compared against default values flagged
                        ' Original, so re-registering it with any non-default data turns it into
                        ' Change.
                        Dim objDefaultProgramKey As CProgramKey = objEditProgramKey.Copy()
                        Utility.CProgramKey.SettingDefault(objDefaultProgramKey, Me.m_DeviceInfo.IsA4Device)
                        objDefaultProgramKey.EditFlag = EEditFlag.Original
                        'タイトル＞プログラム短縮呼び出しを「削除」にするには、
                        '一度全データをプログラムに渡さないと、不具合が発生する
                        'このときのCDeviceクラスのオブジェクト（m_ParameterInfo.EditDevice）
                        'は、遷移時のものと厳密に比較しないため、編集されたものとして扱われる
                        'この架空の（実際の編集を行っていない）編集データを生成するために、
                        '本来ならば、m_ParameterInfo.EditDeviceとm_ParameterInfo.OriginalDeviceは最初完全には一致しない、
                        '編集データと退避データは最初一致しないことが望ましい
                        Return objDefaultProgramKey

                    Case Else
                        Return GetOriginalInfo(intIndex).Copy
                End Select
            Case EEditFlag.Empty
                ' A slot that was empty in the saved data is compared against defaults flagged
                ' Empty, so any real edit turns it into Add.
                Dim objEmptyProgramKey As CProgramKey = objEditProgramKey.Copy()
                Utility.CProgramKey.SettingDefault(objEmptyProgramKey, Me.m_DeviceInfo.IsA4Device)
                objEmptyProgramKey.EditFlag = EEditFlag.Empty
                Return objEmptyProgramKey
            ' Other saved flags are compared against an unchanged copy of the saved key.
            Case Else
                Return GetOriginalInfo(intIndex).Copy
        End Select
    End Function

    ''' <summary>編集ボタンのクリックイベント</summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' The single-edit dialog is created before the selection count is known; the multi-select
        ' and no-selection branches dispose of it without using it.
        Dim fSingleEdit As New GUI.Setting.Address.ProgramKey.FSingleEdit(m_ParameterInfo, Me.m_DeviceInfo, True)
        Dim intEditIndex As Integer = SelectedObjectIndex(0)
        Dim enumStartFlag As EEditFlag
        If lstProgramKey.SelectedItems.Count = 1 Then
            ' 0 means an existing key is edited directly, 1 means a send mode was chosen first,
            ' and -1 means that choice was cancelled and nothing is edited.
            Dim intStatusNormal As Integer = 0
            '未登録の場合は種別選択ダイアログを表示
            If SelectedObject(0).IsExist = False Then
                Dim fSelectMode As New GUI.Setting.Address.ProgramKey.FSelectMode(m_ParameterInfo, Me.m_DeviceInfo, True)
                With fSelectMode
                    ' The dialog works on a copy, so cancelling leaves the collection entry
                    ' untouched.
                    .EditProgramKey = GetObject(intEditIndex).Copy
                    If .ShowDialog = DialogResult.OK Then
                        intStatusNormal = 1
                        fSingleEdit.EditProgramKey = .EditProgramKey
                    Else
                        intStatusNormal = -1
                    End If
                End With
                fSelectMode.Dispose()
            End If
            '個別編集ダイアログの表示
            If intStatusNormal > -1 Then
                With fSingleEdit
                    If intStatusNormal = 0 Then
                        .EditProgramKey = GetObject(intEditIndex).Copy
                    End If
                    '編集用データの設定
                    Dim objOriginalProgramKey As CProgramKey = CreateOriginalInfo(intEditIndex, .EditProgramKey)
                    .OriginalProgramKey = objOriginalProgramKey
                    If .ShowDialog = DialogResult.OK Then
                        enumStartFlag = objOriginalProgramKey.EditFlag
                        ' When the refer mode is unchanged, the field that mode does not use is
                        ' copied back from the baseline, so a leftover value there cannot make
                        ' Equals report a change.
                        If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objOriginalProgramKey.ReferLicence.UseReferLicence) Then
                            If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
                                .EditProgramKey.ReferLicence.ReferPossibleLevel = objOriginalProgramKey.ReferLicence.ReferPossibleLevel
                            ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
                                .EditProgramKey.ReferLicence.ReferGroupNo = objOriginalProgramKey.ReferLicence.ReferGroupNo
                            End If
                        End If
                        ' Unchanged keys keep the starting flag; otherwise Original becomes Change
                        ' and Empty becomes Add, while any other starting flag keeps whatever the
                        ' dialog left on the key.
                        If .EditProgramKey.Equals(objOriginalProgramKey) Then
                            .EditProgramKey.EditFlag = enumStartFlag
                        Else
                            Select Case enumStartFlag
                                Case EEditFlag.Original
                                    .EditProgramKey.EditFlag = EEditFlag.Change
                                Case EEditFlag.Empty
                                    .EditProgramKey.EditFlag = EEditFlag.Add
                            End Select
                        End If

                        'List上の情報を再設定
                        GetObject(intEditIndex) = .EditProgramKey

                        'リストの更新
                        GetDataCount()
                        DispListViewItem(lstProgramKey.SelectedItems(0))
                    End If
                End With
            End If
            SetButtonsEnabled()
            fSingleEdit.Dispose()
            fSingleEdit = Nothing

            '選択位置を保持するためにフォーカスを設定
            lstProgramKey.Focus()
            ' The tree is updated after every edit attempt, including a cancelled one.
            Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)

        ElseIf lstProgramKey.SelectedItems.Count > 1 Then
            fSingleEdit.Dispose()
            ' The multi-edit dialog is prefilled only with the refer mode and level or group that
            ' all selected keys share; otherwise it gets empty strings.
            Dim strTargetRefer As String = GetRefer()
            Dim strPossibleLevel As String
            Dim intIndex As Integer
            Dim objProgramKey As CProgramKey
            Dim intObjectIndex As Integer
            Dim intIndexArray(lstProgramKey.SelectedItems.Count - 1) As Integer
            strPossibleLevel = GetReferPossibleLevel(strTargetRefer)
            Dim multiSelectRefUser As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.UserControl.FSelectReferMulti = Nothing
            multiSelectRefUser = New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.UserControl.FSelectReferMulti(Me.m_DeviceInfo, strTargetRefer, strPossibleLevel, Me.m_ParameterInfo)
            multiSelectRefUser.IsGroupEdit = False

            Try
                If multiSelectRefUser.ShowDialog = DialogResult.OK Then
                    Dim objOriginalProgramKey As CProgramKey
                    For intIndex = 0 To lstProgramKey.SelectedItems.Count - 1
                        ' SelectedObject returns the collection's own entry, so the refer fields
                        ' below change it in place; the baseline is built first so it reflects the
                        ' key before this change.
                        objProgramKey = SelectedObject(intIndex)
                        intObjectIndex = SelectedObjectIndex(intIndex)
                        intIndexArray(intIndex) = intObjectIndex
                        objOriginalProgramKey = CreateOriginalInfo(intObjectIndex, objProgramKey)

                        With objProgramKey
                            ' Level mode writes only the level and Group mode only the group
                            ' number; the other field keeps its old value.
                            .ReferLicence.UseReferLicence = multiSelectRefUser.UseReferLicence
                            Select Case .ReferLicence.UseReferLicence
                                Case "Level"
                                    .ReferLicence.ReferPossibleLevel = multiSelectRefUser.ReferPossibleLevel
                                Case "Group"
                                    .ReferLicence.ReferGroupNo = multiSelectRefUser.ReferGroupNo
                            End Select
                        End With

                        enumStartFlag = objOriginalProgramKey.EditFlag
                        ' Same flag rule as the single edit: unchanged keys keep the starting
                        ' flag, otherwise Original becomes Change and Empty becomes Add.
                        If objProgramKey.Equals(objOriginalProgramKey) Then
                            objProgramKey.EditFlag = enumStartFlag
                        Else
                            Select Case enumStartFlag
                                Case EEditFlag.Original
                                    objProgramKey.EditFlag = EEditFlag.Change
                                Case EEditFlag.Empty
                                    objProgramKey.EditFlag = EEditFlag.Add
                            End Select
                        End If
                        GetObject(intObjectIndex) = objProgramKey
                        'リスト再描画
                        DispListViewItem(lstProgramKey.SelectedItems(intIndex))
                    Next
                    GetDataCount()
                End If

                SetButtonsEnabled()
            Finally
                ' The dialog is disposed even if applying the values throws.
                multiSelectRefUser.Dispose()
                multiSelectRefUser = Nothing
            End Try

            lstProgramKey.Focus()

            Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
        Else
            fSingleEdit.Dispose()
            Return
        End If
    End Sub

    ''' <summary>
    ''' Returns the refer mode shared by all selected keys, or an empty string if the first has none
    ''' or any differ, e.g. "Level", "Level", "Group" gives "".
    ''' </summary>
    Private Function GetRefer() As String
        Dim strTargetRefer As String = ""
        Dim intIndex As Integer = 0
        With SelectedObject(intIndex)
            strTargetRefer = .ReferLicence.UseReferLicence
            If strTargetRefer = "" Then
                Return strTargetRefer
            End If
        End With
        For intIndex = 1 To lstProgramKey.SelectedItems.Count - 1
            With SelectedObject(intIndex)
                If strTargetRefer <> .ReferLicence.UseReferLicence Then
                    strTargetRefer = ""
                    Exit For
                End If
            End With
        Next
        Return strTargetRefer
    End Function

    ''' <summary>
    ''' With a shared mode, returns the shared level (Level) or group number (any other mode) across
    ''' the selection, or an empty string when any key differs.
    ''' </summary>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
        Dim intIndex As Integer
        Dim strPossibleLevel As String = ""

        If strTargetRefer = "" Then
            Return strPossibleLevel
        End If

        intIndex = 0
        With SelectedObject(intIndex)
            If strTargetRefer = "Level" Then
                strPossibleLevel = .ReferLicence.ReferPossibleLevel
            Else
                strPossibleLevel = .ReferLicence.ReferGroupNo
            End If
        End With

        For intIndex = 1 To lstProgramKey.SelectedItems.Count - 1
            With SelectedObject(intIndex)
                If strTargetRefer = "Level" Then
                    If strPossibleLevel <> .ReferLicence.ReferPossibleLevel Then
                        strPossibleLevel = ""
                        Exit For
                    End If
                Else
                    If strPossibleLevel <> .ReferLicence.ReferGroupNo Then
                        strPossibleLevel = ""
                        Exit For
                    End If
                End If
            End With
        Next

        Return strPossibleLevel
    End Function

    ''' <summary>削除処理</summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Deleting empties keys in place rather than removing rows, so row tags and key numbers
        ' stay valid.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            Dim intIndex As Integer
            Dim objProgramKey As CProgramKey
            For intIndex = 0 To lstProgramKey.SelectedItems.Count - 1
                objProgramKey = SelectedObject(intIndex)
                With objProgramKey
                    ' Keys that exist in the saved data become Delete, while keys added in this
                    ' session and Unknown or Invalid ones fall back to Empty; Delete and Empty
                    ' keys keep their flag.
                    Select Case .EditFlag
                        Case EEditFlag.Change, EEditFlag.Original
                            .EditFlag = EEditFlag.Delete
                        Case EEditFlag.Add
                            .EditFlag = EEditFlag.Empty
                        Case EEditFlag.Unknown, EEditFlag.Invalid
                            .EditFlag = EEditFlag.Empty
                    End Select
                    ' Name and send mode are cleared before the defaults are applied, so the
                    ' emptied key shows no send mode.
                    .Name = ""
                    .SendConfiguration.AddressInfo.SendMode = "None"
                    Utility.CProgramKey.SettingDefault(objProgramKey, Me.m_DeviceInfo.IsA4Device)
                End With
                'リスト再描画
                DispListViewItem(lstProgramKey.SelectedItems(intIndex))
            Next
            GetDataCount()
            SetButtonsEnabled()
            '選択位置を保持
            lstProgramKey.Focus()
            Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)

        End If
    End Sub

    ''' <summary>コピー処理</summary>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
        ' Every copy replaces the buffer, so a paste uses only the latest copy.
        myProgramKeyCopyCollection = New CProgramKeyCollection
        Dim intIndex As Integer
        Dim objProgramKey As CProgramKey
        For intIndex = 0 To lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(intIndex).Copy()
            ' The group number "0" becomes "1" in the copy only; the selected key keeps "0".
            If objProgramKey.ReferLicence.ReferGroupNo = "0" Then
                objProgramKey.ReferLicence.ReferGroupNo = "1"
            End If
            ' Only entries are buffered, so selecting an empty slot along with entries buffers
            ' fewer keys than were selected.
            If objProgramKey.IsEntry Then
                myProgramKeyCopyCollection.Add(objProgramKey)
            End If
        Next
    End Sub

    ''' <summary>ペーストボタンのイベント処理</summary>
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
        ' Context menus and menu items reach this handler too, so an empty buffer is reported
        ' rather than assumed impossible.
        If myProgramKeyCopyCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Exit Sub   'クリップボードの中身が空だったので何もしない
        End If

        Dim intFirstIndex As Integer = lstProgramKey.SelectedIndices(0)

        ' Only keys that the device can accept are pasted; if some were dropped, the user confirms
        ' before the rest are pasted.
        Dim objPasteData As CProgramKeyCollection = Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, Me.m_DeviceInfo, Me.m_ParameterInfo)
        If objPasteData.Count <> myProgramKeyCopyCollection.Count AndAlso myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
            Exit Sub
        End If

        Dim intIndex As Integer
        Dim intPasteIndex As Integer
        Dim strNo As String
        ' Each pasted key takes the next non-entry row at or after the previous target, e.g.
        ' buffer of 3 from row 2 with free rows 2, 4 and 5 fills 2, 4 and 5; pasting stops early
        ' when no free row remains.
        For intIndex = 0 To objPasteData.Count - 1
            '貼り付け可能なインデックスを順次検索
            intPasteIndex = SearchPasteItemByList(intFirstIndex)
            If intPasteIndex < 0 Then
                '貼り付け可能なインデックスが見つからないので、貼り付け終了
                Exit For
            End If
            With Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection
                Dim intObjectIndex As Integer = GetObjectIndex(lstProgramKey.Items(intPasteIndex))
                ' The target keeps its own key number, also written into the S/MIME address
                ' number, so row tags and numbering still match.
                strNo = .Item(intObjectIndex).KeyNo
                .Item(intObjectIndex) = objPasteData.Item(intIndex).Copy()

                ' A pasted key is always flagged Add, whatever flag the copy carried.
                .Item(intObjectIndex).EditFlag = EEditFlag.Add
                .Item(intObjectIndex).KeyNo = strNo
                .Item(intObjectIndex).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strNo

                'FAXが貼り付け先にない場合の処置
                If .Item(intObjectIndex).WhatIsMySendMode = SendModeType.Fax Then
                    If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd Then
                        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                            If .Item(intObjectIndex).FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                                .Item(intObjectIndex).FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                            End If
                        End If
                    End If
                    If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd Then
                        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") Then
                            If .Item(intObjectIndex).FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") Then
                                .Item(intObjectIndex).FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                            End If
                        End If
                    End If
                    If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th Then
                        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") Then
                            If .Item(intObjectIndex).FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                                .Item(intObjectIndex).FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                            End If
                        End If
                    End If
                End If

            End With

            '再描画
            DispListViewItem(lstProgramKey.Items(intPasteIndex))
            ' The next search starts after the row just filled, so each row receives at most one
            ' pasted key.
            intFirstIndex = intPasteIndex + 1
        Next

        GetDataCount()
        SetButtonsEnabled()
        '選択位置を保持
        lstProgramKey.Focus()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Returns the list row of the first non-entry key at or after the given row, or -1 when the
    ''' start lies past the end or no such row exists.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intPasteIndex As Integer = -1
        If intFirstListIndex > lstProgramKey.Items.Count - 1 Then
            Return intPasteIndex
        End If

        For intPasteIndex = intFirstListIndex To lstProgramKey.Items.Count - 1
            If Not GetObject(GetObjectIndex(lstProgramKey.Items(intPasteIndex))).IsEntry Then
                Return intPasteIndex
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Double-click goes through the Edit button's click, which PerformClick raises only when the
    ''' button is enabled, so the same enable rules apply.
    ''' </summary>
    Private Sub lstProgramKey_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub lstProgramKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' The context-menu items forward to the matching buttons, so menu and button actions share one
    ''' handler each.
    ''' </summary>
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        btnCopy_Acs.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        btnPaste_Acs.PerformClick()
    End Sub

    Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        btnFind_AcsD.PerformClick()
    End Sub
    ''' <summary>
    ''' ItemCheck is raised before the checked state changes, so the filter is updated from the
    ''' event data before the list is rebuilt.
    ''' </summary>
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        myFilter.SetFilterItem(e)
        DispListView()
    End Sub

End Class
End Namespace
