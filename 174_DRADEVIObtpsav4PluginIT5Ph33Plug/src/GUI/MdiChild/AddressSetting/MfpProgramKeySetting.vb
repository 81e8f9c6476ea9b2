' Lets the user view and change the program keys in the device's address data: a list view shows
' one row per key that passes the send-mode filter, and edit, delete, copy, paste and find act on
' the selected rows. Each row's Tag holds the key's index in ProgramKeyCollection, so every action
' maps rows back to keys through GetObjectIndex and GetObject and writes changed keys straight
' into that collection. Edits compare the result with a baseline built from DeviceDataB02 to set
' the key's EditFlag, while deletes and pastes set the flag directly. After a change the form
' recounts entries, refreshes the affected rows, recomputes the enabled buttons from the selection
' and asks m_ParameterInfo to update the tree. Copied keys live only in
' myProgramKeyCopyCollection, which paste reads and which init, load and each copy replace.
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Address
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Address.ProgramKey
Imports CProgramKeyUtility = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CProgramKey

Namespace GUI.MdiChild.AddressSetting
Public Class MfpProgramKeySetting
    Inherits AbstractMfpView
    ''' <summary>
    ''' Keys captured by the last copy, already reduced to entries and with a group number of "0"
    ''' turned into "1"; while it is empty Paste stays disabled and the paste handler shows an
    ''' error.
    ''' </summary>
    Private myProgramKeyCopyCollection As CProgramKeyCollection
    ''' <summary>
    ''' Message box titled with the shared title from m_ParameterInfo, used for the delete
    ''' confirmation and the paste warnings.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Holds the checked state of clbSendModeFilter; IsView asks it whether a send mode is
    ''' currently shown.
    ''' </summary>
    Private myFilter As CFilter
    ''' <summary>
    ''' Designer text of lblProgramItemCount with a leading space; it must be read before
    ''' DispEntryCount first overwrites the label, because it becomes the suffix of every count
    ''' shown afterwards.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator placed between the entry count and the total count in the count label.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Number of empty keys from the last GetDataCount; GetSelectedRowStatus compares the number of
    ''' selected existing keys against it to decide whether Copy is allowed.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Number of entries from the last GetDataCount; when it is zero, Find is disabled.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' Send modes offered by the filter; IsView uses its last element for every key that is not an
    ''' entry.
    ''' </summary>
    Private mySendModeList() As String

    ''' <summary>
    ''' The base constructor runs first, then InitializeComponent creates the controls, and only
    ''' then myInit, because myInit reads label text and attaches handlers to controls that must
    ''' already exist.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV67.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        '   MyBase.new is caled fist after myInint().
        InitializeComponent()
        '   面の初期化
        myInit()
    End Sub

    '   機能    : 面の初期化
    '   引数    : なし
    '   戻り値  : なし
    '   機能説明: 
    '   備考    : 
    Private Sub myInit()
        ' Starts with nothing copied, so Paste stays disabled until Copy runs.
        myProgramKeyCopyCollection = New CProgramKeyCollection
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        ' The filter is bound to the list box here but filled only by Initialize below, after
        ' CreateSendModeList has been given mySendModeList to build.
        myFilter = New CFilter(clbSendModeFilter, m_ParameterInfo)
        'コントロールのスタイルを設定
        CFormUtility.SetControlStyle(Me, ToolTip1)
        'メニューのデフォルト値をセット
        CFormUtility.SetResourceContext(Me, EditContextMenu)
        'フィルタの送信モード選択
        CProgramKeyUtility.CreateSendModeList(mySendModeList, m_ParameterInfo, _
                    "", m_DeviceInfo)

        'リストビュー初期化
        InitListView()

        'フィルタCheckListBox初期化
        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)
        'Entry件数設定
        myItemUnit = Space(1) & lblProgramItemCount.Text
        ' With the label's designer text kept in myItemUnit, the label later reads the entry
        ' count, this separator, the total count, then that text.
        mySpltUnit = Space(1) & "/" & Space(1)

        'フィルタリストボックスイベントハンドラ設定
        AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck

        'リストビューイベントハンドラ設定
        AddHandler lstProgramKey.MouseUp, AddressOf lstProgramKey_MouseUp
        ' These handlers are attached with AddHandler rather than Handles, so they take effect
        ' only once myInit has run; MouseUp and KeyUp re-evaluate the buttons after a selection
        ' change, and DoubleClick opens the editor.
        AddHandler lstProgramKey.KeyUp, AddressOf lstProgramKey_KeyUp
        AddHandler lstProgramKey.DoubleClick, AddressOf lstProgramKey_DoubleClick
    End Sub

    '==================================================
    '   一覧表示関連処理
    '==================================================
    '   機能    : リストビュー初期化
    '   引数    : なし
    '   戻り値  : なし
    '   機能説明: 
    '   備考    : 
    Private Sub InitListView()
        'リストビュースタイルを設定
        CFormUtility.SetListViewStyle(lstProgramKey, EditContextMenu, ctlIconList.Items, True)
        ' DispListView and DispListViewItem walk the same ProgramKeyListColumn list when filling
        ' rows.
        CProgramKeyUtility.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, lstProgramKey)
    End Sub
    '   機能    : Viewフィルタ
    '   引数    : CProgramKey    調査対象のデータ
    '   戻り値  : Boolean        True: 表示対象  False: 表示対象外
    '   機能説明: 
    '   備考    : 
    Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean
        ' An entry is shown when its own send mode is checked. A key that is not an entry is shown
        ' or hidden by whether the last send mode in mySendModeList is checked, so that single
        ' filter item controls all non-entry rows at once.
        If (objProgramKey.IsEntry = True) Then
            Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
        Else
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
        End If
    End Function
    '   機能    : アイテムデータを取得する
    '   引数    : /*in*/ objProgramKey 表示するデータ
    '           : /*in*/ intItemNo 項目NO
    '   戻り値  : なし 
    '   機能説明: 
    '   備考    : 
    Private Function GetItemData(ByVal objProgramKey As CProgramKey, _
                                ByVal intItemNo As Integer, _
                                ByVal objAbbrCollection As CAbbrCollection, _
                                ByVal objGroupAbbrCollection As CGroupAbbrCollection) As String
        ' Maps a column's ItemNo to text: 0 gives the status for EditFlag, 1 the display key
        ' number, 2 the name, 3 the send mode name (which also depends on IsEntry), and 4 the
        ' address or phone resolved against the abbreviation and group collections.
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

            ' Any other ItemNo produces an empty cell rather than an error.
            Case Else
                Return ""
        End Select
    End Function
    '   機能    : リストビューの表示を行う
    '   引数    : なし
    '   戻り値  : なし
    '   機能説明: 
    '   備考    : 
    Public Sub DispListView()
        Dim Item As ListViewItem
        Dim objProgramKey As CProgramKey
        Dim i As Integer
        ' Rebuilds every row from the collection and clears the sort, so the current selection is
        ' lost; handlers that change only some keys call DispListViewItem instead.
        Me.Cursor = Cursors.WaitCursor
        '   オブジェクトを作る
        With Me.lstProgramKey
            '   更新中
            .BeginUpdate()
            '   消す
            .Items.Clear()
            '   ソートを解除.（デフォルト)
            .ListViewItemSorter = Nothing
            '   アドレス帳を読み込む･･･リストビュー
            For Each objProgramKey In m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                ' Keys hidden by the filter get no row, so a row's position and its key's
                ' collection index differ once anything is filtered out; the Tag set below is what
                ' links them.
                If IsView(objProgramKey) = True Then
                    '   データを読み込み、ListViewにセットする
                    Item = .Items.Add(GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection), UCtlIconListAddress.GetImageIndex(objProgramKey))
                    With Item
                        '   その他
                        Dim n As Integer = m_ParameterInfo.ProgramKeyListColumn.Count - 1
                        ' The first cell always shows the status, so entry 0 of
                        ' ProgramKeyListColumn is not consulted; only visible columns from 1 on
                        ' add sub-items, each filled according to that column's ItemNo.
                        For i = 1 To n
                            If m_ParameterInfo.ProgramKeyListColumn(i).ColumnVisible = True Then
                                .SubItems.Add(GetItemData(objProgramKey, _
                                                         m_ParameterInfo.ProgramKeyListColumn(i).ItemNo, _
                                                         m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                         m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                            End If
                        Next i
                        ' Stores KeyNo minus one as the collection index, e.g. KeyNo "5" gives Tag
                        ' 4 and later GetObject(4); this relies on each key sitting at the index
                        ' one below its KeyNo.
                        .Tag = CInt(objProgramKey.KeyNo) - 1
                    End With
                End If
            Next objProgramKey
            '   リスト更新完了
            .EndUpdate()
        End With
        '   ボタン制御処理
        SetButtonsEnabled()

        'データカウント取得
        GetDataCount()
        ' Find's state was set from myEntryCount before the GetDataCount just above refreshed it;
        ' Load therefore calls GetDataCount before DispListView so the two agree.
        Me.Cursor = Cursors.Default
    End Sub
    '   機能 : リストビューアイテムを再表示する
    '   引数 : /*in*/ objListViewItem 再表示するリストビューアイテム
    '   戻り値: なし
    '   機能説明: 指定されたアイテムを再表示する
    '   備考: 
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objProgramKey As CProgramKey
        ' The key is found through the row's Tag, so this works whatever the row's position and
        ' whatever is filtered.
        objProgramKey = GetObject(GetObjectIndex(objListViewItem))
        With objListViewItem
            .ImageIndex = UCtlIconListAddress.GetImageIndex(objProgramKey)
            With .SubItems
                ' j is the sub-item index and advances only for visible columns, reproducing the
                ' layout DispListView created; this requires column visibility to be unchanged
                ' since the row was built, or the wrong cells are written.
                Dim j As Integer = 0
                .Item(j).Text = GetItemData(objProgramKey, 0, _
                                            m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                            m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)  '   ステータス
                Dim i As Integer
                Dim n As Integer = m_ParameterInfo.ProgramKeyListColumn.Count - 1
                For i = 1 To n
                    If m_ParameterInfo.ProgramKeyListColumn(i).ColumnVisible = True Then
                        j += 1
                        .Item(j).Text = GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(i).ItemNo, _
                                                        m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                        m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                    End If
                Next i
            End With
        End With
    End Sub
    '   機能 : リストビューガスべてのアイテムを再表示する
    '   引数 : なし
    '   戻り値: なし
    '   機能説明: 
    '   備考: 
    Public Sub ReDispListView()
        Dim i As Integer
        With Me.lstProgramKey
            ' Updates existing rows in place without re-running the filter, so a key whose send
            ' mode is now unchecked stays visible until DispListView runs.
            If .Items.Count > 0 Then
                For i = 0 To .Items.Count - 1
                    DispListViewItem(.Items(i))
                Next i
            End If
        End With
    End Sub

    '==================================================
    '    コントロールイベントハンドラ
    '==================================================
    '   機能: 再描画制御
    '   引数: _
    '   戻り値: なし
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, _
                            ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub
    '   機能    : フォームロード時処理
    '   引数    : なし
    '   戻り値  : なし
    '   機能説明: 
    '   備考    : 
    Private Sub MfpProgramKeySetting_Load(ByVal sender As Object, _
                            ByVal e As System.EventArgs) Handles MyBase.Load
        ' Discards any copied keys when the view loads, then counts before drawing so the button
        ' update inside DispListView sees the current entry count.
        myProgramKeyCopyCollection = New CProgramKeyCollection
        GetDataCount()

        DispListView()
    End Sub
    '   機能 : ボタン制御処理
    '   引数    : なし
    '   戻り値  : なし
    '   機能説明: 
    '   備考    : 
    Public Sub SetButtonsEnabled()
        ' These five results are filled by GetSelectedRowStatus, which is only called when at
        ' least one row is selected; with no selection they are never needed.
        Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus   '   空き状態状態 >=0、1 
        Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus '   空き状態状態 >=0、1
        Dim objDataExist As CParameterInfo.DataExistStatus      '   空き状態状態 >0、1
        Dim bolAllEdited As Boolean                             '   編集済み状態
        Dim bolEnableEdit As Boolean                            '   選択項目を一括で編集可能の状態 True, False

        ' Button rules by selection size: with none, edit, delete, copy and paste are off; one row
        ' follows its own state; several rows allow edit only when all are entries with accepted
        ' send modes, delete when any exists, copy under the capacity check, and never paste.
        Select Case lstProgramKey.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledCopyButton(False)
                SetEnabledPasteButton(False)
            Case 1
                GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
                Dim objProgramKey As CProgramKey
                objProgramKey = SelectedObject(0)
                ' A deleted key cannot be edited even when its send mode is accepted.
                If SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                    SetEnabledEditButton(False)
                Else
                    SetEnabledEditButton(bolEnableEdit)
                End If
                ' An existing key can be deleted and copied but not pasted over; Copy also needs
                ' it to be an entry and enough empty keys, e.g. with myEmptyCount 0 one existing
                ' key gives LimitOver and Copy stays off.
                If objProgramKey.IsExist = True Then
                    '   登録済み
                    SetEnabledDeleteButton(True)
                    SetEnabledCopyButton(bolAllEdited And IsEmptyPastedData(objDataEmptyAll))
                    SetEnabledPasteButton(False)
                Else
                    '   削除済み
                    SetEnabledDeleteButton(False)
                    SetEnabledCopyButton(False)
                    If SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                        SetEnabledPasteButton(False)
                    Else
                        ' A non-existing row that is not Deleted is a paste target; Paste needs
                        ' copied keys and at least as many non-existing rows from here to the
                        ' list's end, e.g. 3 copied keys and 2 such rows disable it.
                        SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))
                    End If
                End If
                objProgramKey = Nothing
            Case Else
                GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
                SetEnabledEditButton(bolAllEdited And bolEnableEdit)
                SetEnabledDeleteButton(IsExistRegistedData(objDataExist))
                SetEnabledCopyButton(bolAllEdited And IsEmptyPastedData(objDataEmptyAll))
                SetEnabledPasteButton(False)
        End Select

        ' Find depends only on whether any entry exists, not on the selection.
        If myEntryCount = 0 Then
            SetEnabledFindButton(False)
        Else
            SetEnabledFindButton(True)
        End If
    End Sub
    ''' <summary>
    ''' Any status other than the two listed falls through to the default Boolean return of False.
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
    ''' LimitOver means the selection does not fit the free keys; an unlisted value likewise returns
    ''' the default False.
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
    ''' With nothing copied, Paste is refused before the capacity status is looked at.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        'クリップボード内のデータがない時
        If myProgramKeyCopyCollection.Count = 0 Then
            Return False
        End If
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function
    ''' <summary>
    ''' Each SetEnabled helper switches the toolbar button, the context-menu item and the main
    ''' view's menu item together, keeping the three in step.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        btnCopy_Acs.Enabled = bEnabled
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        btnPaste_Acs.Enabled = bEnabled
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        btnFind_AcsD.Enabled = bEnabled
        ctmSearch.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub
    ''' <summary>
    ''' Requires at least one selected row, since the paste scan below starts at SelectedIndices(0).
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, ByRef bolEnableEdit As Boolean)
        Dim EntryCnt As Integer = 0
        Dim ExistCnt As Integer = 0
        Dim EmptyCnt As Integer = 0
        Dim objProgramKey As CProgramKey
        Dim i As Integer
        Dim SendModeCnt As Integer = 0

        ' Counts, over the selection, entries, existing keys, and keys whose send mode
        ' IsEnableSendMode accepts for this device.
        For i = 0 To lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(i)
            If objProgramKey.IsEntry Then
                EntryCnt += 1
            End If
            If objProgramKey.IsExist Then
                ExistCnt += 1
            End If
            If m_ParameterInfo.IsEnableSendMode("", objProgramKey.SendConfiguration.AddressInfo.SendMode, m_DeviceInfo, SelectedObject(i)) Then
                SendModeCnt += 1
            End If
            objProgramKey = Nothing
        Next i
        ' Copy capacity: more selected existing keys than empty keys gives LimitOver, e.g. 4
        ' existing keys selected with myEmptyCount 3.
        If ExistCnt > myEmptyCount Then
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If
        ' Delete needs at least one existing key in the selection.
        If ExistCnt = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If
        ' True only when every selected key is an entry.
        If EntryCnt = lstProgramKey.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        '   Paste時の空きの数を調べる
        For i = lstProgramKey.SelectedIndices(0) To lstProgramKey.Items.Count - 1
            ' Paste capacity counts list rows, not collection entries, from the first selected row
            ' to the end, so keys hidden by the filter are never counted as free space.
            If Not GetObject(GetObjectIndex(lstProgramKey.Items(i))).IsExist Then
                EmptyCnt += 1
            End If
        Next
        ' More copied keys than free rows found gives LimitOver, which disables Paste.
        If myProgramKeyCopyCollection.Count > EmptyCnt Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If
        ' Edit is allowed only when every selected key has a send mode accepted for this device.
        If SendModeCnt = lstProgramKey.SelectedItems.Count Then
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If
    End Sub
    '   プログラムキーを取得するインデクサー
    Private Property GetObject(ByVal intObjectIndex As Integer) As CProgramKey
        Get
            ' GetObject(i) = key replaces the stored element rather than changing it in place.
            Return m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex)
        End Get
        Set(ByVal Value As CProgramKey)
            m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex) = Value
        End Set
    End Property
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function
    '   選択項目を返す
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey
        Dim intSelectedObjectIndex As Integer
        intSelectedObjectIndex = SelectedObjectIndex(intSelectedIndex)
        ' Returns Nothing when no row is selected; callers that read a member of the result must
        ' first make sure a row is selected.
        If intSelectedObjectIndex < 0 Then
            Return Nothing
        End If
        Return GetObject(intSelectedObjectIndex)
    End Function
    '   選択項目のインデックス番号を返す
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' -1 signals no selection; otherwise intSelectedIndex must be below SelectedItems.Count.
        If lstProgramKey.SelectedItems.Count = 0 Then
            Return -1
        End If
        Return GetObjectIndex(lstProgramKey.SelectedItems(intSelectedIndex))
    End Function

    '   機能 : 件数取得
    '   引数    : なし
    '   戻り値  : なし
    '   機能説明: 
    '   備考    : 
    Public Sub GetDataCount()
        Dim intWorkCount As Integer
        ' myEntryCount and myEmptyCount are handed to the utility together with the collection;
        ' SetButtonsEnabled reads them for the Find and Copy decisions.
        CProgramKeyUtility.DataCount(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, _
                            myEntryCount, _
                            myEmptyCount, _
                            intWorkCount)
        DispEntryCount(myEntryCount)
    End Sub
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' Shows entries over all keys in the collection, filtered or not, e.g. 12 entries among
        ' 100 keys reads "12 / 100" followed by myItemUnit.
        lblProgramItemCount.Text = intEntryCount.ToString & mySpltUnit & _
                m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count & myItemUnit
    End Sub

    '   機能 : 検索ボタン押下処理
    '   引数    : sender As System.Object
    '           : e As System.EventArgs
    '   戻り値  : なし
    '   機能説明: 
    '   備考    : 
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                            Handles btnFind_AcsD.Click
        Dim frmFindKeyWord As FFindKeyWord = Nothing                '   検索ダイアログ
        frmFindKeyWord = New FFindKeyWord(m_ParameterInfo.MessageBoxTitle, _
                    m_ParameterInfo.HelpFolderPath, _
                    lstProgramKey, _
                    m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.ProgramKeyListColumn), m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.ProgramKeyListColumn), "")
        With frmFindKeyWord
            ' The search word is kept in m_ParameterInfo, so the next search dialog opens with the
            ' last word used.
            .FindWord = m_ParameterInfo.FindKeyWord
            .ShowDialog()
            m_ParameterInfo.FindKeyWord = .FindWord
            .Dispose()
        End With
        frmFindKeyWord = Nothing
        SetButtonsEnabled()
    End Sub
    '   機能    : 編集用、オリジナル情報取得
    '   引数    : int　intIndex
    '   戻り値  : プログラムキー
    '   機能説明: 
    '   備考    : 
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey
        ' Uses the same index as DeviceData, so both collections must hold keys in the same order
        ' for the baseline to match the edited key.
        Return m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection(intIndex)
    End Function
    '   機能    : オリジナル情報作成
    '   引数    : int　intIndex
    '   戻り値  : プログラムキー
    '   機能説明: 
    '   備考    : 
    Private Function CreateOriginalInfo(ByVal intIndex As Integer, _
                                        ByVal objEditProgramKey As CProgramKey) As CProgramKey
        Dim objOriginalProgramKey As CProgramKey
        ' The baseline for change detection comes from DeviceDataB02. An empty key gets
        ' a default-reset copy of the edited key as its baseline, so any content counts as a
        ' change. A registered key that is now deleted gets the same treatment.
        Select Case GetOriginalInfo(intIndex).EditFlag
            Case EEditFlag.NotRegistered
                objOriginalProgramKey = objEditProgramKey.Copy
                CProgramKeyUtility.SettingDefault(objOriginalProgramKey, m_DeviceInfo.IsA4Device)
                objOriginalProgramKey.EditFlag = EEditFlag.NotRegistered
                Return objOriginalProgramKey
            Case EEditFlag.Registered
                Select Case objEditProgramKey.EditFlag
                    Case EEditFlag.Deleted
                        objOriginalProgramKey = objEditProgramKey.Copy
                        CProgramKeyUtility.SettingDefault(objOriginalProgramKey, m_DeviceInfo.IsA4Device)
                        objOriginalProgramKey.EditFlag = EEditFlag.Registered
                        Return objOriginalProgramKey
                    Case Else
                        ' A registered key that is still live is compared against a copy of its
                        ' stored state, so undoing every change restores Registered.
                        Return GetOriginalInfo(intIndex).Copy
                End Select
            Case Else
                ' Any other stored flag also yields a copy of the stored key as the baseline.
                Return GetOriginalInfo(intIndex).Copy
        End Select
    End Function

    '   機能 : 編集ボタン押下処理
    '   引数    : sender As System.Object
    '           : e As System.EventArgs
    '   戻り値  : なし
    '   機能説明: 
    '   備考    : 
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                            Handles btnEdit_AcsD.Click
        '   単一編集画面
        Dim frmSingleEdit As FSingleEdit = Nothing
        Dim intFirstIndex As Integer, intIndex As Integer
        Dim objEditFlag As EEditFlag                '   編集済みフラグ
        ' 0 means the key already existed, 1 means a send mode was chosen for an empty key, and -1
        ' means that choice was cancelled and nothing is edited.
        Dim intSelectButtonResult As Integer

        ' One selected row opens the full editor; several rows only edit the reference settings
        ' through FSelectReferMulti.
        If lstProgramKey.SelectedItems.Count = 1 Then
            intSelectButtonResult = 0

            frmSingleEdit = New FSingleEdit(m_ParameterInfo, m_DeviceInfo)

            With frmSingleEdit
                intFirstIndex = SelectedObjectIndex(0)
                '   編集前は未登録
                If SelectedObject(0).IsExist = False Then
                    Dim frmSelectMode As FSelectMode = Nothing
                    ' An empty key needs a send mode before editing; cancelling this dialog sets
                    ' -1 and nothing is written back.
                    frmSelectMode = New FSelectMode(m_ParameterInfo, m_DeviceInfo)
                    With frmSelectMode
                        .EditProgramKey = GetObject(intFirstIndex).Copy()
                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                            '   送信モード選択
                            intSelectButtonResult = 1
                            ' The key returned with the chosen mode becomes the editor's input
                            ' instead of a fresh copy of the stored key.
                            frmSingleEdit.EditProgramKey = .EditProgramKey
                        Else
                            intSelectButtonResult = -1
                        End If
                    End With
                    frmSelectMode.Dispose()
                    frmSelectMode = Nothing
                End If
                If intSelectButtonResult > -1 Then
                    With frmSingleEdit
                        Dim objWorkProgramKey As CProgramKey
                        '   登録済み
                        If intSelectButtonResult = 0 Then
                            '   ボタン押下以外
                            .EditProgramKey = GetObject(intFirstIndex).Copy
                        End If
                        'オリジナル情報を取得
                        objWorkProgramKey = CreateOriginalInfo(intFirstIndex, .EditProgramKey)
                        ' The baseline is built from the key the editor starts with, so for an
                        ' empty key it is that key reset to defaults.
                        .OriginalProgramKey = objWorkProgramKey
                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ' objEditFlag is the baseline's flag, not the key's current one. If
                            ' the reference type differs from the baseline, the field the new type
                            ' does not use is reset to the baseline's value, so that field alone
                            ' cannot make Equals report a change.
                            objEditFlag = objWorkProgramKey.EditFlag
                            '   参照権限が魅せない場合の対応

                            ' V6.7's data holds no address reference policy (its NotUse case): the reference type
                            ' and level or group are kept as the user set them.
                            '   参照権限の設定
                            '   参照元、権限設定のどちらかが異なっている場合
                            If (.EditProgramKey.ReferLicence.UseReferLicence.Equals(objWorkProgramKey.ReferLicence.UseReferLicence) = False) Then
                                'グループの誤り
                                If (.EditProgramKey.ReferLicence.UseReferLicence = "Group") Then
                                    '   参照権限
                                    .EditProgramKey.ReferLicence.ReferPossibleLevel = objWorkProgramKey.ReferLicence.ReferPossibleLevel
                                    'グループ権限の誤り
                                ElseIf (.EditProgramKey.ReferLicence.UseReferLicence = "Level") Then
                                    '   完納参照権限の設定なし
                                    .EditProgramKey.ReferLicence.ReferGroupNo = objWorkProgramKey.ReferLicence.ReferGroupNo
                                End If
                            End If

                            '   編集変更あり
                            If .EditProgramKey.Equals(objWorkProgramKey) = True Then
                                '   EditFlagを元に戻す
                                .EditProgramKey.EditFlag = objEditFlag
                            Else
                                ' When the content differs from the baseline, a registered key
                                ' becomes Modified and an empty one Appended.
                                ' Keys with any other flag already count as modified, so their
                                ' flag stays as it is.
                                Select Case objEditFlag
                                    ' Example: a registered key whose name was changed no longer
                                    ' equals its stored copy and becomes Modified; renaming it
                                    ' back before OK restores Registered.
                                    Case EEditFlag.Registered
                                        .EditProgramKey.EditFlag = EEditFlag.Modified
                                    Case EEditFlag.NotRegistered
                                        ' An empty key given any content differs from its
                                        ' defaulted baseline and becomes Appended.
                                        .EditProgramKey.EditFlag = EEditFlag.Appended
                                    Case Else
                                        '   その他の時は、修正データなので変更しない
                                End Select
                            End If
                            '   データ設定
                            GetObject(intFirstIndex) = .EditProgramKey
                            'データ件数設定
                            GetDataCount()
                            'アイテム再表示
                            DispListViewItem(lstProgramKey.SelectedItems(0))
                        End If
                    End With
                End If
                'ボタン制御
                SetButtonsEnabled()
            End With

            ' Disposed here because a form shown with ShowDialog is not disposed when it closes.
            frmSingleEdit.Dispose()
            frmSingleEdit = Nothing

            'フォーカス設定処理
            lstProgramKey.Focus()
            'ツリービュー更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        ElseIf lstProgramKey.SelectedItems.Count > 1 Then
            Dim frmReferMulti As FSelectReferMulti = Nothing        '   一括編集画面
            Dim strUseReferLicence As String                        '   参照元タイプ
            Dim objEditProgramKey As CProgramKey
            Dim objSaveProgramKey As CProgramKey
            Dim i As Integer
            Dim intObjectIndex As Integer
            Dim intSavedIndex(lstProgramKey.SelectedItems.Count - 1) As Integer
            Dim strReferPossibleLevel As String
            Dim strReferTarget As String
            ' The dialog is pre-filled only when all selected keys share a reference type and, for
            ' that type, a level or group; otherwise empty strings are passed.
            strReferTarget = GetRefer()
            strReferPossibleLevel = GetReferPossibleLevel(strReferTarget)
            frmReferMulti = Nothing
            frmReferMulti = New FSelectReferMulti(m_DeviceInfo, strReferTarget, strReferPossibleLevel, m_ParameterInfo)
            frmReferMulti.IsGroupEdit = False
            ' Finally disposes the dialog even if applying the settings throws.
            Try
                If frmReferMulti.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    '   全データに設定
                    For i = 0 To lstProgramKey.SelectedItems.Count - 1
                        objEditProgramKey = SelectedObject(i)
                        intObjectIndex = SelectedObjectIndex(i)
                        intSavedIndex(i) = intObjectIndex
                        ' The baseline is built before the key is changed. SelectedObject returns
                        ' the live object, and for an original flagged NotRegistered the baseline is copied
                        ' from that same object.
                        objSaveProgramKey = CreateOriginalInfo(intObjectIndex, objEditProgramKey)
                        With objEditProgramKey
                            '   参照ライセンス情報は更新
                            .ReferLicence.UseReferLicence = frmReferMulti.UseReferLicence
                            ' Only the field matching the chosen type is set; the other keeps its
                            ' previous value.
                            If .ReferLicence.UseReferLicence.Equals("Level") Then
                                .ReferLicence.ReferPossibleLevel = frmReferMulti.ReferPossibleLevel
                            ElseIf .ReferLicence.UseReferLicence.Equals("Group") Then
                                .ReferLicence.ReferGroupNo = frmReferMulti.ReferGroupNo
                            End If
                            objEditFlag = objSaveProgramKey.EditFlag
                            If .Equals(objSaveProgramKey) = True Then
                                '   編集変更なし、EditFlagを元に戻す
                                .EditFlag = objEditFlag
                            Else
                                ' This handles the same transitions as the single edit.
                                Select Case objEditFlag
                                    Case EEditFlag.Registered
                                        .EditFlag = EEditFlag.Modified
                                    Case EEditFlag.NotRegistered
                                        .EditFlag = EEditFlag.Appended
                                    Case Else
                                        '   その他の場合、修正なので、不変
                                End Select
                            End If

                            'データ設定
                            GetObject(intObjectIndex) = objEditProgramKey
                            'アイテム再表示
                            DispListViewItem(lstProgramKey.SelectedItems(i))
                        End With
                    Next
                    '   データ件数設定
                    GetDataCount()

                End If
                'ボタン制御処理
                SetButtonsEnabled()
            Finally
                frmReferMulti.Dispose()
                frmReferMulti = Nothing
            End Try
            'フォーカス設定処理
            lstProgramKey.Focus()
            'ツリービュー更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub
    ''' <summary>
    ''' Returns the reference type shared by all selected keys, or an empty string when the first
    ''' key has none or any key differs, e.g. Level, Level, Group gives an empty string; a selection
    ''' is required because the first key is read directly.
    ''' </summary>
    Private Function GetRefer() As String
        Dim i As Integer
        Dim objProgramKey As CProgramKey
        Dim strReferTarget As String
        strReferTarget = ""
        i = 0
        objProgramKey = SelectedObject(i)
        strReferTarget = objProgramKey.ReferLicence.UseReferLicence

        If strReferTarget = "" Then Return strReferTarget
        For i = 1 To lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(i)
            If strReferTarget <> objProgramKey.ReferLicence.UseReferLicence Then
                strReferTarget = ""
                Exit For
            End If
        Next
        Return strReferTarget
    End Function
    ''' <summary>
    ''' For the shared type, returns the level when the type is "Level" and the group number for any
    ''' other type, if all selected keys agree; an empty type or any mismatch gives an empty string.
    ''' </summary>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
        Dim i As Integer
        Dim objProgramKey As CProgramKey
        Dim strReferPossibleLevel As String

        strReferPossibleLevel = ""
        If strTargetRefer = "" Then Return strReferPossibleLevel

        i = 0
        objProgramKey = SelectedObject(i)
        If strTargetRefer = "Level" Then
            strReferPossibleLevel = objProgramKey.ReferLicence.ReferPossibleLevel
        Else
            strReferPossibleLevel = objProgramKey.ReferLicence.ReferGroupNo
        End If
        For i = 1 To lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(i)
            If strTargetRefer = "Level" Then
                If strReferPossibleLevel = objProgramKey.ReferLicence.ReferPossibleLevel Then
                    'no action
                Else
                    strReferPossibleLevel = ""
                    Exit For
                End If
            Else
                If strReferPossibleLevel = objProgramKey.ReferLicence.ReferGroupNo Then
                    'no action
                Else
                    strReferPossibleLevel = ""
                    Exit For
                End If
            End If
        Next
        Return strReferPossibleLevel
    End Function
    '   機能 : 削除ボタン押下処理
    '   引数   : sender As System.Object
    '           : e As System.EventArgs
    '   戻り値 : なし
    '   機能説明:
    '   備考   : 
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                            Handles btnDelete_Acs.Click

        ' Nothing changes unless the user confirms.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
            Dim objProgramKey As CProgramKey
            Dim i As Integer
            '   選択項目を削除する
            For i = 0 To lstProgramKey.SelectedItems.Count - 1
                objProgramKey = SelectedObject(i)
                With objProgramKey
                    ' Delete flag transitions: registered and modified keys become Deleted; an
                    ' appended key becomes empty again. Empty and deleted keys are left unchanged.
                    Select Case .EditFlag
                        Case EEditFlag.Registered, EEditFlag.Modified
                            .EditFlag = EEditFlag.Deleted
                        Case EEditFlag.Appended
                            .EditFlag = EEditFlag.NotRegistered
                    End Select
                    ' The name and send mode are cleared and SettingDefault resets the rest for
                    ' the device's IsA4Device setting; the row is kept and refreshed in place
                    ' rather than removed.
                    .Name = ""
                    .SendConfiguration.AddressInfo.SendMode = "None"
                    CProgramKeyUtility.SettingDefault(objProgramKey, m_DeviceInfo.IsA4Device())
                End With
                ' The same selection index is used for refreshing, so the loop relies on the
                ' selection staying the same while it runs.
                DispListViewItem(lstProgramKey.SelectedItems(i))
            Next i

            ' Deleting can turn entries into empty keys, so counts are refreshed before the
            ' buttons are re-evaluated.
            GetDataCount()

            'ボタン制御処理
            SetButtonsEnabled()
            'フォーカス設定
            lstProgramKey.Focus()
            'ツリー再描画
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub

    '   機能 : コピーボタン押下処理
    '   引数  : sender As System.Object
    '            : e As System.EventArgs
    '   戻り値  : なし
    '   機能説明: 
    '   備考    : 
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnCopy_Acs.Click
        Dim objProgramKey As CProgramKey

        ' Each copy replaces the previously copied keys entirely.
        myProgramKeyCopyCollection = New CProgramKeyCollection

        Dim i As Integer
        '   選択項目をコピーする
        For i = 0 To lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(i).Copy
            ' A reference group number of "0" is changed to "1" on the copied key.
            If "0" = objProgramKey.ReferLicence.ReferGroupNo Then objProgramKey.ReferLicence.ReferGroupNo = "1"

            ' Only entries are kept, e.g. selecting three rows of which one is empty copies two
            ' keys.
            If objProgramKey.IsEntry Then
                myProgramKeyCopyCollection.Add(objProgramKey)
            End If
        Next i
    End Sub

    '   機能 :  貼り付けボタン押下処理
    '   引数 : sender As System.Object
    '           : e As System.EventArgs
    '   戻り値: なし
    '   機能説明: 
    '   備考: 
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles btnPaste_Acs.Click
        Dim objPasteData As CProgramKeyCollection
        Dim intFirstListIndex As Integer
        Dim intPasteListIndex As Integer
        Dim intPasteObjectIndex As Integer
        Dim strKeyNo As String
        Dim i As Integer

        '   コピー内容存在チェック
        If myProgramKeyCopyCollection.Count = 0 Then
            ' Reached only when nothing was copied; the paste stops after the error.
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Exit Sub
        End If
        '   ペーストするデータチェック
        intFirstListIndex = lstProgramKey.SelectedIndices(0)
        ' GetPasteEnableData returns the copied keys this device can accept; when some were
        ' dropped, the user is asked whether to paste the rest and No cancels.
        objPasteData = CProgramKeyUtility.GetPasteEnableData(myProgramKeyCopyCollection, m_DeviceInfo, m_ParameterInfo)

        If objPasteData.Count <> myProgramKeyCopyCollection.Count Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        With m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
            ' Each key goes to the next non-entry row at or after the search start, which then
            ' moves one row past it, e.g. with row 5 selected and empty rows 5 and 8, keys land
            ' there; once no target remains, the rest are skipped.
            For i = 0 To objPasteData.Count - 1
                '   ペースト先、リスト及びオブジェクトインデックス
                intPasteListIndex = SearchPasteItemByList(intFirstListIndex)
                If intPasteListIndex < 0 Then
                    '   ペースト先無し
                    Exit For
                Else
                    intPasteObjectIndex = GetObjectIndex(lstProgramKey.Items(intPasteListIndex))
                End If
                'データ設定
                strKeyNo = .Item(intPasteObjectIndex).KeyNo
                .Item(intPasteObjectIndex) = objPasteData.Item(i).Copy
                With .Item(intPasteObjectIndex)
                    ' Pasted keys are always marked Appended, whatever the target's previous flag.
                    .EditFlag = EEditFlag.Appended
                    .KeyNo = strKeyNo
                    .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strKeyNo
                    If .WhatIsMySendMode() = SendModeType.Fax Then 'Faxの場合
                        '   FAX2,FAX3のクリア
                        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd AndAlso _
                           m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") _
                           AndAlso _
                           .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                        End If
                        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd AndAlso _
                           m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") _
                           AndAlso _
                           .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") Then
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                        End If
                        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th AndAlso _
                           m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") _
                           AndAlso _
                           .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                        End If
                    End If
                End With
                DispListViewItem(lstProgramKey.Items(intPasteListIndex))
                intFirstListIndex = intPasteListIndex + 1
            Next i
        End With

        ' Pasting fills empty keys, so counts are refreshed before the buttons are re-evaluated.
        GetDataCount()

        'ボタン制御処理
        SetButtonsEnabled()
        'フォーカス設定
        lstProgramKey.Focus()
        'ツリー再描画
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub
    ''' <summary>
    ''' Returns the list position of the first row at or after intFirstListIndex whose key is not an
    ''' entry, or -1 when the start is past the end or no such row exists; only rows currently shown
    ''' are searched.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intIndex As Integer

        SearchPasteItemByList = -1

        If intFirstListIndex > lstProgramKey.Items.Count - 1 Then
            Exit Function
        End If
        With lstProgramKey.Items
            For intIndex = intFirstListIndex To .Count - 1
                If GetObject(GetObjectIndex(lstProgramKey.Items(intIndex))).IsEntry = False Then
                    SearchPasteItemByList = intIndex
                    Exit For
                End If
            Next intIndex
        End With
    End Function
    '   機能 : リストボックスダブルクリック時のイベントハンドラ
    '   引数   : sender As Object, e As EventArgs
    '   戻り値 : なし
    '   機能説明:
    '   備考   : 
    Private Sub lstProgramKey_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' A double-click runs the same path as the Edit button.
        btnEdit_AcsD.PerformClick()
    End Sub

    '   機能 :  リストボックスのキーアップ時処理
    '   引数 : sender As Object, e As KeyEventArgs
    '   戻り値: なし
    '   機能説明: 
    '   備考: 
    Private Sub lstProgramKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The selection may have changed from the keyboard, so the buttons are recomputed.
        SetButtonsEnabled()
    End Sub

    '   機能 : リストボックスのマウスアップ時処理
    '   引数  : sender As Object, e As MouseEventArgs
    '   戻り値 : なし
    '   機能説明:
    '   備考 : 
    Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The selection may have changed from the mouse, so the buttons are recomputed.
        SetButtonsEnabled()
    End Sub

    '   機能  : メニューコピー選択処理
    '   引数  : sender As Object, e As EventArgs
    '   戻り値 : なし
    '   機能説明:
    '   備考 : 
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
                                                            Handles ctmCopy.Click
        ' Menu items route through the buttons' PerformClick so each action lives in a single
        ' handler.
        btnCopy_Acs.PerformClick()
    End Sub
    '   機能  : メニュー削除選択処理
    '   引数  : sender As Object, e As EventArgs
    '   戻り値 : なし
    '   機能説明:
    '   備考 : 
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
                                                            Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub
    '   機能  : メニュー編集選択処理
    '   引数  : sender As Object, e As EventArgs
    '   戻り値 : なし
    '   機能説明:
    '   備考 : 
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
                                                            Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub
    '   機能  : メニュー貼り付け選択処理
    '   引数  : sender As Object, e As EventArgs
    '   戻り値 : なし
    '   機能説明:
    '   備考 : 
    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
                                                            Handles ctmPaste.Click
        btnPaste_Acs.PerformClick()
    End Sub
    '   機能  : メニュー検索選択処理
    '   引数  : sender As Object, e As EventArgs
    '   戻り値 : なし
    '   機能説明:
    '   備考 : 
    Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
                                                            Handles ctmSearch.Click
        btnFind_AcsD.PerformClick()
    End Sub
    '   機能    : 送信モードフィルタチェック項目
    '   引数    : ItemCheckEventArgs 
    '           : Sender 
    '   戻り値  : なし
    '   機能説明: 
    '   備考    : 
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As System.Object, _
                    ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' ItemCheck is raised before the check state changes, so the pending state reaches the
        ' filter through e; the list is then rebuilt under the new filter.
        myFilter.SetFilterItem(e)
        DispListView()
    End Sub
End Class
End Namespace
