' Shows the device's program keys in a list view filtered by send mode, and lets the user edit,
' delete, copy, paste and search them. Rows are built from
' m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, and each row's Tag holds the collection
' index, so every action maps a row back to its key through GetObjectIndex and the default
' GetObject property. After a change, the code redraws the affected rows, recounts entries and
' empty slots with GetDataCount, and recomputes the enabled state of buttons and menus with
' SetButtonsEnabled. Edits are compared with a baseline from CreateOriginalInfo, taken from
' DeviceDataB02, to choose the key's EditFlag. The counts from GetDataCount and the copied keys in
' myProgramKeyCopyCollection are state shared by the button logic, copy and paste.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.ProgramKey
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address

Namespace GUI.MdiChild.AddressSetting
    ''' --------------------------------------------------
    ''' <summary>
    ''' MfpProgramKeySetting
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	[Administrator]	2005/09/07	Created
    ''' </history>
    ''' --------------------------------------------------
    Public Class MfpProgramKeySetting
        Inherits AbstractMfpView
#Region "コンストラクタ"

        ''' --------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' [Administrator]	2005/08/30	Created
        ''' </history>
        ''' --------------------------------------------------
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
            ByVal _DeviceInfo As v4.DataObjectV71.CDevice, ByVal _ParameterInfo As CParameterInfo)

            ' myInit runs only after InitializeComponent because it reads designer controls. For
            ' example, it reads the label text of lblProgramItemCount and the filter list
            ' clbSendModeFilter, and it attaches handlers to them.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            '初期化を行います。
            myInit()

        End Sub

#End Region


#Region "メンバフィールド"
        ''' <summary>
        ''' Holds the keys taken by the last copy command; paste reads from it. A fresh, empty
        ''' collection is made in myInit, on Load and at the start of every copy, so copied keys
        ''' never accumulate across copies. While it is empty, IsExistCopyData keeps paste disabled.
        ''' </summary>
        Private myProgramKeyCopyCollection As CProgramKeyCollection  '[Serialize]   '' ADD 2007/03/09 PALデータコピー貼付対応  コピー複数対応
        ''' <summary>
        ''' Takes its title from the parameter info. Used for the delete confirmation and for the
        ''' paste error and paste confirmation messages.
        ''' </summary>
        Private myMessageBox As CMessageBox                           ' メッセージボックス 
        ''' <summary>
        ''' Built on clbSendModeFilter. IsView asks it whether a send mode is currently checked, and
        ''' the ItemCheck handler updates it before the list is rebuilt.
        ''' </summary>
        Private myFilter As CFilter                                 ' Filter
        ''' <summary>
        ''' The label's designer text with one leading space, captured once in myInit. The capture
        ''' must happen before DispEntryCount first overwrites lblProgramItemCount.Text with the
        ''' count string.
        ''' </summary>
        Private myItemUnit As String                                ' 項目数単位
        ''' <summary>
        ''' Separator placed between the entry count and the total slot count in the count label,
        ''' giving text such as "12 / 100".
        ''' </summary>
        Private mySpltUnit As String                                ' エントリ数と項目数の境界文字
        ''' <summary>
        ''' Filled by GetDataCount. GetSelectedRowStatus compares the number of existing selected
        ''' keys against it to decide whether copy is allowed.
        ''' </summary>
        Private myEmptyCount As Integer                             ' 未登録数
        ''' <summary>
        ''' Filled by GetDataCount. SetButtonsEnabled disables Find while it is zero, so its value
        ''' is only as fresh as the last GetDataCount call.
        ''' </summary>
        Private myEntryCount As Integer                             ' 登録数
        ''' <summary>
        ''' Filled by Utility.CProgramKey.CreateSendModeList, then handed to the filter as its
        ''' items. IsView uses its last element as the send mode of keys that are not entries.
        ''' </summary>
        Private mySendModeList() As String                          '送信モードリスト''2008/08/26 メール本文印刷対応

#End Region

