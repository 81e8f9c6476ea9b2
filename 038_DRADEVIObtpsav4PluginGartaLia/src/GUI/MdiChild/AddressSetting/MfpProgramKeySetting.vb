' Shows a device's program keys in a filterable ListView and lets the user edit, delete, copy and
' paste them, recording each change as an edit flag on the key objects in m_DeviceInfo.DeviceData.
' Each row's Tag holds the collection index of its key, and handlers map selected rows back
' through GetObjectIndex and GetObject, change the object, then redraw just those rows with
' DispListViewItem. After a change the handlers recount keys with GetDataCount, reset button and
' menu states with SetButtonsEnabled, and call UpdateTree. Copied keys stay in a form-level buffer
' until the next Copy, and a filter change rebuilds the whole list.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Namespace GUI.MdiChild.AddressSetting
Public Class MfpProgramKeySetting
    Inherits AbstractMfpView

    '-----------------------------------------------------------------------
    'コピー用データコレクション
    Private myProgramKeyCopyCollection As DataObjectV42.Device.Address.CProgramKeyCollection
    'メッセージボックス
    Private myMessageBox As Library.CMessageBox

#Region " 変数 "
    ''' <summary>
    ''' Wraps the send-mode checklist; IsView asks it whether a send mode is currently checked, and
    ''' its ItemCheck handler triggers a full rebuild of the list.
    ''' </summary>
    Private myFilter As GUI.Common.CFilter

    ''' <summary>
    ''' Suffix for the count label: one space plus the label's designer text, read once in myInit
    ''' before DispEntryCount overwrites that text.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator placed between the registered count and the total count in the label.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Free-slot count set by GetDataCount; GetSelectedRowStatus compares it with the number of
    ''' selected existing keys to decide whether Copy is allowed.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Registered-key count set by GetDataCount; it feeds the count label and enables Find only
    ''' when it is nonzero.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' Send modes filled by CreateSendModeList; the filter checklist is built from it, and IsView
    ''' uses its last element as the mode of unregistered keys.
    ''' </summary>
    Private mySendModeList As String()
#End Region

#Region "New"
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                    ByVal _DeviceInfo As DataObjectV42.CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor stores the device and parameter objects that this form reads
        ' everywhere as m_DeviceInfo and m_ParameterInfo.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' myInit must follow InitializeComponent because it wires designer controls and reads the
        ' count label's designer text as the suffix; the rows are filled only later, when Load
        ' calls GetDataCount and DispListView, and Load also replaces the copy buffer made here
        ' with a new empty one.
        myInit()
    End Sub

#End Region

#Region "イベント処理"
    'Mdiの子をリサイズさせると（レイアウトが崩れる）
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    'フォームがロードされたとき
    Private Sub MfpProgramKeySetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'コピー用データコレクション
        myProgramKeyCopyCollection = New DataObjectV42.Device.Address.CProgramKeyCollection

        'データセット数を取得して、フォワードパネルに表示する.
        GetDataCount()

        'ListView表示
        DispListView()

    End Sub
#End Region

#Region "初期化処理"
    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        '-------------------------------------------------------------
        'コピー用データコレクション
        myProgramKeyCopyCollection = New DataObjectV42.Device.Address.CProgramKeyCollection

        '-------------------------------------------------------------
        'メッセージボックスタイトルを設定する
        myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

        '-------------------------------------------------------------
        'Filterオブジェクト生成
        myFilter = New GUI.Common.CFilter(clbSendModeFilter, m_ParameterInfo)

        '-------------------------------------------------------------
        'スタイル設定
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)

        '-------------------------------------------------------------
        'ContextMenu
        Library.CFormUtility.SetResourceContext(Me, EditContextMenu)

        '-------------------------------------------------------------
        '送信モードリスト作成
        Utility.CProgramKey.CreateSendModeList(mySendModeList, m_ParameterInfo, "", m_DeviceInfo)

        '-------------------------------------------------------------
        'ListView初期化
        InitListView()

        'チェックリスト初期化
        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)

        'データ件数の接尾語 " 件" を取得
        myItemUnit = Space(1) & lblProgramItemCount.Text
        'データ件数の区切り " / "
        mySpltUnit = Space(1) & "/" & Space(1)

        'フィルターのリスト選択時のイベントハンドラ設定
        AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck
        '-------------------------------------------------------------
        'Listのイベントハンドラの設定
        AddHandler lstProgramKey.MouseUp, AddressOf lstProgramKey_MouseUp
        ' These list handlers are attached in code rather than by Handles; mouse and key releases
        ' both re-evaluate the buttons, since selection can change through either.
        AddHandler lstProgramKey.KeyUp, AddressOf lstProgramKey_KeyUp
        ' Double-click goes through the Edit button's PerformClick, which raises Click only when
        ' the button can be selected, so a disabled Edit button also blocks double-click edits.
        AddHandler lstProgramKey.DoubleClick, AddressOf lstProgramKey_DoubleClick
    End Sub
    ''' <summary>
    ''' ListView初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        '-------------------------------------------------------------
        'スタイル設定
        Library.CFormUtility.SetListViewStyle(lstProgramKey, EditContextMenu, ctlIconList.Items, True)

        ' The column list set up here is the same ProgramKeyListColumn that DispListView and
        ' DispListViewItem walk to place sub-items, so its order and visibility flags must stay
        ' consistent with them.
        Utility.CProgramKey.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, lstProgramKey)
    End Sub
#End Region

#Region "編集可能かどうか"
    ''' <summary>
    ''' 編集可能かどうか
    ''' </summary>
    ''' <param name="objProgramKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objProgramKey As DataObjectV42.Device.Address.CProgramKey) As Boolean
        ' A registered key is shown when its own send mode is checked in the filter; an
        ' unregistered key has no mode of its own, so it is shown only when the last send mode in
        ' mySendModeList is checked.
        If objProgramKey.IsEntry Then
            '登録ありの場合
            '送信モードをチェック
            Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
        Else
            '登録なしの場合

            '登録なしのデータの送信先モード
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
        End If

    End Function

    ''' <summary>
    ''' ListViewに表示する情報を取得する
    ''' </summary>
    ''' <param name="objProgramKey">プログラムキーオブジェクト</param>
    ''' <param name="intItemNo">情報を取得するアイテム番号</param>
    ''' <returns>アイテムデータ</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objProgramKey As DataObjectV42.Device.Address.CProgramKey, _
                              ByVal intItemNo As Integer, _
                              ByVal objAbbrCollection As DataObjectV42.Device.Address.CAbbrCollection, _
                              ByVal objGroupAbbrCollection As DataObjectV42.Device.Address.CGroupAbbrCollection) As String
        ' Maps a column's ItemNo to cell text: 0 is the status text for EditFlag, 1 the displayed
        ' key number, 2 the name, 3 the send-mode name, 4 the destination text; any other ItemNo
        ' yields an empty cell.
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

    ''' <summary>
    ''' ListViewを表示する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()
        ' Rebuilds every row from ProgramKeyCollection, skipping keys the filter hides;
        ' BeginUpdate and EndUpdate hold off redrawing while rows are added.
        Me.Cursor = Cursors.WaitCursor
        With lstProgramKey
            .BeginUpdate()
            .Items.Clear()

            'ソート前の状態に戻す
            .ListViewItemSorter = Nothing

            Dim intCnt As Integer
            Dim objListViewItem As ListViewItem

            ' With the sorter cleared, rows follow collection order, which SearchPasteItemByList
            ' and GetSelectedRowStatus depend on when they scan downward from the selection.
            For Each objProgramKey As DataObjectV42.Device.Address.CProgramKey In m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                If IsView(objProgramKey) Then
                    '1列目の項目を追加
                    objListViewItem = .Items.Add(GetItemData(objProgramKey, 0, _
                                                             m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                             m_DeviceInfo.DeviceData.Address.GroupAbbrCollection), _
                                                 GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objProgramKey))
                    ' The Tag is set to KeyNo minus one and later used by GetObject as the
                    ' zero-based collection index; for example key number 5 is tagged 4.
                    With objListViewItem
                        '2列目以降の項目を追加
                        For intCnt = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                            ' Sub-items are added only for visible columns, so sub-item positions
                            ' count visible columns only; DispListViewItem must skip hidden
                            ' columns the same way.
                            If m_ParameterInfo.ProgramKeyListColumn(intCnt).ColumnVisible Then
                                .SubItems.Add(GetItemData(objProgramKey, _
                                                          m_ParameterInfo.ProgramKeyListColumn(intCnt).ItemNo, _
                                                          m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                          m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                            End If
                        Next

                        '行データに対応するプログラムキーオブジェクト番号を保持
                        .Tag = CInt(objProgramKey.KeyNo) - 1
                    End With
                End If
            Next

            .EndUpdate()
        End With
        ' SetButtonsEnabled runs before GetDataCount here, so the Find button follows the count
        ' from the previous GetDataCount call; Load calls GetDataCount first, so the first fill
        ' starts from a current count.
        SetButtonsEnabled()
        GetDataCount()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' データの再表示
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para>
    ''' JP2021021601079-1 2021/06/09
    ''' </para>
    ''' <para>
    ''' JP2021012201079-2 2021/06/09
    ''' </para>
    ''' </history>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Rewrites one existing row in place from its key object without re-checking the filter,
        ' so a row whose send mode leaves the filter stays visible until DispListView rebuilds the
        ' list.
        Dim intCnt As Integer
        Dim objProgramKey As DataObjectV42.Device.Address.CProgramKey = GetObject(GetObjectIndex(objListViewItem))
        With objListViewItem
            .ImageIndex = GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objProgramKey)

            '各列を処理(1列目)
            With .SubItems

                ' subItemIndex tracks the physical sub-item, with sub-item 0 being the row's main
                ' text.
                Dim subItemIndex As Integer = 0 'sub-item index starts from 0 whereas property index starts from 1.        JP2021012201079-2

                .Item(subItemIndex).Text = GetItemData(objProgramKey, 0, _
                                                       m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                       m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                '各列を処理(2列目以降)
                For intCnt = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                    If m_ParameterInfo.ProgramKeyListColumn(intCnt).ColumnVisible Then
                        ' It advances only for visible columns, matching DispListView; for example
                        ' with columns 0 to 4 and column 2 hidden, column 3 is written to sub-item
                        ' 2 and column 4 to sub-item 3.
                        subItemIndex = subItemIndex + 1                                                                     'JP2021021601079-1

                        .Item(subItemIndex).Text = GetItemData(objProgramKey, _
                                                               m_ParameterInfo.ProgramKeyListColumn(intCnt).ItemNo, _
                                                               m_DeviceInfo.DeviceData.Address.AbbrCollection, _
                                                               m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                    End If
                Next
            End With
        End With
    End Sub
    ''' <summary>
    ''' Refreshes text and icon of every row currently listed while keeping the row set, order and
    ''' filter; an empty list does nothing.
    ''' </summary>
    Public Sub ReDispListView()
        Dim intCnt As Integer
        With lstProgramKey
            If .Items.Count > 0 Then
                For intCnt = 0 To .Items.Count - 1
                    DispListViewItem(.Items(intCnt))
                Next intCnt
            End If
        End With
    End Sub

#End Region

#Region "ボタン設定"
    ''' <summary>
    ''' 一覧表示項目の選択状態に対応するコントロールのイネーブル設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()
        ' Enables Edit, Delete, Copy and Paste from the current selection and Find from
        ' myEntryCount; each setter drives the form button, the context-menu item and the parent
        ' view's menu item together.
        With lstProgramKey.SelectedItems
            Select Case .Count
                ' No selection disables all four editing actions.
                Case 0
                    '未選択

                    '編集ボタン制御
                    SetEnabledEditButton(False)
                    '削除ボタン制御
                    SetEnabledDeleteButton(False)
                    'コピーボタン制御
                    SetEnabledCopyButton(False)
                    '貼り付けボタン制御
                    SetEnabledPasteButton(False)

                Case 1
                    'シングル選択

                    '選択範囲の状態を取得
                    Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
                    Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
                    Dim objDataExist As CParameterInfo.DataExistStatus
                    'すべて編集済みかどうか
                    Dim bolAllEdited As Boolean
                    '選択された各項目の状態が編集可に対応しているかどうか
                    Dim bolEnableEdit As Boolean

                    'ボタンの制御
                    GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)

                    '編集ボタン制御
                    Dim objProgramKey As DataObjectV42.Device.Address.CProgramKey
                    objProgramKey = SelectedObject(0)

                    ' A key marked Deleted cannot be edited; otherwise Edit depends on
                    ' IsEnableSendMode having accepted the key's send mode.
                    If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        SetEnabledEditButton(False)
                    Else
                        SetEnabledEditButton(bolEnableEdit)
                    End If

                    ' An existing key can be deleted, and copied when it is an entry and at least
                    ' one free slot remains, but nothing can be pasted over it.
                    If objProgramKey.IsExist Then
                        '削除ボタン制御
                        SetEnabledDeleteButton(True)
                        'コピーボタン制御
                        SetEnabledCopyButton(bolAllEdited And IsEmptyPastedData(objDataEmptyAll))
                        '貼り付けボタン制御
                        SetEnabledPasteButton(False)

                    Else
                        '削除ボタン制御
                        SetEnabledDeleteButton(False)
                        'コピーボタン制御
                        SetEnabledCopyButton(False)
                        '貼り付けボタン制御
                        If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            ' Pasting onto a slot marked Deleted is blocked.
                            SetEnabledPasteButton(False)
                        Else
                            ' Otherwise Paste needs a non-empty copy buffer no larger than the
                            ' number of non-existing rows from this row to the end of the list.
                            SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))
                        End If
                    End If
                    objProgramKey = Nothing

                ' Several rows: Edit needs every row to be an entry with an editable send mode,
                ' Delete needs at least one existing key, Copy needs all entries and enough free
                ' slots, and Paste stays off.
                Case Else
                    'マルチ選択

                    '選択範囲の状態を取得
                    Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
                    Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
                    Dim objDataExist As CParameterInfo.DataExistStatus
                    'すべて編集済みかどうか
                    Dim bolAllEdited As Boolean
                    '選択された各項目の状態が編集可に対応しているかどうか
                    Dim bolEnableEdit As Boolean

                    'ボタンの制御
                    GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
                    '編集ボタン制御
                    SetEnabledEditButton(bolAllEdited And bolEnableEdit)
                    '削除ボタン制御
                    SetEnabledDeleteButton(IsExistRegistedData(objDataExist))
                    'コピーボタン制御
                    SetEnabledCopyButton(bolAllEdited And IsEmptyPastedData(objDataEmptyAll))
                    '貼り付けボタン制御
                    SetEnabledPasteButton(False)
            End Select
        End With

        ' Find is offered only while at least one key is registered.
        If myEntryCount = 0 Then
            SetEnabledFindButton(False)
        Else
            SetEnabledFindButton(True)
        End If

    End Sub
    ''' <summary>
    ''' 登録済みのデータが選択されているかどうか
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' NoEntryData gives False and ExistEntryData gives True; any other value reaches End
        ' Function and returns the Boolean default, False.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                '未登録のデータしか選択されていない時
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                '登録済みのデータが一つでも選択されている時
                Return True
        End Select
    End Function
    ''' <summary>
    ''' 空き件数が足りているかどうか
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' Normal means the needed slots fit and LimitOver means they do not; any other value falls
        ' through to False.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function
    ''' <summary>
    ''' コピーデータが存在するかどうか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' An empty copy buffer disables Paste whatever the slot status is.
        If myProgramKeyCopyCollection.Count = 0 Then
            Return False
        End If

        '選択範囲の状態を取得
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function
    ''' <summary>
    ''' 編集ボタンのイネーブル設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' The same value goes to the form button, its context-menu item and the device view's Edit
        ' menu, so the three agree after each call.
        btnEdit_AcsD.Enabled = blnEnabled
        '編集メニュー
        ctmEdit.Enabled = blnEnabled
        '編集ボタン
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
    ''' <summary>
    ''' 削除ボタンのイネーブル設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        ' Delete state is mirrored onto the context menu and the device view's Remove menu.
        btnDelete_Acs.Enabled = bEnabled
        '削除メニュー
        ctmDelete.Enabled = bEnabled
        '削除ボタン
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub
    ''' <summary>
    ''' コピーボタンのイネーブル設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ' Copy state is mirrored onto the context menu and the device view's Copy menu.
        btnCopy_Acs.Enabled = bEnabled
        'コピーメニュー
        ctmCopy.Enabled = bEnabled
        'コピーボタン
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub
    ''' <summary>
    ''' 貼り付けボタンのイネーブル設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ' Paste state is mirrored onto the context menu and the device view's Paste menu.
        btnPaste_Acs.Enabled = bEnabled
        '貼り付けメニュー
        ctmPaste.Enabled = bEnabled
        '貼り付けボタン
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub
    ''' <summary>
    ''' 検索ボタンのイネーブル設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        ' Find state is mirrored onto the context menu and the device view's Search menu.
        btnFind_AcsD.Enabled = bEnabled
        '検索メニュー
        ctmSearch.Enabled = bEnabled
        '検索ボタン
        m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub
    ''' <summary>
    ''' 選択範囲の状態を取得
    ''' </summary>
    ''' <param name="bolAllEdited">すべて編集済みかどうか</param>
    ''' <param name="bolEnableEdit">選択された各項目の状態が編集可に対応しているかどうか</param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, _
                                     ByRef bolEnableEdit As Boolean)
        ' intEntryCount counts selected entries, intSelEntryCount selected existing keys,
        ' intEditEnabledCount keys whose send mode IsEnableSendMode accepts, and intSelEmptyCount
        ' non-existing rows from the selection downward.
        Dim intEntryCount As Integer = 0
        Dim intSelEntryCount As Integer = 0
        Dim intSelEmptyCount As Integer = 0
        Dim intEditEnabledCount As Integer = 0
        Dim intIndex As Integer

        Dim intCnt As Integer
        ' Callers must have at least one row selected, because SelectedIndices(0) is read further
        ' down.
        For intCnt = 0 To lstProgramKey.SelectedItems.Count - 1
            With SelectedObject(intCnt)
                '登録ありを数える
                If .IsEntry Then
                    intEntryCount += 1
                End If

                If .IsExist Then
                    intSelEntryCount += 1
                End If

                '編集可能な項目をカウント
                If m_ParameterInfo.IsEnableSendMode("", .SendConfiguration.AddressInfo.SendMode, m_DeviceInfo, SelectedObject(intCnt)) Then
                    intEditEnabledCount += 1
                End If
            End With
        Next intCnt

        '選択アイテム群の空き件数
        If intSelEntryCount > myEmptyCount Then
            ' Copy capacity: for example 3 selected existing keys against myEmptyCount 2 give
            ' LimitOver, while 3 free slots would give Normal.
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        '選択アイテムの存在確認
        If intSelEntryCount = 0 Then
            ' NoEntryData only when none of the selected keys exists.
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        '選択項目の状態
        If intEntryCount = lstProgramKey.SelectedItems.Count Then
            ' True only when every selected key is an entry.
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        '選択アイテムの下と空き件数を比較
        For intIndex = lstProgramKey.SelectedIndices(0) To lstProgramKey.Items.Count - 1
            ' Counts non-existing rows from the first selected row to the last row, in displayed
            ' order and only among rows the filter shows; for example rows 4 to 9 with rows 5 and
            ' 8 non-existing give 2.
            If GetObject(GetObjectIndex(lstProgramKey.Items(intIndex))).IsExist = False Then
                intSelEmptyCount += 1
            End If
        Next

        ' Paste capacity: a buffer of 3 copied keys against 2 such rows gives LimitOver.
        If myProgramKeyCopyCollection.Count > intSelEmptyCount Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        '単一項目の場合の各項目のイネーブル設定
        If intEditEnabledCount = lstProgramKey.SelectedItems.Count Then
            ' Edit is possible only if IsEnableSendMode accepted every selected key.
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If
    End Sub