#Region "初期処理"
        ''' --------------------------------------------------
        ''' <summary>
        ''' 画面の初期化
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/005	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub myInit()

            '' ADD 2007/03/09 PALデータコピー貼付対応  コピー複数対応
            '----------------------------------------------
            ' コピーリスト作成
            '----------------------------------------------
            myProgramKeyCopyCollection = New CProgramKeyCollection

            ' メッセージボックス
            myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

            ' Filter
            myFilter = New CFilter(clbSendModeFilter, m_ParameterInfo)

            ' スタイル設定
            CFormUtility.SetControlStyle(Me, ToolTip1)

            ' ContextMenuにToolTipを設定
            CFormUtility.SetResourceContext(Me, EditContextMenu)
            ' ''2008/08/25 メール本文印刷対応

            ''送信モードの一覧を取得する。    CMOD_CLK_20080414
            Utility.CProgramKey.CreateSendModeList(mySendModeList, m_ParameterInfo, "", m_DeviceInfo)

            ' 一覧リストビュー
            InitListView()

            ' Filterアイテムの登録

            myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)

            ' 項目数単位サフィックス
            myItemUnit = Space(1) & lblProgramItemCount.Text
            ' 件数単位
            mySpltUnit = Space(1) & "/" & Space(1)


            ' Attached after myFilter.Initialize. Any check changes made while the filter is being
            ' filled therefore do not reach this handler and do not trigger a list rebuild.
            AddHandler clbSendModeFilter.ItemCheck, AddressOf Me.clbSendModeFilter_ItemCheck        ' 送信モードフィルター変更イベント
            ' Mouse and key release recompute the buttons, because the list's selection may have
            ' changed.
            AddHandler lstProgramKey.MouseUp, AddressOf lstProgramKey_MouseUp
            AddHandler lstProgramKey.KeyUp, AddressOf lstProgramKey_KeyUp
            ' Double-click forwards to the edit button, so it only acts while edit is enabled.
            AddHandler lstProgramKey.DoubleClick, AddressOf lstProgramKey_DoubleClick
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' 一覧の初期化
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/005	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub InitListView()
            ' パラメータの変数化
            CFormUtility.SetListViewStyle(lstProgramKey, EditContextMenu, ctlIconList.Items, True)

            ' 項目のリセット
            Utility.CProgramKey.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, lstProgramKey)
        End Sub

#End Region

#Region "一覧更新処理"

        ''' --------------------------------------------------
        ''' <summary>
        ''' 表示対象データの選択
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/05	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean

            '登録データの場合
            If objProgramKey.IsEntry Then
                ' An entry is shown only when its own send mode is checked in the filter.
                Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
            Else
                ' Every non-entry slot is shown or hidden as a group, depending on whether the
                ' last send mode in mySendModeList is checked. For a list of five modes, UBound
                ' returns 4, so the fifth mode decides.
                Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
            End If


        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' リスト内容の取得
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <param name="intItemNo"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' 	[Administrator]	2008/09/29	Data Response対応
        ''' </history>
        ''' --------------------------------------------------
        ' ''2008/08/29 メール本文印刷対応
        Private Function GetItemData(ByVal objProgramKey As CProgramKey, ByVal intItemNo As Integer, _
                                     ByVal objAbbrCollection As CAbbrCollection, ByVal objGroupAbbrCollection As CGroupAbbrCollection) As String       'MOD 2013/10/16 JOB実行中に端末設定を取得できるようにする

            ' intItemNo is a column's ItemNo from ProgramKeyListColumn, not the column's position
            ' in the list. Any number other than 0 to 4 yields an empty string, so the column
            ' still gets a cell.
            Select Case intItemNo
                Case 0                                                  ' 設定状態
                    ' Column 0 is the status text derived from the key's EditFlag. The edit,
                    ' delete and paste handlers change that flag, which updates this cell on the
                    ' next redraw.
                    Return m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)
                Case 1
                    Return objProgramKey.DispKeyNo
                Case 2                                                  ' 名前
                    Return objProgramKey.Name
                Case 3                                                  ' 送信方法
                    ' Modified at 2010.6.11
                    Return m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode, objProgramKey.IsEntry())
                Case 4                                             ' 宛先
                    ' The address text is resolved against the abbreviation and group collections
                    ' that the caller passes in. Both list methods pass those of
                    ' DeviceData.Address.
                    Return m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo, objAbbrCollection, objGroupAbbrCollection)       'MOD 2013/10/16 JOB実行中に端末設定を取得できるようにする
                Case Else
                    Return ""
            End Select

        End Function


        ''' --------------------------------------------------
        ''' <summary>
        ''' 一覧更新
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' // 2005/07/12
        ''' 2005/09/05	Created
        ''' </history>
        ''' --------------------------------------------------
        Public Sub DispListView()
            ' 砂時計カーソル
            Me.Cursor = Cursors.WaitCursor

            ' BeginUpdate and EndUpdate bracket the whole rebuild, so the list repaints once
            ' instead of once per added row.
            With lstProgramKey
                .BeginUpdate()                                                      ' 一覧の更新を停止

                ' 一覧のクリア
                .Items.Clear()                                                      ' 一覧をクリア
                ' With the sorter removed, rows stay in collection order as they are added.
                ' SearchPasteItemByList and GetSelectedRowStatus scan rows downward and depend on
                ' that order.
                .ListViewItemSorter = Nothing                                       ' 一覧のソートを停止


                ' 一覧データの更新
                For Each objProgramKey As CProgramKey In m_DeviceInfo.DeviceData.Address.ProgramKeyCollection

                    ' Filtered-out keys get no row, so a row's position no longer equals its
                    ' collection index. The Tag set below is what keeps the two linked.
                    If IsView(objProgramKey) Then
                        ' The item text is always column item 0, the status text, and the icon
                        ' comes from the key. The remaining columns become subitems.
                        With .Items.Add(GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection), UCtlIconListAddress.GetImageIndex(objProgramKey))
                            ' リストに単位を追加
                            Dim intItemNo As Integer
                            ' Starts at 1 because column 0 already supplied the item text. Hidden
                            ' columns are skipped, so subitem positions count only visible
                            ' columns; DispListViewItem follows the same rule when it rewrites a
                            ' row.
                            For intItemNo = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                                ' 表示の場合
                                If m_ParameterInfo.ProgramKeyListColumn(intItemNo).ColumnVisible Then
                                    .SubItems.Add(GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(intItemNo).ItemNo, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                                End If
                            Next intItemNo

                            ' The Tag stores KeyNo minus one as the collection index; for example,
                            ' KeyNo "3" gives index 2. This holds only while the key with number k
                            ' sits at index k-1 of ProgramKeyCollection.
                            .Tag = CInt(objProgramKey.KeyNo) - 1
                        End With

                    End If
                Next

                ' Repainting resumes only after every row is present.
                .EndUpdate()                                                        ' 一覧の更新を再開
            End With

            ' Items.Clear removed the selection, so this runs the no-selection case and turns
            ' edit, delete, copy and paste off. Find follows the entry count from the previous
            ' GetDataCount.
            SetButtonsEnabled()

            ' Recounts entries and empty slots and rewrites the count label after the rebuild.
            GetDataCount()
            ' 通常カーソル
            Me.Cursor = Cursors.Default
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' リストビューの一行の更新
        ''' </summary>
        ''' <param name="objListViewItem"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/10/19	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            ' 対象プログラムキー
            Dim objProgramKey As CProgramKey = Me.GetObject(GetObjectIndex(objListViewItem))

            ' The key is looked up through the row's Tag, so the row keeps showing the same
            ' collection slot even if other rows were filtered out.
            With objListViewItem
                ' イメージの更新
                .ImageIndex = UCtlIconListAddress.GetImageIndex(objProgramKey)

                ' 先頭項目の更新
                Dim i As Integer, j As Integer = 0
                ' SubItems(0) is the item's own text, so the status column is written at j = 0
                ' before the loop handles the other columns.
                With .SubItems
                    j = 0
                    .Item(j).Text = GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                    ' 項目の更新
                    For i = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                        ' 項目表示の場合
                        If m_ParameterInfo.ProgramKeyListColumn(i).ColumnVisible Then
                            ' j advances only for visible columns, matching the order in which
                            ' DispListView added subitems. For example, if columns 1 and 3 are
                            ' visible, they land in SubItems(1) and SubItems(2).
                            j += 1
                            ' Each visible column is refilled from the key's current data, so
                            ' edits show without rebuilding the list.
                            .Item(j).Text = GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(i).ItemNo, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                        End If
                    Next
                End With
            End With
        End Sub


        ''' --------------------------------------------------
        ''' <summary>
        ''' リストの再描画
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/05	Created
        ''' </history>
        ''' --------------------------------------------------
        Public Sub ReDispListView()

            ' Rewrites rows in place instead of rebuilding them. The filter is not reapplied, and
            ' the selection and row order stay as they are.
            Dim i As Integer                                                    ' インデックス
            ' 一覧が存在する場合
            With lstProgramKey
                ' With no rows there is nothing to refresh.
                If .Items.Count > 0 Then
                    For i = 0 To .Items.Count - 1
                        ' Each row is resolved to its key through the Tag and redrawn.
                        DispListViewItem(.Items(i))
                    Next
                End If
            End With
        End Sub

#End Region

#Region "画面イベント"


        ''--------------------------------------------------
        ''' <summary>
        ''' リサイズ処理 
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2008/12/26	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        End Sub

        ''' <summary>
        ''' Each load discards any earlier copy list and computes counts before filling the list. As
        ''' a result, the first SetButtonsEnabled call inside DispListView sees the current entry
        ''' count.
        ''' </summary>
        Private Sub MfpProgramKeySetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

            ' 2007/07/26 コピー後、一覧を却下してデータを取得し直していない為。
            '----------------------------------------------
            ' コピーリスト作成
            '----------------------------------------------
            myProgramKeyCopyCollection = New CProgramKeyCollection

            ' Must precede DispListView so that the Find state, computed inside it, is based on
            ' this device's counts.
            GetDataCount()

            ' Builds all rows from the current collection and filter.
            DispListView()
        End Sub


#End Region


#Region "ボタン制御"
        ''' --------------------------------------------------
        ''' <summary>
        ''' ボタン状態設定
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/12	Created
        ''' </history>
        ''' --------------------------------------------------
        Public Sub SetButtonsEnabled()


            ' 選択されている項目数により分岐
            Select Case lstProgramKey.SelectedItems.Count
                ' With nothing selected, no row action is possible, so edit, delete, copy and
                ' paste are all off.
                Case 0 : SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledCopyButton(False)
                    SetEnabledPasteButton(False)

                ' With one row selected, edit needs the key's send mode to be enabled and is
                ' refused for a key marked Deleted.
                Case 1 : Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
                    ' These receive the selection summary from GetSelectedRowStatus; the case for
                    ' several rows declares its own set.
                    Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
                    Dim objDataExist As CParameterInfo.DataExistStatus
                    Dim bolAllEdited As Boolean             ' 選択データ内に編集可能以外が存在するか
                    Dim bolEnableEdit As Boolean              ' 選択データ内に編集可能が存在するか

                    ' 複数選択時の有効な情報を選択する
                    GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
                    ' With exactly one row selected, index 0 is that row's key.
                    Dim MyProgramKey As CProgramKey = SelectedObject(0)

                    ' 編集ボタンの有効・無効
                    If SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                        SetEnabledEditButton(False)
                    Else
                        SetEnabledEditButton(bolEnableEdit)
                    End If

                    ' Existing data can be deleted or copied but never pasted over. An empty slot
                    ' can only take a paste.
                    If MyProgramKey.IsExist Then                        ' 選択行にデータが存在する場合
                        SetEnabledDeleteButton(True)
                        ' Copy needs the key to be an entry and needs the number of selected
                        ' existing keys to stay within the device's empty slot count.
                        SetEnabledCopyButton(bolAllEdited And IsEmptyPastedData(objDataEmptyAll))
                        SetEnabledPasteButton(False)
                    Else                                                ' 選択行にデータが存在しない場合
                        SetEnabledDeleteButton(False)
                        SetEnabledCopyButton(False)
                        ' An empty slot can only receive a paste, and not when it is marked
                        ' Deleted.
                        If SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                            SetEnabledPasteButton(False)
                        Else
                            ' Paste needs a non-empty copy list and at least as many empty rows
                            ' from this row down to the end of the list as there are copied keys.
                            SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))
                        End If
                    End If

                ' Several rows are selected.
                Case Else ' 2行以上選択
                    Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
                    Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
                    Dim objDataExist As CParameterInfo.DataExistStatus
                    Dim bolAllEdited As Boolean             ' 選択データ内に編集可能以外が存在するか
                    Dim bolEnableEdit As Boolean              ' 選択データ内に編集可能が存在するか

                    '2008/04/09 複数選択時の編集ボタン制御対応
                    ' 複数選択時の有効な情報を選択する
                    GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)

                    ' Group edit is allowed only when every selected key is an entry and every
                    ' selected key's send mode is enabled.
                    SetEnabledEditButton(bolAllEdited And bolEnableEdit)

                    ' Delete is allowed if at least one selected key exists.
                    SetEnabledDeleteButton(IsExistRegistedData(objDataExist))
                    ' Copy follows the same rule as for one row: all selected keys must be
                    ' entries, and their count must stay within the empty slot count.
                    SetEnabledCopyButton(bolAllEdited And IsEmptyPastedData(objDataEmptyAll))
                    ' Paste is never offered for a multi-row selection.
                    SetEnabledPasteButton(False)
            End Select
            ' Find is offered only when the device has at least one entry, using myEntryCount from
            ' the last GetDataCount.
            If myEntryCount = 0 Then
                SetEnabledFindButton(False)
            Else
                SetEnabledFindButton(True)
            End If
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' 登録データが存在するか
        ''' </summary>
        ''' <param name="objDataExist"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
            ' ExistEntryData maps to true. NoEntryData and any other value map to false.
            Select Case objDataExist
                Case CParameterInfo.DataExistStatus.ExistEntryData
                    Return True
                Case CParameterInfo.DataExistStatus.NoEntryData
                    Return False
            End Select
            Return False
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' ペイント後の未登録データがあるか
        ''' </summary>
        ''' <param name="objDataEmpty"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
            ' Normal means the count fits and maps to true. LimitOver and any other value map to
            ' false.
            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True
                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
            End Select
            Return False
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' コピーデータがあり、貼付が可能か
        ''' </summary>
        ''' <param name="objDataEmpty"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

            ' Without copied keys there is nothing to paste, whatever the free slot count.
            If myProgramKeyCopyCollection.Count = 0 Then
                Return False
            End If

            ' With copied keys present, the answer depends on whether enough empty rows lie below
            ' the selection.
            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True
                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
            End Select
            Return False
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' 編集ボタンの有効無効設定
        ''' </summary>
        ''' <param name="blnEnabled"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/12	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            ' Keeps the form button, the context menu item and the main view's edit menu entry in
            ' the same state.
            btnEdit_AcsD.Enabled = blnEnabled
            ctmEdit.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' 削除ボタンの有効無効設定
        ''' </summary>
        ''' <param name="bEnabled"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
            ' Same three-way update for delete.
            btnDelete_Acs.Enabled = bEnabled
            ctmDelete.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' コピーボタンの有効無効設定
        ''' </summary>
        ''' <param name="bEnabled"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
            ' Same three-way update for copy.
            btnCopy_Acs.Enabled = bEnabled
            ctmCopy.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' 貼付ボタンの有効無効設定
        ''' </summary>
        ''' <param name="bEnabled"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
            ' Same three-way update for paste.
            btnPaste_Acs.Enabled = bEnabled
            ctmPaste.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' 検索ボタンの有効無効設定
        ''' </summary>
        ''' <param name="bEnabled"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/26	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
            ' Same three-way update for search.
            btnFind_AcsD.Enabled = bEnabled
            ctmSearch.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' 選択されている行の状態を返す    
        ''' </summary>
        ''' <param name="objDataEmptyAll"></param>
        ''' <param name="objDataEmptyUnder"></param>
        ''' <param name="objDataExist"></param>
        ''' <param name="bolAllEdited"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' [Administrator]	2005/09/23	Created
        ''' [Administrator]	2008/04/09	複数選択時の編集ボタン制御対応
        '''                                    2名目以降のコピー不可能な為不要(false)
        '''                                    →2名目以降をチェックし復活(true)
        ''' </history>
        ''' --------------------------------------------------
        Private Sub GetSelectedRowStatus( _
              ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus _
            , ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus _
            , ByRef objDataExist As CParameterInfo.DataExistStatus _
            , ByRef bolAllEdited As Boolean _
            , ByRef bolEnableEdit As Boolean)

            ' Loop index shared by both scans below.
            Dim i As Integer
            Dim intEntryCount As Integer = 0
            ' Despite its name, this counts selected keys that exist, not empty ones.
            Dim intEmptyCount As Integer = 0
            ' Empty rows found from the first selected row to the end of the list.
            Dim intUnderEmptyCount As Integer = 0
            ' Selected keys whose send mode the parameter info reports as enabled for this device.
            Dim intEnableSendModeCount As Integer = 0                   ' 有効な送信方法の数
            Dim objProgramKey As CProgramKey

            ' 選択された項目がすべて空の数と、登録の数、編集中以外の数を計算
            For i = 0 To lstProgramKey.SelectedItems.Count - 1
                ' Index i walks the selection, not the list.
                objProgramKey = SelectedObject(i)
                If objProgramKey.IsEntry Then
                    ' Entries decide bolAllEdited.
                    intEntryCount += 1
                End If
                If objProgramKey.IsExist Then
                    ' Existing keys decide both the copy limit and whether delete is possible.
                    intEmptyCount += 1
                End If
                ' F/Sに基づく送信モードが有効の場合カウント
                If m_ParameterInfo.IsEnableSendMode("", objProgramKey.SendConfiguration.AddressInfo.SendMode, m_DeviceInfo, SelectedObject(i)) Then
                    ' Counted per key, so bolEnableEdit becomes true only when every selected key
                    ' passes.
                    intEnableSendModeCount += 1
                End If
            Next i

            ' Compares selected existing keys with the device's empty slot count. For example, 3
            ' selected keys with 2 empty slots gives LimitOver, which disables copy.
            If intEmptyCount > myEmptyCount Then
                objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
            Else
                objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
            End If

            ' Zero existing keys in the selection means nothing can be deleted.
            If intEmptyCount = 0 Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If

            ' True only when every selected key is an entry, so a single empty slot in the
            ' selection disables copy and group edit.
            If intEntryCount = lstProgramKey.SelectedItems.Count Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If

            ' 選択されたものから以下の未登録数を数える
            For i = lstProgramKey.SelectedIndices.Item(0) To lstProgramKey.Items.Count - 1
                ' 未登録の場合、インクリメント
                If Not Me.GetObject(GetObjectIndex(lstProgramKey.Items(i))).IsExist Then
                    ' Counts empty rows from the first selected row to the end of the list.
                    ' Filtered-out slots are not counted, and at least one row must be selected
                    ' for SelectedIndices.Item(0) to exist.
                    intUnderEmptyCount += 1
                End If
            Next i
            ' Paste needs one empty row per copied key. For example, 4 copied keys with 3 empty
            ' rows below the selection gives LimitOver, which disables paste.
            If myProgramKeyCopyCollection.Count > intUnderEmptyCount Then
                objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
            Else
                objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
            End If

            ' Edit is allowed only if no selected key has a disabled send mode.
            If lstProgramKey.SelectedItems.Count = intEnableSendModeCount Then
                bolEnableEdit = True
            Else
                bolEnableEdit = False
            End If

        End Sub

#End Region

#Region "一覧操作処理"
        ''' --------------------------------------------------
        ''' <summary>
        ''' プログラムキー設定
        ''' </summary>
        ''' <value></value>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/10/12	Created
        ''' </history>
        ''' --------------------------------------------------
        Default Friend Property [GetObject](ByVal intObjectIndex As Integer) As CProgramKey
            Get
                ' The default property, indexed by collection index, which is the row Tag, not the
                ' row's position in the list.
                Return m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex)
            End Get
            Set(ByVal Value As CProgramKey)
                ' Replaces the slot in the working collection. The edit and paste handlers store
                ' results this way.
                m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex) = Value
            End Set
        End Property

        ''' --------------------------------------------------
        ''' <summary>
        ''' リストビューアイテムから対象インデックスを返す
        ''' </summary>
        ''' <param name="intListViewItem"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/10/19	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
            ' Reads the collection index that DispListView stored when the row was built.
            Return CInt(intListViewItem.Tag)
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' 選択された項目オブジェクトを返す
        ''' </summary>
        ''' <param name="intSelectedIndex"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/10/12	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey
            ' -1 means nothing is selected, and the caller then gets Nothing instead of a key.
            Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
            If intObjectIndex < 0 Then
                Return Nothing
            Else
                ' Resolves through the default property, so the returned key is the one held in
                ' the working collection.
                Return Me.GetObject(intObjectIndex)
            End If
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' 選択された項目のインデックス取得 
        ''' </summary>
        ''' <param name="intSelectedIndex"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/10/12	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            ' Guards the no-selection case. An index beyond the selection count is not checked
            ' here.
            If lstProgramKey.SelectedItems.Count = 0 Then
                Return -1
            Else
                ' Maps the n-th selected row to its collection index through the row's Tag.
                Return GetObjectIndex(lstProgramKey.SelectedItems(intSelectedIndex))
            End If
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' 登録数/未登録数取得 
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' </history>
        ''' --------------------------------------------------
        Public Sub GetDataCount()
            ' Receives a third count from DataCount that this form does not use.
            Dim intOtherCount As Integer
            ' Refreshes the shared entry and empty counts that SetButtonsEnabled and
            ' GetSelectedRowStatus read.
            Utility.CProgramKey.DataCount(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, myEntryCount, myEmptyCount, intOtherCount)
            ' Rewrites the count label with the new entry count.
            DispEntryCount(myEntryCount)
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' 登録数の表示
        ''' </summary>
        ''' <param name="intEntryCount"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2007/03/02	Add
        ''' </history>
        ''' --------------------------------------------------
        Private Sub DispEntryCount(ByVal intEntryCount As Integer)

            ' Shows entries over the total slot count followed by the unit, for example "12 / 100"
            ' plus the label's original suffix.
            lblProgramItemCount.Text = intEntryCount.ToString & mySpltUnit & m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count & myItemUnit
        End Sub