#End Region

#Region "選択されるオブジェクトの位置"
    ''' <summary>
    ''' プログラムキーオブジェクトの参照
    ''' </summary>
    ''' <param name="intObjectIndex"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV42.Device.Address.CProgramKey
        Get
            ' Reads the live device collection by zero-based index; the setter replaces the key
            ' stored in the device data itself.
            Return m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV42.Device.Address.CProgramKey)
            m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex) = Value
        End Set
    End Property
    ''' <summary>
    ''' 一覧の行を選択した時の設定内容が持つオブジェクト位置を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Returns the Tag set by DispListView, that is KeyNo minus one.
        Return CInt(intListViewItem.Tag)
    End Function
    ''' <summary>
    ''' 一覧の選択行を選択した時の設定内容オブジェクト
    ''' </summary>
    ''' <param name="intSelectedIndex">選択行のインデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV42.Device.Address.CProgramKey
        Dim index As Integer
        index = SelectedObjectIndex(intSelectedIndex)

        ' Nothing is returned when there is no selection, because SelectedObjectIndex then gives
        ' -1.
        If index < 0 Then
            Return Nothing
        Else
            Return GetObject(index)
        End If
    End Function
    ''' <summary>
    ''' 一覧の選択行を選択した時の設定内容オブジェクト位置
    ''' </summary>
    ''' <param name="intSelectedIndex">選択行のインデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' -1 signals no selection; otherwise intSelectedIndex is a position within SelectedItems,
        ' not within the whole list.
        If lstProgramKey.SelectedItems.Count = 0 Then
            Return -1
        Else
            Return GetObjectIndex(lstProgramKey.SelectedItems(intSelectedIndex))
        End If
    End Function

#End Region

#Region "件数に関する処理"
    ''' <summary>
    ''' 登録数を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetDataCount()
        Dim intDeleteCount As Integer

        ' DataCount fills myEntryCount and myEmptyCount and a deleted count that this form does
        ' not use.
        Utility.CProgramKey.DataCount(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, myEntryCount, myEmptyCount, intDeleteCount)

        DispEntryCount(myEntryCount)
    End Sub
    ''' <summary>
    ''' データ件数表示
    ''' </summary>
    ''' <param name="intEntryCount">件数</param>
    ''' <remarks></remarks>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' Label shows registered keys, separator, total key slots and the unit; for example 12
        ' registered keys out of 100 give "12 / 100" followed by the suffix.
        lblProgramItemCount.Text = intEntryCount.ToString & mySpltUnit & CStr(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count) & myItemUnit
    End Sub
#End Region

#Region "検索処理"
    ''' <summary>
    ''' 項目検索画面を表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        Dim fFindWord As GUI.Common.FFindKeyWord
        ' The search dialog receives the list itself and the column positions GetFindColumn
        ' returns for arguments 0 and 2.
        fFindWord = New GUI.Common.FFindKeyWord(m_ParameterInfo.MessageBoxTitle, _
                                                m_ParameterInfo.HelpFolderPath, _
                                                lstProgramKey, _
                                                m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.ProgramKeyListColumn), _
                                                m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.ProgramKeyListColumn), "")
        ' The keyword is seeded from and saved back to m_ParameterInfo, so the last search term
        ' carries over to the next search.
        With fFindWord
            .FindWord = m_ParameterInfo.FindKeyWord
            '検索ワード表示画面を実行する
            .ShowDialog()
            '今回の検索ワードを保持する
            m_ParameterInfo.FindKeyWord = .FindWord
            'オブジェクトを破棄する
            .Dispose()
        End With
        fFindWord = Nothing

        'ボタン制御
        SetButtonsEnabled()
    End Sub
#End Region

#Region "編集処理"
    ''' <summary>
    ''' 元の情報を取得する
    ''' </summary>
    ''' <param name="intIndex">アイテムオブジェクト位置</param>
    ''' <returns>アイテムオブジェクト</returns>
    ''' <remarks></remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV42.Device.Address.CProgramKey
        ' DeviceDataB02 holds a second key collection that this form reads as the baseline edits
        ' are compared against to decide the edit flag.
        Return m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection(intIndex)
    End Function
    ''' <summary>
    ''' 編集時の元になるオブジェクトの設定情報を返す
    ''' </summary>
    ''' <param name="intIndex">アイテムオブジェクト位置</param>
    ''' <param name="objEditProgramKey">編集中のアイテムオブジェクト</param>
    ''' <returns>編集時の元になるオブジェクトの設定情報</returns>
    ''' <remarks></remarks>
    Private Function CreateOriginalInfo(ByVal intIndex As Integer, ByVal objEditProgramKey As DataObjectV42.Device.Address.CProgramKey) As DataObjectV42.Device.Address.CProgramKey
        ' Builds the key an edit is compared with. A slot unregistered in the baseline, or
        ' registered but now marked Deleted, is compared with a default-valued copy of the edited
        ' key, so only user-entered settings count as changes; any other case uses a copy of the
        ' stored baseline key.
        Select Case GetOriginalInfo(intIndex).EditFlag
            Case CEnumDefine.EEditFlag.NotRegistered
                Dim objProgramKey As DataObjectV42.Device.Address.CProgramKey

                '編集中のオブジェクトに合わせる
                objProgramKey = objEditProgramKey.Copy

                '設定を初期値にする.
                Utility.CProgramKey.SettingDefault(objProgramKey)

                '状態をNonExにする
                objProgramKey.EditFlag = CEnumDefine.EEditFlag.NotRegistered

                ' The flag NotRegistered is what an unchanged edit keeps, and what
                ' btnEdit_AcsD_Click turns into Appended when something changed.
                Return objProgramKey

            Case CEnumDefine.EEditFlag.Registered
                Dim objProgramKey As DataObjectV42.Device.Address.CProgramKey
                Select Case objEditProgramKey.EditFlag
                    Case CEnumDefine.EEditFlag.Deleted
                        '編集中のオブジェクトに合わせる
                        objProgramKey = objEditProgramKey.Copy

                        '設定を初期値にする.
                        Utility.CProgramKey.SettingDefault(objProgramKey)

                        '状態をNoneに戻す
                        objProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered
                        ' The flag Registered means a deleted key given new settings becomes
                        ' Modified, while one left at the defaults returns to Registered.
                        Return objProgramKey
                    Case Else
                        Return GetOriginalInfo(intIndex).Copy
                End Select

            Case Else
                Return GetOriginalInfo(intIndex).Copy
        End Select
    End Function
    ''' <summary>
    ''' 編集ボタンが押されたときに呼ばれる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para>
    ''' JP2021012201079-2 2021/06/09
    ''' </para>
    ''' </history>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' The single-key editor is created for both branches; the multi-selection branch never
        ' shows it but disposes it in its Finally block.
        Dim fSingleEdit As GUI.Setting.Address.ProgramKey.FSingleEdit
        fSingleEdit = New GUI.Setting.Address.ProgramKey.FSingleEdit(m_ParameterInfo, m_DeviceInfo)

        ' One row selected gets a full edit; several rows get only their reference settings
        ' changed together.
        If lstProgramKey.SelectedItems.Count = 1 Then
            Dim intSelectedIndex As Integer
            intSelectedIndex = SelectedObjectIndex(0)

            Dim objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            Dim objOriginal As DataObjectV42.Device.Address.CProgramKey

            ' intSelectMode is 0 for an existing key, 1 when a send mode was chosen for an empty
            ' slot, and -1 when the mode dialog was cancelled and nothing is edited.
            Dim intSelectMode As Integer = 0

            '選択された情報を取得
            If SelectedObject(0).IsExist = False Then
                '――これから登録する項目の時

                '送信先モード設定画面を呼び出す
                Dim fSelectMode As GUI.Setting.Address.ProgramKey.FSelectMode
                ' A slot with no key first needs a send mode; the mode dialog works on a Copy of
                ' the slot, and its result becomes the editor's key.
                fSelectMode = New GUI.Setting.Address.ProgramKey.FSelectMode(m_ParameterInfo, m_DeviceInfo)
                With fSelectMode
                    .EditProgramKey = GetObject(intSelectedIndex).Copy
                    '送信先モード選択ダイアログを表示
                    If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        '送信先モードが選択された場合
                        intSelectMode = 1
                        fSingleEdit.EditProgramKey = .EditProgramKey
                    Else
                        intSelectMode = -1
                    End If

                    '送信先モード選択ダイアログオブジェクトの破棄
                    .Dispose()
                End With
                fSelectMode = Nothing
            End If

            If intSelectMode > -1 Then
                '送信先モード登録画面表示
                With fSingleEdit
                    If intSelectMode = 0 Then
                        ' For an existing key the editor receives a Copy; the device data is
                        ' written only after the editor returns OK.
                        .EditProgramKey = GetObject(intSelectedIndex).Copy
                    End If

                    '編集元データ(登録画面に渡すデータ)設定
                    objOriginal = CreateOriginalInfo(intSelectedIndex, .EditProgramKey)
                    ' The baseline is built from the editor's key before the dialog opens, so it
                    ' reflects the key as it was before the user's edits.
                    .OriginalProgramKey = objOriginal

                    If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        '編集フラグを取得
                        objEditFlag = objOriginal.EditFlag

                        ' When the reference mode is unchanged, the field that mode does not use
                        ' is taken from the baseline, so a leftover level under Group or group
                        ' number under Level cannot by itself make Equals report a change.
                        If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objOriginal.ReferLicence.UseReferLicence) Then
                            '参照可否とグループ・認証レベルの指定が同じ場合
                            If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
                                'グループ
                                .EditProgramKey.ReferLicence.ReferPossibleLevel = objOriginal.ReferLicence.ReferPossibleLevel
                            ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
                                '認証レベル
                                .EditProgramKey.ReferLicence.ReferGroupNo = objOriginal.ReferLicence.ReferGroupNo
                            End If
                        End If

                        ' Matching the baseline restores its flag, so editing a key back to its
                        ' original values undoes Modified or Appended; otherwise Registered
                        ' becomes Modified, NotRegistered becomes Appended, and any other baseline
                        ' flag leaves the editor's flag as it is.
                        If .EditProgramKey.Equals(objOriginal) Then
                            '元データと変更になっているか？でEditFlagの状況を判断するためにする。
                            '変更していない場合は元の状況を継続
                            '（変更していても）元の状態に同じだったらば元に戻す必要がある。
                            .EditProgramKey.EditFlag = objEditFlag
                        Else
                            Select Case objEditFlag
                                Case CEnumDefine.EEditFlag.Registered
                                    '修正
                                    .EditProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified
                                Case CEnumDefine.EEditFlag.NotRegistered
                                    '追加
                                    .EditProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select
                        End If

                        '設定内容を取得
                        GetObject(intSelectedIndex) = .EditProgramKey

                        '登録数を取得する
                        GetDataCount()

                        ' Only this row is redrawn; the filter is not re-applied.
                        DispListViewItem(lstProgramKey.SelectedItems(0))

                    End If
                End With
            End If

            'ボタン制御
            SetButtonsEnabled()

            '編集ダイアログオブジェクトの破棄
            fSingleEdit.Dispose()
            fSingleEdit = Nothing

            'Listにフォーカスを設定
            lstProgramKey.Focus()

            'Device設定内容更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

        ElseIf lstProgramKey.SelectedItems.Count > 1 Then
            '複数選択の場合(参照可否)

            '選択項目全てが同一の参照可否の場合はその内容を表示
            '選択項目の参照可否が一つでも異なる場合は参照可否のみデフォルト表示
            Dim strInitRefer As String
            ' The dialog opens with the reference mode and level or group that all selected keys
            ' share, or empty values when they differ.
            strInitRefer = GetRefer()

            Dim aryIndex() As Integer
            ReDim aryIndex(lstProgramKey.SelectedItems.Count - 1)

            'レベル/グループ選択画面へ渡すパラメータを最初からチェックしておく
            Dim strLevelGropuNo As String
            strLevelGropuNo = GetReferPossibleLevel(strInitRefer)

            Dim fSelectReferMulti As GUI.Setting.Address.UserControl.FSelectReferMulti
            '参照可否設定画面表示
            fSelectReferMulti = New GUI.Setting.Address.UserControl.FSelectReferMulti(m_DeviceInfo, _
                                                                                      strInitRefer, _
                                                                                      strLevelGropuNo, _
                                                                                      m_ParameterInfo)
            fSelectReferMulti.IsGroupEdit = False
            ' The Finally block disposes both dialogs even if an edit throws.
            Try
                If fSelectReferMulti.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                    Dim intCnt As Integer
                    Dim intIndex As Integer

                    Dim objEditProgramKey As DataObjectV42.Device.Address.CProgramKey
                    Dim objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
                    Dim objOriginal As DataObjectV42.Device.Address.CProgramKey
                    ' Each key's baseline is built before its reference settings change, because
                    ' CreateOriginalInfo may derive the baseline from the key itself.
                    For intCnt = 0 To lstProgramKey.SelectedItems.Count - 1
                        '対象となるオブジェクトを取得
                        objEditProgramKey = SelectedObject(intCnt)
                        '対象位置取得
                        intIndex = SelectedObjectIndex(intCnt)
                        'オブジェクト位置をセット
                        aryIndex(intCnt) = intIndex

                        '編集元(登録画面に渡すデータ)設定
                        objOriginal = CreateOriginalInfo(intIndex, objEditProgramKey)

                        '参照可否に関する項目のセッテイング
                        With objEditProgramKey.ReferLicence
                            ' The chosen mode is written, and only the field that mode uses is
                            ' taken from the dialog; any other mode leaves both level and group
                            ' unchanged.
                            .UseReferLicence = fSelectReferMulti.UseReferLicence
                            If .UseReferLicence = "Level" Then
                                .ReferPossibleLevel = fSelectReferMulti.ReferPossibleLevel
                            ElseIf .UseReferLicence = "Group" Then
                                .ReferGroupNo = fSelectReferMulti.ReferGroupNo
                            End If
                        End With

                        '記憶しておく（比較に使うが上書きしているので）
                        objEditFlag = objOriginal.EditFlag

                        '（変更していても）元の状態に同じだったらば元に戻す必要がある。
                        If objEditProgramKey.Equals(objOriginal) Then
                            ' Same flag rule as the single edit: unchanged keys keep the baseline
                            ' flag, changed ones become Modified or Appended.
                            objEditProgramKey.EditFlag = objEditFlag
                        Else
                            Select Case objEditFlag
                                Case CEnumDefine.EEditFlag.Registered
                                    objEditProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified
                                Case CEnumDefine.EEditFlag.NotRegistered
                                    objEditProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select
                        End If

                        '該当するオブジェクトを上書き
                        GetObject(intIndex) = objEditProgramKey

                        'ListView上の該当項目を上書き
                        DispListViewItem(lstProgramKey.SelectedItems(intCnt))
                    Next

                    '登録数を取得する
                    GetDataCount()
                End If

                'ボタン制御
                SetButtonsEnabled()

            Finally
                ' fSingleEdit was created at the top of the handler and is released here on the
                ' multi-selection path.
                fSingleEdit.Dispose()
                fSelectReferMulti.Dispose()
                fSelectReferMulti = Nothing
            End Try

            'Listにフォーカスを設定
            lstProgramKey.Focus()

            'Device設定内容更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If

    End Sub
    ''' <summary>
    ''' 選択されているアイテムの参照可否設定を確認する.
    ''' </summary>
    ''' <returns>
    ''' 共通の場合はその内容を返す。
    ''' 区々の場合は、String.empty を返す。
    ''' </returns>
    ''' <remarks></remarks>
    Private Function GetRefer() As String
        ' Returns the first selected key's UseReferLicence when every selected key shares it, else
        ' empty; for example Level, Level, Group gives empty. An empty first value returns at
        ' once. Needs at least one selected row.
        Dim intIndex As Integer
        Dim objTargetProgramKey As DataObjectV42.Device.Address.CProgramKey

        Dim strReturn As String
        strReturn = ""

        '先頭行の内容を確認
        intIndex = 0
        objTargetProgramKey = SelectedObject(intIndex)
        strReturn = objTargetProgramKey.ReferLicence.UseReferLicence

        If strReturn = "" Then
            Return strReturn
        End If

        '残りの選択行の先頭行の内容が異なっていたら、共通になっていないので、結果は、String.Empty
        For intIndex = 1 To lstProgramKey.SelectedItems.Count - 1
            objTargetProgramKey = SelectedObject(intIndex)

            If strReturn <> objTargetProgramKey.ReferLicence.UseReferLicence Then
                strReturn = ""
                Exit For
            End If
        Next

        Return strReturn

    End Function
    ''' <summary>
    ''' 選択されているアイテムの参照可能レベル/グループ番号を確認する.
    ''' </summary>
    ''' <returns>
    ''' 共通の場合はその内容を返す。
    ''' 区々の場合は、String.empty を返す。
    ''' </returns>
    ''' <history>
    ''' <para>
    ''' JP2108170031-1   2021/09/02
    ''' </para>
    ''' </history>
    ''' <remarks></remarks>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
        ' Returns the level (mode "Level") or group number (any other non-empty mode) shared by
        ' all selected keys, or empty as soon as one differs; an empty mode returns empty without
        ' reading any key.
        Dim intIndex As Integer
        Dim objTargetProgramKey As DataObjectV42.Device.Address.CProgramKey

        Dim strReturn As String
        strReturn = ""

        'ユーザー権限もグループ権限もすべて未指定の際は、Empty を返す
        If strTargetRefer = "" Then  'JP2108170031-1
            Return strReturn
        End If

        '先頭行の内容を確認
        intIndex = 0
        objTargetProgramKey = SelectedObject(intIndex)
        If strTargetRefer = "Level" Then
            strReturn = objTargetProgramKey.ReferLicence.ReferPossibleLevel
        Else
            strReturn = objTargetProgramKey.ReferLicence.ReferGroupNo
        End If

        '残りの選択行を確認
        '同一でない場合には、Empty を返す。
        For intIndex = 1 To lstProgramKey.SelectedItems.Count - 1
            objTargetProgramKey = SelectedObject(intIndex)

            If strTargetRefer = "Level" Then
                If strReturn <> objTargetProgramKey.ReferLicence.ReferPossibleLevel Then
                    strReturn = ""
                    Exit For
                Else
                    Continue For
                End If
            Else
                If strReturn <> objTargetProgramKey.ReferLicence.ReferGroupNo Then
                    strReturn = ""
                    Exit For
                End If
            End If
        Next

        Return strReturn

    End Function