#End Region

#Region "検索"

        ''' --------------------------------------------------
        ''' <summary>
        ''' 検索ボタンクリック 
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/26	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click

            ' A new dialog is created per click and disposed after it closes.
            Dim frmFindKeyWord As FFindKeyWord

            ' The dialog gets the list view itself and two searchable columns, looked up from
            ' column settings 0 and 2 of the program key column list.
            frmFindKeyWord = New FFindKeyWord( _
            m_ParameterInfo.MessageBoxTitle _
            , m_ParameterInfo.HelpFolderPath, _
            lstProgramKey, _
            m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.ProgramKeyListColumn), _
            m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.ProgramKeyListColumn), _
            "")

            ' The search word is loaded from and saved back to the parameter info, so the last
            ' word is offered again on the next search.
            frmFindKeyWord.FindWord = m_ParameterInfo.FindKeyWord
            frmFindKeyWord.ShowDialog()
            m_ParameterInfo.FindKeyWord = frmFindKeyWord.FindWord
            ' Released right after the word has been read back.
            frmFindKeyWord.Dispose()

            ' Recomputed because the dialog worked on the list view, so the selection may differ
            ' from before.
            SetButtonsEnabled()
        End Sub

#End Region

#Region "編集"
        ''' --------------------------------------------------
        ''' <summary>
        ''' オリジナル情報取得 
        ''' </summary>
        ''' <param name="intIndex"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/26	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey
            ' The baseline comes from the DeviceDataB02 collection at the same index, not from the
            ' working DeviceData collection that the list shows.
            Return m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection(intIndex)       'MOD 2013/10/16 JOB実行中に端末設定を取得できるようにする
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' オリジナル情報作成
        ''' </summary>
        ''' <param name="intIndex"></param>
        ''' <param name="objEditProgramKey"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/10/19	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Function CreateOriginalInfo(ByVal intIndex As Integer, ByVal objEditProgramKey As CProgramKey) As CProgramKey
            ' オリジナル作成
            Select Case GetOriginalInfo(intIndex).EditFlag
                ' For a slot that was empty on the device side, the baseline is the edited key
                ' reset to defaults with flag NotRegistered. The edit is therefore measured against a
                ' default empty key, not against what the slot held.
                Case EEditFlag.NotRegistered
                    ' For a slot empty in DeviceDataB02, the baseline starts as a copy of the
                    ' edited key.
                    Dim objProgramKey As CProgramKey = objEditProgramKey.Copy()
                    ' ADD 2009/06/17 分割PJ 初期表示は「自身」 ---------------------------------------- START 
                    ' 初期値を再設定する
                    Utility.CProgramKey.SettingDefault(objProgramKey, m_DeviceInfo.IsA4Device)
                    ' ADD 2009/06/17 分割PJ 初期表示は「自身」 ---------------------------------------- END 
                    objProgramKey.EditFlag = EEditFlag.NotRegistered
                    ' The returned baseline carries NotRegistered, which the edit handlers later
                    ' turn into Appended if the key differs.
                    Return objProgramKey

                ' For a key registered in DeviceDataB02, the choice depends on the edited key's
                ' own flag.
                Case EEditFlag.Registered
                    Select Case objEditProgramKey.EditFlag
                        ' A device key that was deleted on this screen gets the same default
                        ' baseline, but with flag Registered, so a changed result becomes Modified.
                        Case EEditFlag.Deleted
                            ' A deleted key is rebuilt from a copy of itself so the baseline
                            ' shares its data before defaults are applied.
                            Dim objProgramKey As CProgramKey = objEditProgramKey.Copy()
                            '  ADD 2009/06/17 分割PJ 初期表示は「自身」 ---------------------------------------- START 
                            ' 初期値を再設定する
                            Utility.CProgramKey.SettingDefault(objProgramKey, m_DeviceInfo.IsA4Device)
                            ' ADD 2009/06/17 分割PJ 初期表示は「自身」 ---------------------------------------- END
                            objProgramKey.EditFlag = EEditFlag.Registered
                            ' The baseline keeps flag Registered, so a changed result becomes
                            ' Modified, while an unchanged result returns to Registered.
                            Return objProgramKey

                        Case Else
                            ' Any other registered key is compared against a copy of its stored
                            ' key in DeviceDataB02.
                            Return GetOriginalInfo(intIndex).Copy()
                    End Select

                Case Else
                    ' Keys with any other stored flag also use a copy of their stored key in
                    ' DeviceDataB02 as the baseline.
                    Return GetOriginalInfo(intIndex).Copy()
            End Select
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' シングルエディット
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/12	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

            ' Created before the branches so the single-row path and the multi-row path's Finally
            ' block can both dispose it.
            Dim frmSingleEdit As FSingleEdit = New FSingleEdit(m_ParameterInfo, m_DeviceInfo, False)
            ' -1 when nothing is selected. Only the single-row path uses this index.
            Dim i As Integer = SelectedObjectIndex(0)
            Dim intObjectIndex As Integer = i
            Dim objEditFlag As EEditFlag
            ' 0 means an existing key is edited directly, 1 means a send mode was picked for an
            ' empty slot, and -1 means mode selection was cancelled.
            Dim intRet As Integer = 0

            ' 単数選択の場合
            If Me.lstProgramKey.SelectedItems.Count = 1 Then
                ' 空き項目追加の場合
                If False = Me.SelectedObject(0).IsExist Then
                    ' An empty slot first needs a send mode, so a mode selection dialog runs
                    ' before the edit dialog.
                    Dim frmSelectMode As FSelectMode = New FSelectMode(m_ParameterInfo, m_DeviceInfo, False)
                    With frmSelectMode
                        ' The dialog works on a copy, so cancelling leaves the slot in the
                        ' collection untouched.
                        .EditProgramKey = GetObject(intObjectIndex).Copy()
                        If .ShowDialog() = DialogResult.OK Then
                            intRet = 1
                            ' The key prepared by mode selection is handed to the edit dialog.
                            ' intRet = 1 then stops it from being replaced by a fresh copy.
                            frmSingleEdit.EditProgramKey = .EditProgramKey
                        Else
                            ' Cancelling mode selection skips the edit dialog entirely.
                            intRet = -1
                        End If
                    End With
                    ' Released once its key has been passed on.
                    frmSelectMode.Dispose()
                End If
                ' モード選択の「戻る」以外はここを通る。                                
                If -1 < intRet Then
                    ' Reached for existing keys and after a confirmed mode selection.
                    With frmSingleEdit
                        If intRet = 0 Then
                            ' Existing keys are edited as a copy, so cancelling the dialog changes
                            ' nothing in the collection.
                            .EditProgramKey = GetObject(intObjectIndex).Copy()
                        End If
                        ' オリジナルのフラグを残したい為、CreateOriginalInfoからオブジェクトを返す処理に変更
                        Dim objEditProgramKey As CProgramKey = CreateOriginalInfo(intObjectIndex, .EditProgramKey)
                        ' The dialog receives the baseline as its original key for reference.
                        .OriginalProgramKey = objEditProgramKey
                        If .ShowDialog() = DialogResult.OK Then
                            ' The baseline flag is saved so the rules below can restore it or
                            ' derive a new one.
                            objEditFlag = objEditProgramKey.EditFlag
                            ' フォルダーグループの利用価値レベルの更新で保持した値を削除するため、削除する為の擬似的な編集
                            If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objEditProgramKey.ReferLicence.UseReferLicence) Then
                                ' When the usage kind is unchanged, the field that kind does not
                                ' use is reset to the baseline's value. For example, a key using
                                ' "Group" gets the baseline's level back, so a leftover value does
                                ' not make the key look changed.
                                If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
                                    .EditProgramKey.ReferLicence.ReferPossibleLevel = objEditProgramKey.ReferLicence.ReferPossibleLevel
                                ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
                                    .EditProgramKey.ReferLicence.ReferGroupNo = objEditProgramKey.ReferLicence.ReferGroupNo
                                End If
                            End If
                            ' The result is compared with the baseline from CreateOriginalInfo. An
                            ' unchanged key gets the baseline flag back, so editing and then
                            ' reverting leaves no pending change. A changed key moves Registered to
                            ' Modified and NotRegistered to Appended; any other flag, such as Appended or Modified, is
                            ' kept.
                            If .EditProgramKey.Equals(objEditProgramKey) Then
                                ' オリジナルと同値の場合、オリジナルの設定状態を戻す
                                .EditProgramKey.EditFlag = objEditFlag
                            Else
                                ' 設定状態の再設定
                                Select Case objEditFlag
                                    ' A registered key that differs from its baseline becomes
                                    ' Modified.
                                    Case EEditFlag.Registered
                                        .EditProgramKey.EditFlag = EEditFlag.Modified
                                    ' A previously empty slot that now differs from the default
                                    ' baseline becomes Appended.
                                    Case EEditFlag.NotRegistered
                                        .EditProgramKey.EditFlag = EEditFlag.Appended
                                End Select
                            End If

                            ' The edited copy replaces the slot in the working collection.
                            GetObject(intObjectIndex) = .EditProgramKey
                            ' Counts are refreshed before SetButtonsEnabled, so Find sees the new
                            ' entry count.
                            GetDataCount()

                            ' Only the edited row is redrawn; the filter is not reapplied.
                            DispListViewItem(Me.lstProgramKey.SelectedItems(0))
                        End If
                    End With
                End If

                ' Runs even when a dialog was cancelled, so the buttons always match the current
                ' selection.
                SetButtonsEnabled()

                ' Released here on the single-row path; the multi-row path releases it in its
                ' Finally block.
                frmSingleEdit.Dispose()
                lstProgramKey.Focus()
                ' The main view's tree is refreshed after every single edit, whether or not
                ' anything changed.
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                ' Leaves before the multi-row branch.
                Exit Sub
                '' 2009/02/16 選択数が複数の場合 -------------------------------------------------- Start
            ElseIf (Me.lstProgramKey.SelectedItems.Count > 1) Then
                ' The usage kind shared by all selected keys, or an empty string if they differ.
                Dim strRefer As String = Me.GetRefer()
                ' The level or group shared by all selected keys under that usage kind, or an
                ' empty string if there is no common value.
                Dim strPossibleLevel As String = Me.GetReferPossibleLevel(strRefer)

                Dim intWalk As Integer
                Dim objProgramKey As CProgramKey
                Dim i2 As Integer
                Dim objIndexList(Me.lstProgramKey.SelectedItems.Count - 1) As Integer

                ' The dialog is prefilled with the common values; IsGroupEdit is set to False.
                Dim myFrmMulti As FSelectReferMulti = New FSelectReferMulti(m_DeviceInfo, strRefer, strPossibleLevel, m_ParameterInfo)
                myFrmMulti.IsGroupEdit = False

                ' Finally disposes both dialogs even if applying the changes throws.
                Try
                    If myFrmMulti.ShowDialog() = DialogResult.OK Then

                        ' Each selected key gets the same usage setting. Rows are addressed by
                        ' selection order.
                        For intWalk = 0 To Me.lstProgramKey.SelectedItems.Count - 1
                            ' 編集対象オブジェクトの取得
                            objProgramKey = Me.SelectedObject(intWalk)
                            ' The collection index, used to build the baseline and to store the
                            ' key back.
                            i2 = Me.SelectedObjectIndex(intWalk)
                            ' Records each collection index in selection order.
                            objIndexList(intWalk) = i2

                            ' Taken before ReferLicence is changed below, because for NotRegistered
                            ' slots and deleted Registered keys the baseline is derived from this same
                            ' key.
                            Dim objOriginalProgramKey As CProgramKey = Me.CreateOriginalInfo(i2, objProgramKey)

                            ' 編集
                            With objProgramKey.ReferLicence
                                ' Changes are made on the key returned by SelectedObject, and the
                                ' later assignment through GetObject stores it back.
                                .UseReferLicence = myFrmMulti.UseReferLicence

                                ' Only the field matching the chosen usage kind is overwritten;
                                ' the other one keeps its value.
                                If .UseReferLicence = "Level" Then
                                    .ReferPossibleLevel = myFrmMulti.ReferPossibleLevel
                                ElseIf .UseReferLicence = "Group" Then
                                    .ReferGroupNo = myFrmMulti.ReferGroupNo
                                End If
                            End With

                            ' 設定状態フラグの設定
                            objEditFlag = objOriginalProgramKey.EditFlag
                            ' Same flag rule as the single edit: an unchanged key gets the
                            ' baseline flag back, Registered becomes Modified, NotRegistered becomes Appended, and
                            ' other flags are kept.
                            If objProgramKey.Equals(objOriginalProgramKey) Then
                                ' オリジナルと同値の場合、オリジナルの設定状態を戻す
                                objProgramKey.EditFlag = objEditFlag
                            Else
                                ' 設定状態の再設定
                                Select Case objEditFlag
                                    ' A registered key whose licence settings differ from its
                                    ' baseline becomes Modified.
                                    Case EEditFlag.Registered
                                        objProgramKey.EditFlag = EEditFlag.Modified
                                    ' A previously empty slot that differs from the default
                                    ' baseline becomes Appended.
                                    Case EEditFlag.NotRegistered
                                        objProgramKey.EditFlag = EEditFlag.Appended
                                End Select
                            End If

                            ' Stores the key back into its slot.
                            GetObject(i2) = objProgramKey
                            ' Rows are redrawn one by one in selection order.
                            DispListViewItem(lstProgramKey.SelectedItems(intWalk))

                        Next

                        ' 表示されている情報の再取得
                        GetDataCount()

                    End If
                    ' Runs whether the dialog was confirmed or cancelled.
                    SetButtonsEnabled()
                Finally
                    frmSingleEdit.Dispose()
                    myFrmMulti.Dispose()
                End Try

                ' Focus returns to the list, and the main view's tree is refreshed for the
                ' multi-row path as well.
                lstProgramKey.Focus()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            End If
            '' 2009/02/16 -------------------------------------------------- End
        End Sub

        ' 2009/02/16
        ' 利用価値の取得        
        Private Function GetRefer() As String

            ' An empty string means no common usage kind.
            Dim strRefer As String = ""

            Dim inti As Integer = 0
            ' At least one row must be selected; otherwise SelectedObject returns Nothing.
            Dim objProgramKey As CProgramKey = Me.SelectedObject(inti)
            ' The first key's usage kind is the candidate that every other selected key must
            ' match.
            strRefer = objProgramKey.ReferLicence.UseReferLicence

            ' 共通リファレンスがない場合、リターン
            If (strRefer = "") Then
                Return strRefer
            End If

            ' 共通している場合、リファレンスの内容を返す
            ' １行目は先ほど取得したので省く
            For inti = 1 To Me.lstProgramKey.SelectedItems.Count - 1
                ' Compared against the first key's usage kind.
                objProgramKey = Me.SelectedObject(inti)
                ' 異なる利用方法を見つけた場合リターン
                If Not strRefer = objProgramKey.ReferLicence.UseReferLicence Then
                    ' One mismatch is enough; for example, "Level", "Level", "Group" yields an
                    ' empty string.
                    strRefer = ""
                    Exit For
                End If
            Next

            ' The shared usage kind, or an empty string.
            Return strRefer
        End Function

        ' 2009/02/16
        ' 利用価値のレベルの取得
        Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String

            ' An empty string means no common level or group.
            Dim strRectPossibleLevel As String = ""

            ' 対象リファレンスがない場合、空を返す
            If strTargetRefer = "" Then
                ' Without a common usage kind, there is no common value to look for.
                Return strRectPossibleLevel
            End If

            Dim inti As Integer = 0
            ' The first selected key provides the candidate value.
            Dim objProgramKey As CProgramKey = Me.SelectedObject(inti)

            ' 対象リファレンスの種類からレベルもしくはグループを取得
            If strTargetRefer = "Level" Then
                ' レベルの場合、レベルの値
                strRectPossibleLevel = objProgramKey.ReferLicence.ReferPossibleLevel
            Else
                ' グループの場合、グループの番号
                strRectPossibleLevel = objProgramKey.ReferLicence.ReferGroupNo
            End If

            ' 共通している場合、リファレンスの内容を返す
            ' １行目は先ほど取得したので省く
            For inti = 1 To Me.lstProgramKey.SelectedItems.Count - 1
                ' Each further key must match the candidate exactly.
                objProgramKey = Me.SelectedObject(inti)

                ' "Level" compares levels; any other usage kind compares group numbers.
                If strTargetRefer = "Level" Then
                    ' レベルが異なる場合、探索終了
                    If strRectPossibleLevel = objProgramKey.ReferLicence.ReferPossibleLevel Then
                        ' 何もしない
                    Else
                        ' For example, levels "2" and "3" yield an empty string.
                        strRectPossibleLevel = ""
                        Exit For
                    End If
                Else
                    ' グループが異なる場合、探索終了
                    If strRectPossibleLevel = objProgramKey.ReferLicence.ReferGroupNo Then
                        ' 何もしない
                    Else
                        ' For example, group numbers "1" and "4" yield an empty string.
                        strRectPossibleLevel = ""
                        Exit For
                    End If
                End If
            Next

            ' The shared level or group number, or an empty string.
            Return strRectPossibleLevel
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' 削除  
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            ' メッセージを表示し削除
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

                ' Changes apply only after the user answers Yes.
                Dim i As Integer
                ' Each key comes from the working collection and is changed in place.
                Dim objProgramKey As CProgramKey
                ' Every selected row is processed, including empty slots.
                For i = 0 To lstProgramKey.SelectedItems.Count - 1
                    ' 編集フラグの設定
                    objProgramKey = SelectedObject(i)
                    With objProgramKey
                        ' Modified and Registered become Deleted; Appended, OnError and OnErrorDuplicate
                        ' become NotRegistered; any other flag is kept. Every selected key is cleared
                        ' below, whatever its flag.
                        Select Case .EditFlag
                            ' Keys registered on the device side are marked Deleted, which
                            ' CreateOriginalInfo later treats as a deleted registered key.
                            Case EEditFlag.Modified, EEditFlag.Registered
                                .EditFlag = EEditFlag.Deleted
                            ' A key added on this screen returns to NotRegistered.
                            Case EEditFlag.Appended
                                .EditFlag = EEditFlag.NotRegistered
                            ' Keys flagged with an error also return to NotRegistered.
                            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                                .EditFlag = EEditFlag.NotRegistered
                        End Select
                        ' The name is cleared first, then the send mode is set to "None", then
                        ' defaults are applied.
                        .Name = ""
                        '2008/02/04 削除で空きに設定する場合、「なし」に設定
                        ' MOD 2009/06/17 分割PJ 宛先確認：不具合対応=削除して「なし」設定が一瞬OKに変化 ---------- Start.-------------
                        .SendConfiguration.AddressInfo.SendMode = "None"
                        ' ADD 2009/06/17 分割PJ 初期表示は「自身」 ---------------------------------------- START 
                        ' 初期値を再設定する
                        Utility.CProgramKey.SettingDefault(objProgramKey, m_DeviceInfo.IsA4Device)
                        ' ADD 2009/06/17 分割PJ 初期表示は「自身」 ---------------------------------------- END 
                        ' MOD 2009/06/17 分割PJ 宛先確認：不具合対応=削除して「なし」設定が一瞬OKに変化 ---------- End.-------------
                    End With
                    ' Redraws the row to show the cleared key and its new status.
                    DispListViewItem(lstProgramKey.SelectedItems(i))

                Next i

                ' Counts are refreshed before SetButtonsEnabled reads myEntryCount.
                GetDataCount()

                ' Selection is unchanged, so the buttons are recomputed for the now-cleared rows.
                SetButtonsEnabled()
                lstProgramKey.Focus()
                ' The main view's tree is refreshed after the delete.
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            End If
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2007/03/09	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click

            '----------------------------------------------
            ' コピーリスト作成
            '----------------------------------------------
            myProgramKeyCopyCollection = New CProgramKeyCollection

            ' Keys are taken in selection order, which becomes the paste order.
            For i As Integer = 0 To lstProgramKey.SelectedItems.Count - 1
                '----------------------------------------------
                ' 選択アドレスのディープコピーしたアドレスをコピーリストに追加
                '----------------------------------------------
                Dim objReferProgramKey As CProgramKey = SelectedObject(i).Copy
                ''2008/03/17 CProgramKeyコピー時のREFERGROUPNO変更漏れ修正
                If objReferProgramKey.ReferLicence.ReferGroupNo = "0" Then
                    ' A copied key with group number "0" is given "1" in the copy only; the source
                    ' key keeps "0".
                    objReferProgramKey.ReferLicence.ReferGroupNo = "1"
                End If
                ' Only entries are copied. For example, three selected rows with one empty slot
                ' put two keys into the copy list.
                If objReferProgramKey.IsEntry Then
                    myProgramKeyCopyCollection.Add(objReferProgramKey)
                End If
            Next i
        End Sub



        ''' --------------------------------------------------
        ''' <summary>
        ''' 貼付
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

            '' イメージ変更 2007/03/09 PALデータコピー貼付対応  新規設定　＝＞　追加
            ' コピーデータがない旨メッセージ変更
            If myProgramKeyCopyCollection.Count = 0 Then
                ' Shown when nothing was copied.
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Exit Sub
            End If

            ' Paste starts searching from the first selected row.
            Dim i As Integer
            ' 選択行取得
            i = lstProgramKey.SelectedIndices.Item(0)

            ' Position within the pasteable keys.
            Dim intIndex As Integer                                             ' インデックス
            ' The collection index of the target row.
            Dim intObjectIndex As Integer                                       ' 対象プログラムキーインデックス
            ' The list position of the next free row.
            Dim intSearchIndex As Integer                                       ' 検索インデックス
            ' The slot's own key number, kept across the paste.
            Dim strKeyNo As String                                              ' キーNo


            ''2008/10/06 貼付時の送信方法の値によるLINE3の値のカットを追加
            Dim objPasteData As CProgramKeyCollection = Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, m_DeviceInfo, m_ParameterInfo)
            ' GetPasteEnableData can return fewer keys than were copied. The user must then
            ' confirm pasting only those; answering No aborts.
            If objPasteData.Count <> myProgramKeyCopyCollection.Count Then
                If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                    Exit Sub
                End If
            End If
            ' Pasteable keys are placed in order, each into the next free row at or after the
            ' search position.
            For intIndex = 0 To objPasteData.Count - 1
                ' Looks for the first row at or after i whose key is not an entry.
                intSearchIndex = SearchPasteItemByList(i)
                ' With no free row left, the remaining keys are not pasted.
                If (intSearchIndex < 0) Then
                    Exit For
                End If

                ' ADD 2009 / 04 / 15 FeliCa端末をDNNに挿入するとシステムエラーになる。 ---------------------------- START
                With m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                    ' Maps the free row to its slot in the collection.
                    intObjectIndex = GetObjectIndex(lstProgramKey.Items(intSearchIndex))
                    ' Saved before the slot is overwritten, so the pasted key keeps the slot's
                    ' number.
                    strKeyNo = .Item(intObjectIndex).KeyNo
                    ' Each paste stores its own copy, so the copy list stays unchanged and can be
                    ' pasted again.
                    .Item(intObjectIndex) = objPasteData(intIndex).Copy
                    ' Refers to the object just stored, so the following changes apply to the
                    ' slot.
                    Dim objProgramKey As CProgramKey = .Item(intObjectIndex)

                    With objProgramKey
                        ' Pasted keys are always marked Appended, whatever flag the slot had before.
                        .EditFlag = EEditFlag.Appended
                        ' The copied key's number is replaced by the slot's number, both here and
                        ' in the address number of its S/MIME setting.
                        .KeyNo = strKeyNo
                        ' Keeps the S/MIME address number equal to the slot's key number.
                        .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strKeyNo  'G3依存

                        ' 貼付する宛先が、回線「受信のみ」の場合「なし」をセットする
                        ' 貼付された回線の設定が存在し、回線数が一本で、回線番号が被っている場合は、
                        ' 貼付された回線を「なし」に設定する
                        If objProgramKey.WhatIsMySendMode() = SendModeType.Fax Then

                            ' Line2
                            If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd Then
                                ' 機種が回線数複数をサポートしている場合
                                If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                                    ' 回線２が受信のみの場合
                                    If objProgramKey.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                                        ' For example, a key using "Line2" pasted on a device
                                        ' whose second line is set to "ReceiveOnly" is set to
                                        ' "None".
                                        objProgramKey.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If

                            ' Line3
                            If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd Then
                                ' 機種が回線数複数をサポートしている場合
                                If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") Then
                                    ' 回線３が受信のみの場合
                                    If objProgramKey.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") Then
                                        ' The same rule applies to the third line when the device
                                        ' supports it.
                                        objProgramKey.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If

                            ' Line4
                            If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th Then
                                ' 機種が回線数複数をサポートしている場合
                                If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") Then
                                    ' 回線４が受信のみの場合
                                    If objProgramKey.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                                        ' The same rule applies to the fourth line when the device
                                        ' supports it.
                                        objProgramKey.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If

                        End If
                    End With
                End With
                ' ADD 2009 / 04 / 15 FeliCa端末をDNNに挿入するとシステムエラーになる。 ---------------------------- END

                DispListViewItem(lstProgramKey.Items(intSearchIndex))
                ' The next search starts below this row, so each free row receives at most one
                ' key.
                i = intSearchIndex + 1                                          ' 次検索位置設定
            Next intIndex
            ' Counts are refreshed before the buttons are recomputed.
            GetDataCount()
            SetButtonsEnabled()
            lstProgramKey.Focus()
            ' The main view's tree is refreshed after the paste.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub

        ''' --------------------------------------------------
        ''' <summary>
        ''' 未登録項目検索
        ''' </summary>
        ''' <param name="intFirstListIndex"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/23	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
            ' -1 is returned when the start lies beyond the last row or no free row exists.
            Dim intListIndex As Integer = -1
            ' For example, after pasting into the last row the next start equals Items.Count and
            ' returns -1 at once.
            If intFirstListIndex > lstProgramKey.Items.Count - 1 Then
                Return intListIndex
            End If

            ' 一覧末まで未登録データの検索
            For i As Integer = intFirstListIndex To lstProgramKey.Items.Count - 1

                ' Rows are scanned in list order, so filtered-out slots are never paste targets.
                If Me.GetObject(GetObjectIndex(Me.lstProgramKey.Items.Item(i))).IsEntry = False Then
                    ' Returns the first free row's list position, not its collection index.
                    intListIndex = i
                    Exit For
                End If
            Next i

            Return intListIndex
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' コントロール操作
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/12	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub lstProgramKey_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' PerformClick does not raise Click on a disabled button, so double-clicking only
            ' opens the editor while edit is enabled.
            btnEdit_AcsD.PerformClick()
        End Sub

        Private Sub lstProgramKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ' Keyboard selection changes update the buttons.
            SetButtonsEnabled()
        End Sub

        Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            ' Mouse selection changes update the buttons.
            SetButtonsEnabled()
        End Sub

        Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
            ' Context menu items reuse the button handlers, so menu and button behave the same.
            btnCopy_Acs.PerformClick()
        End Sub

        Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
            ' Delete from the context menu runs the same confirmation and update steps as the
            ' button.
            btnDelete_Acs.PerformClick()
        End Sub

        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            ' Edit from the context menu runs the same single-row and multi-row paths as the
            ' button.
            btnEdit_AcsD.PerformClick()
        End Sub

        Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
            ' Paste from the context menu runs the same free-row search as the button.
            btnPaste_Acs.PerformClick()
        End Sub

        Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
            ' Search from the context menu opens the same dialog as the button.
            btnFind_AcsD.PerformClick()
        End Sub

#End Region

#Region "フィルター"

        ''--------------------------------------------------
        ''' <summary>
        ''' フィルタのチェック状態が変更された時に、その時点での設定を表示処理 
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2005/09/06	Created
        ''' </history>
        ''' --------------------------------------------------
        Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
            ' ItemCheck is raised before the checked state is applied, so the event args are
            ' passed on and the filter can use the new value before the list is rebuilt.
            myFilter.SetFilterItem(e)
            ' A full rebuild is needed because which rows exist depends on the filter; the
            ' selection is lost.
            DispListView()
        End Sub

#End Region

    End Class
End Namespace