#End Region

#Region "削除処理"
    ''' <summary>
    ''' 削除アイコンのクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        '削除確認メッセージを表示
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = System.Windows.Forms.DialogResult.Yes Then
            ' Each selected key is cleared in place and its row only redrawn, so rows stay listed
            ' even if the filter would now hide them.
            Dim intIndex As Integer
            Dim objProgramKey As DataObjectV42.Device.Address.CProgramKey
            For intIndex = 0 To lstProgramKey.SelectedItems.Count - 1
                objProgramKey = SelectedObject(intIndex)

                '状態を設定
                With objProgramKey
                    ' Modify and None keys exist on the device, so they become Del pending
                    ' removal. Add was never stored on the device, so it
                    ' becomes an empty slot (NonEx). NonEx and Del are left unchanged.
                    Select Case .EditFlag
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                            .EditFlag = CEnumDefine.EEditFlag.Deleted
                        Case CEnumDefine.EEditFlag.Appended
                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    End Select

                    ' Name, send mode and settings are cleared for every flag, including keys that
                    ' were already unregistered or deleted.
                    .Name = ""
                    .SendConfiguration.AddressInfo.SendMode = "None"
                    Utility.CProgramKey.SettingDefault(objProgramKey)
                End With

                DispListViewItem(lstProgramKey.SelectedItems(intIndex))
            Next

            '登録数を取得する
            GetDataCount()

            'ボタン制御
            SetButtonsEnabled()

            'Listにフォーカスを設定
            lstProgramKey.Focus()

            'Device設定内容更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub

#End Region

#Region "コピー処理"
    ''' <summary>
    ''' Copyボタン→コピーコレクションにコピー
    ''' </summary>
    ''' <param name="sender">
    ''' </param>
    ''' <param name="e">
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
        'コピーコレクションを生成
        myProgramKeyCopyCollection = New DataObjectV42.Device.Address.CProgramKeyCollection

        ' Copy starts a new buffer each time, so earlier copied keys are discarded even when none
        ' of the new selection gets buffered.
        Dim intCnt As Integer
        Dim objProgramKey As DataObjectV42.Device.Address.CProgramKey

        '選択行の数だけコピーコレクションに設定
        For intCnt = 0 To lstProgramKey.SelectedItems.Count - 1
            'コピー
            objProgramKey = SelectedObject(intCnt).Copy

            '参照設定を無効(グループNo="0")のまま貼り付けてはいけない制約があるため
            If objProgramKey.ReferLicence.ReferGroupNo = "0" Then
                ' Each buffered key is its own Copy, so this change does not show in the listed
                ' row.
                objProgramKey.ReferLicence.ReferGroupNo = "1"
            End If

            '登録状態の場合にはコピーコレクションに設定
            If objProgramKey.IsEntry Then
                ' Only entries are buffered; copying 3 rows of which 2 are entries leaves 2 keys
                ' to paste.
                myProgramKeyCopyCollection.Add(objProgramKey)
            End If
        Next intCnt
    End Sub
#End Region

#Region "貼付処理"
    ''' <summary>
    ''' Pasteボタン→コピーコレクションから貼り付け
    ''' </summary>
    ''' <param name="sender">
    ''' </param>
    ''' <param name="e">
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
        '貼り付け可能なデータかどうか
        If myProgramKeyCopyCollection.Count = 0 Then
            ' With an empty buffer the user is told and the list is left untouched.
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Exit Sub
        End If

        Dim intListIndexBase As Integer
        ' Pasting starts at the first selected row in list order and moves downward.
        intListIndexBase = lstProgramKey.SelectedIndices(0)

        Dim intCnt As Integer

        Dim intIndex As Integer
        Dim intListIndex As Integer

        '貼り付け可能な項目をListから取得
        Dim objProgramKeyCopyCollection As DataObjectV42.Device.Address.CProgramKeyCollection
        ' GetPasteEnableData returns the buffered keys accepted for this device; if it drops any,
        ' the user is asked whether to paste the rest, and answering No aborts.
        objProgramKeyCopyCollection = Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, m_DeviceInfo, m_ParameterInfo)

        '貼付エラーチェック
        If objProgramKeyCopyCollection.Count <> myProgramKeyCopyCollection.Count Then
            '貼付データのエラーあり確認メッセージ
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        '選択アイテム全体をコピーコレクション全体で上書き
        For intCnt = 0 To objProgramKeyCopyCollection.Count - 1
            ' Each copied key goes to the next row at or below intListIndexBase whose key is not
            ' an entry; when none remains, the rest are dropped. For example 3 copies from row 4
            ' with rows 4, 6 and 7 free and row 5 registered fill rows 4, 6 and 7.
            intListIndex = SearchPasteItemByList(intListIndexBase)
            If intListIndex < 0 Then
                Exit For
            End If
            With m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                ' The slot keeps its own key number: the copy overwrites it, then KeyNo and the
                ' S/MIME address number are set back to the slot's key number and the flag becomes
                ' Appended.
                intIndex = GetObjectIndex(lstProgramKey.Items(intListIndex))
                '上書き時に編集元のキー番号を手持ちする。
                Dim strKeyNo As String = .Item(intIndex).KeyNo
                .Item(intIndex) = objProgramKeyCopyCollection.Item(intCnt).Copy
                With .Item(intIndex)
                    .EditFlag = CEnumDefine.EEditFlag.Appended
                    .KeyNo = strKeyNo
                    .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strKeyNo
                    '　貼り付けたデータが以下の試験ケースに該当した場合
                    ' Mode 選択 　：　FAX
                    ' 貼り付け先　：　ファクス設定でLine信号２が受信専用設定
                    ' 貼り付け元　：　ファクス設定でLine信号１と２がともに送受信設定
                    If .WhatIsMySendMode = CEnumDefine.SendModeType.Fax AndAlso _
                       Me.m_ParameterInfo.IsSupportFax2nd(Me.m_DeviceInfo, "") AndAlso _
                       Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") AndAlso _
                       .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                        ' A pasted fax key on Line2 is moved to Line1 when this device supports a
                        ' second fax line and that line is set receive-only.
                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                    End If
                End With
            End With
            DispListViewItem(lstProgramKey.Items(intListIndex))

            ' The next search starts below the row just filled, so no row receives two pasted
            ' keys.
            intListIndexBase = intListIndex + 1
        Next intCnt

        '登録数を取得する
        GetDataCount()

        'ボタン制御
        SetButtonsEnabled()

        'Listにフォーカスを設定
        lstProgramKey.Focus()

        'Device設定内容更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
    ''' <summary>
    ''' 選択アイテムから、貼付けのために上書きできる項目を探し列番号を返す。
    ''' </summary>
    ''' <param name="intFirstListIndex">
    ''' 選択アイテムの最初の位置
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intListIndex As Integer
        Dim intRowReturn As Integer = -1
        ' Returns the first row at or after intFirstListIndex whose key is not an entry, or -1
        ' when the start lies past the last row or no such row exists.
        If intFirstListIndex <= lstProgramKey.Items.Count - 1 Then
            For intListIndex = intFirstListIndex To lstProgramKey.Items.Count - 1
                With m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(GetObjectIndex(lstProgramKey.Items(intListIndex)))
                    If Not .IsEntry Then
                        intRowReturn = intListIndex
                        Exit For
                    End If
                End With
            Next intListIndex
        End If
        Return intRowReturn
    End Function
#End Region

#Region "マウス・キー処理"
    ''' <summary>
    ''' ListのデータをDoubleClick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstProgramKey_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '編集ボタン押下処理を実行する
        btnEdit_AcsD.PerformClick()
    End Sub
    ''' <summary>
    ''' Listのデータを選択(Key)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstProgramKey_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'ボタン制御
        SetButtonsEnabled()
    End Sub
    ''' <summary>
    ''' Listのデータを選択（クリック）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstProgramKey_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'ボタン制御
        SetButtonsEnabled()
    End Sub
#End Region

#Region "コンテキストメニュー"
    ''' <summary>
    ''' ･コピー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        'コピー処理実行
        btnCopy_Acs.PerformClick()
    End Sub
    ''' <summary>
    ''' ･削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        '削除処理実行
        btnDelete_Acs.PerformClick()
    End Sub
    ''' <summary>
    ''' ･編集
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        '編集処理実行
        btnEdit_AcsD.PerformClick()
    End Sub
    ''' <summary>
    ''' ･貼付
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        '貼付処理実行
        btnPaste_Acs.PerformClick()
    End Sub
    ''' <summary>
    ''' 検索
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        '検索処理実行
        btnFind_AcsD.PerformClick()
    End Sub
#End Region

#Region "Filterのアイテムが選択された"
    ''' <summary>
    ''' Filterのアイテムが選択された
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        'チェックされている項目を取得
        myFilter.SetFilterItem(e)

        'リスト再表示
        DispListView()
    End Sub
#End Region

End Class
End Namespace
