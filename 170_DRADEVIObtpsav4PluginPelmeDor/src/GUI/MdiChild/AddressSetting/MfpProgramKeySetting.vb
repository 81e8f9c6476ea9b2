' Shows the device's program keys in a filterable list and lets the user edit, delete, copy and
' paste them, keeping each key's edit flag in step with what changed. Each list row stores its
' collection index in Tag, and GetObject, GetObjectIndex and SelectedObject turn selected rows
' back into the live keys of m_DeviceInfo.DeviceData. After a change, the handlers refresh the
' affected rows, recount entries with GetDataCount, recompute button states with SetButtonsEnabled
' and update the tree. Edit flags are decided by comparing the edited key with a baseline that
' CreateOriginalInfo builds from DeviceDataB02. A private copy buffer links the copy and paste
' handlers to the paste-button check.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address.ProgramKey
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address.UserControl

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' View for one device's program keys. The m_DeviceInfo and m_ParameterInfo members it reads
    ''' everywhere come from AbstractMfpView, which the constructor fills before any local set-up
    ''' runs.
    ''' </summary>
    Public Class MfpProgramKeySetting
        Inherits AbstractMfpView

#Region "メンバー変数"

        ''' <summary>
        ''' Copy buffer shared by the copy and paste handlers, IsExistCopyData and
        ''' GetSelectedRowStatus. Its Count drives whether paste is offered and how many empty rows
        ''' a paste needs. It is replaced on every copy and on each Load, so it never outlives a
        ''' redisplay.
        ''' </summary>
        Private myProgramKeyCopyCollection As Device.Address.CProgramKeyCollection     'コピー,貼り付け用

        Private myMessageBox As CMessageBox
        Private myFilter As CFilter
        ''' <summary>
        ''' Captured once in myInit from the label's designer text, before DispEntryCount first
        ''' overwrites that label, so the unit suffix stays stable across recounts.
        ''' </summary>
        Private myItemUnit As String                      '単位
        ''' <summary>
        ''' Separator placed between the entry count and the total in the count label, giving text
        ''' such as "12 / 100" followed by myItemUnit.
        ''' </summary>
        Private mySpltUnit As String                      '単位

        ''' <summary>
        ''' Number of free slots as reported by DataCount. GetSelectedRowStatus compares the
        ''' selection against it to decide LimitOver.
        ''' </summary>
        Private myEmptyCount As Integer                              '空データ数
        ''' <summary>
        ''' Number of registered keys as reported by DataCount. When it is zero, SetButtonsEnabled
        ''' turns the find button off.
        ''' </summary>
        Private myEntryCount As Integer                              '登録済データ数

        ''' <summary>
        ''' Filled once by CreateSendModeList. The filter is initialised from it, and IsView reads
        ''' its last element to decide whether unregistered keys are shown.
        ''' </summary>
        Private mySendModeList() As String

#End Region

#Region "コンストラクタ"

        '--------------------------------------------------------------------------
        '　機能：コンストラクタ
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Public Sub New(ByVal _DeviceManagementInfo As psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
            ' The base constructor has to run first so that m_ParameterInfo and m_DeviceInfo
            ' exist. myInit runs after InitializeComponent because it uses designer controls such
            ' as clbSendModeFilter and lstProgramKey.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            'InitializeComponent() 呼び出しの後で初期化を追加します。

            myInit()

        End Sub

#End Region

        '#Region "初期化処理"

        '--------------------------------------------------------------------------
        '　機能：ListViewの初期化
        '  引数：なし
        '  戻値：なし
        '　機能説明：
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub myInit()

            ' The buffer starts empty, so IsExistCopyData reports no paste data until the first
            ' copy.
            myProgramKeyCopyCollection = New CProgramKeyCollection                  'コピー,貼り付け用
            myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)        'mod start 20080603
            ' The filter is bound to the send-mode checklist here, but it only becomes usable
            ' after Initialize below, which needs mySendModeList to be filled first.
            myFilter = New CFilter(clbSendModeFilter, m_ParameterInfo)

            CFormUtility.SetControlStyle(Me, ToolTip1)
            CFormUtility.SetResourceContext(Me, EditContextMenu)

            '宛先の種類の選択肢を設定する
            Utility.CProgramKey.CreateSendModeList(mySendModeList, _
                                           m_ParameterInfo, _
                                           "", _
                                           m_DeviceInfo)

            '一覧の初期化
            InitListView()

            'フィルターを初期化する
            myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)

            '件数設定の際、使用します。
            myItemUnit = Space(1) & lblProgramItemCount.Text

            ' The separator does not come from the designer; only the unit text is read from the
            ' label.
            mySpltUnit = Space(1) & "/" & Space(1)    'Add 2012/08/20 9535対応

            ' These handlers are wired in code rather than with Handles. Mouse and key release
            ' re-run SetButtonsEnabled after the selection changes, a double-click routes to edit,
            ' and a filter check rebuilds the list.
            AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck
            AddHandler lstProgramKey.MouseUp, AddressOf lstProgramKey_MouseUp
            AddHandler lstProgramKey.KeyUp, AddressOf lstProgramKey_KeyUp
            AddHandler lstProgramKey.DoubleClick, AddressOf lstProgramKey_DoubleClick

        End Sub

        '--------------------------------------------------------------------------
        '　機能：ListViewの初期化
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub InitListView()

            'listviewスタイル設定
            CFormUtility.SetListViewStyle(lstProgramKey, _
                                          EditContextMenu, _
                                          ctlIconList.Items, _
                                          True)

            ' Columns are built from ProgramKeyListColumn. DispListView and DispListViewItem walk
            ' the same collection later, so the column order set here is the order in which
            ' sub-items are filled.
            Utility.CProgramKey.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, _
                                         lstProgramKey)

        End Sub

        '#End Region

#Region "オブジェクトの表示メソッド"

        '--------------------------------------------------------------------------
        '　機能：アイテムの表示を制御する
        '  引数：なし
        '  戻値：ビューアクセス権限がある場合　True
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean

            ' Registered keys are filtered by their own send mode. Unregistered keys are all shown
            ' or all hidden together, depending on the check state of the final entry in
            ' mySendModeList.
            If objProgramKey.IsEntry Then
                Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
            Else
                'リストにNoneが含まれる可能性があるため、最後にNoneがあることを前提にする
                Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
            End If

        End Function

        '--------------------------------------------------------------------------
        '　機能:オブジェクトの情報をListView表示用の情報に変換する
        '  引数:なし
        '  戻値:変換された情報
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Function GetItemData(ByVal objProgramKey As CProgramKey, _
                                     ByVal intItemNo As Integer, _
                                     ByVal objAbbrCollection As CAbbrCollection, _
                                     ByVal objGroupAbbrCollection As CGroupAbbrCollection) _
                                          As String
            ' Maps an item number from the column configuration to cell text: 0 status, 1
            ' displayed key number, 2 name, 3 send-mode name, 4 phone or group. Any other item
            ' number yields an empty cell rather than an error.
            Select Case intItemNo
                Case 0   '状態
                    Return m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)
                Case 1   'キー
                    Return objProgramKey.DispKeyNo
                Case 2   '送信先名
                    Return objProgramKey.Name
                Case 3   '宛先の種類
                    ' The IsEntry flag is passed along, so the displayed send-mode name can differ
                    ' for unregistered keys even when their stored SendMode is the same.
                    Return m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode, objProgramKey.IsEntry)
                Case 4   '電話番号/グループ
                    Return m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo, objAbbrCollection, objGroupAbbrCollection)
                Case Else
                    Return ""
            End Select

        End Function

        '--------------------------------------------------------------------------
        ' 機能  : オブジェクトの情報をListView表示用の情報に変換する
        ' 引数  : なし
        ' 戻り値: なし
        ' 機能説明: 作成完了
        '--------------------------------------------------------------------------
        Public Sub DispListView()

            ' This method rebuilds the whole list from the collection. It is used on Load and
            ' whenever a filter check changes. Edits, deletes and pastes only refresh single rows
            ' through DispListViewItem.
            Me.Cursor = Cursors.WaitCursor

            Dim lstItem As ListViewItem
            Dim intNo As Integer
            Dim objProgramKey As CProgramKey

            With lstProgramKey
                ' BeginUpdate and EndUpdate suppress repainting while every row is cleared and
                ' re-added.
                .BeginUpdate()
                .Items.Clear()
                ' Clearing the sorter stops the ListView from re-sorting on each Add, so rows
                ' appear in collection order. GetSelectedRowStatus and the paste search rely on
                ' that order when they scan "rows below".
                .ListViewItemSorter = Nothing

                For Each objProgramKey In m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                    If Me.IsView(objProgramKey) Then
                        ' The first cell is always the status text (item 0), whatever entry 0 of
                        ' ProgramKeyListColumn holds. The icon comes from the key itself.
                        lstItem = .Items.Add(Me.GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection), _
                                             UCtlIconListAddress.GetImageIndex(objProgramKey))

                        With lstItem
                            ' The loop starts at column entry 1 and adds one sub-item only for
                            ' each visible column. For example, with five column entries and entry
                            ' 2 hidden, sub-items 1, 2 and 3 hold entries 1, 3 and 4.
                            For intNo = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                                If m_ParameterInfo.ProgramKeyListColumn(intNo).ColumnVisible Then
                                    .SubItems.Add(GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(intNo).ItemNo, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                                End If
                            Next intNo
                            ' The Tag is the collection index that GetObject uses later. A key
                            ' whose KeyNo is "5" gets Tag 4 and is looked up as
                            ' ProgramKeyCollection(4). KeyNo must convert with CInt, or the
                            ' rebuild throws.
                            .Tag = CInt(objProgramKey.KeyNo) - 1
                        End With

                    End If
                Next

                .EndUpdate()
            End With

            ' Clear drops the selection, so button states must be recomputed. SetButtonsEnabled
            ' runs before GetDataCount here, so the find button uses the count from the previous
            ' recount; Load counts first for this reason.
            SetButtonsEnabled()

            GetDataCount()

            Me.Cursor = Cursors.Default

        End Sub

        '--------------------------------------------------------------------------
        ' 機能  : ListView表示内容を更新する
        ' 引数  : なし
        ' 戻り値: なし
        ' 機能説明  : 作成完了
        '--------------------------------------------------------------------------
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

            Dim intNo As Integer
            Dim intSubItemNo As Integer
            ' The row is resolved back to its live key through the Tag set in DispListView.
            Dim objProgramKey As CProgramKey = Me.GetObject(GetObjectIndex(objListViewItem))

            With objListViewItem
                .ImageIndex = UCtlIconListAddress.GetImageIndex(objProgramKey)
                With .SubItems
                    '状態
                    intSubItemNo = 0
                    ' Only the cell text and icon are rewritten. The row is neither removed nor
                    ' re-filtered, so a row whose key no longer passes the filter stays visible
                    ' until the next DispListView.
                    .Item(intSubItemNo).Text = Me.GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)

                    For intNo = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                        If m_ParameterInfo.ProgramKeyListColumn(intNo).ColumnVisible Then
                            ' The sub-item index advances only for visible columns, mirroring the
                            ' loop in DispListView. The two loops must stay in step, or cells
                            ' would be written to the wrong column or past the existing sub-items.
                            intSubItemNo += 1
                            .Item(intSubItemNo).Text = Me.GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(intNo).ItemNo, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                        End If
                    Next
                End With
            End With

        End Sub

        '--------------------------------------------------------------------------
        ' 機能  : 再表示可能であればListViewの再表示
        ' 引数  : なし
        ' 戻り値: なし
        ' 説明  : 作成完了
        '--------------------------------------------------------------------------
        Public Sub ReDispListView()

            Dim intNo As Integer

            With lstProgramKey
                ' Refreshes the text of every row already in the list without rebuilding it, so
                ' neither the filter nor the set of rows changes.
                If .Items.Count > 0 Then
                    '件数が0より大きい場合に
                    For intNo = 0 To .Items.Count - 1
                        Me.DispListViewItem(.Items(intNo))
                    Next
                Else
                    '件数が0の場合に
                End If
            End With

        End Sub

#End Region

#Region "イベント"

        Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged



        End Sub

        Private Sub MfpProgramKeySetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            '再表示をするため、コピー処理はクリア
            myProgramKeyCopyCollection = New CProgramKeyCollection

            ' Counts are taken before DispListView so that its SetButtonsEnabled call sees the
            ' current myEntryCount when it sets the find button.
            GetDataCount()
            Me.DispListView()

        End Sub


#End Region

#Region "状態取得"

        '--------------------------------------------------------------------------
        '機能：状態に応じてボタンのEnabledを制御する
        '引数　：なし
        '戻り値：なし
        '機能説明　作成完了
        '      　　2012/10/09　追加　9954
        '--------------------------------------------------------------------------
        Public Sub SetButtonsEnabled()

            Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus       '選択行の数の情報
            Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus     '選択行より下の行の空データ数の情報
            Dim objDataExist As CParameterInfo.DataExistStatus          '選択行の登録状態
            Dim bolAllEdited As Boolean                                 '後始末のボタン　応答用
            Dim bolEnableEdit As Boolean                                '編集ボタン　応答用

            'Edit、Copy、Deleteボタンを制御
            'Pasteは常時制御
            With lstProgramKey

                ' Edit, delete, copy and paste states are decided by how many rows are selected.
                ' The find button is handled separately after the Select.
                Select Case .SelectedItems.Count
                    Case 0
                        'すべてのボタンがDisable

                        SetEnabledEditButton(False)
                        SetEnabledDeleteButton(False)
                        SetEnabledCopyButton(False)
                        SetEnabledPasteButton(False)

                    ' With exactly one row selected, the edit button follows the selected row's
                    ' editability unless the key is marked Deleted. Delete and copy need existing
                    ' data. Paste is considered only for a row without data.
                    Case 1
                        '編集は選択行によって可能かどうかが異なる
                        '複写、削除はデータが存在するときのみ可能
                        '貼り付けデータがある場合のみ可能

                        Call GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
                        ' SelectedObject cannot return Nothing here, because this branch is
                        ' reached only with one selected row.
                        Dim objProgramKey As CProgramKey = SelectedObject(0)

                        If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            'Remove状態
                            SetEnabledEditButton(False)
                        Else
                            SetEnabledEditButton(bolEnableEdit)
                        End If

                        ' For an existing key, copy also requires that the key is registered and
                        ' that the selection does not exceed myEmptyCount. Paste onto an existing
                        ' row is never offered.
                        If objProgramKey.IsExist Then
                            'データ存在する場合
                            '削除可能
                            SetEnabledDeleteButton(True)
                            '複写は、編集可能&&空欄数
                            SetEnabledCopyButton(bolAllEdited And Me.IsEmptyPastedData(objDataEmptyAll))
                            SetEnabledPasteButton(False)
                        Else
                            '空データの場合
                            '削除不可能
                            SetEnabledDeleteButton(False)
                            '複写は、不可能
                            SetEnabledCopyButton(False)
                            ' Paste onto an empty slot needs a non-empty copy buffer and enough
                            ' empty rows from the selected row to the end of the list (see
                            ' objDataEmptyUnder). For example, three buffered keys with only two
                            ' empty rows below give LimitOver and paste stays off.
                            If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                                'Remove状態
                                SetEnabledPasteButton(False)
                            Else
                                'コピーデータの存在をチェック
                                SetEnabledPasteButton(Me.IsExistCopyData(objDataEmptyUnder))
                            End If
                        End If

                    ' With several rows selected, edit requires every selected key to be
                    ' registered and to use an allowed send mode. Delete needs at least one
                    ' existing key. Paste is always off.
                    Case Else
                        '複数選択の場合

                        Call GetSelectedRowStatus(objDataEmptyAll, _
                                                  objDataEmptyUnder, _
                                                  objDataExist, _
                                                  bolAllEdited, _
                                                  bolEnableEdit)
                        '編集は選択行すべてが編集可能なら可能
                        SetEnabledEditButton(bolAllEdited And bolEnableEdit)
                        '削除は、登録データが一つでも選択されている場合は可能
                        SetEnabledDeleteButton(IsExistRegistedData(objDataExist))

                        '複写は、編集可能&&空欄数
                        SetEnabledCopyButton(bolAllEdited And Me.IsEmptyPastedData(objDataEmptyAll))
                        SetEnabledPasteButton(False)

                End Select

            End With

            ' Find is offered only while at least one key is registered, using the count from the
            ' most recent GetDataCount.
            If myEntryCount = 0 Then
                SetEnabledFindButton(False)
            Else
                SetEnabledFindButton(True)
            End If

        End Sub

        '--------------------------------------------------------------------------
        '機能：選択行内に空行が含まれているかを返す
        '引数　：objDataEmpty  情報を返す引数
        '戻り値：データ登録済み      ：TRUE
        '     ：単数の空データを含む：TRUE
        '        複数の空データを含む：FALSE
        '機能説明　作成完了
        '--------------------------------------------------------------------------
        Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean

            ' Turns the DataExistStatus from GetSelectedRowStatus into the delete-button state:
            ' ExistEntryData enables it and NoEntryData disables it.
            Select Case objDataExist
                Case CParameterInfo.DataExistStatus.NoEntryData
                    Return False
                Case CParameterInfo.DataExistStatus.ExistEntryData
                    Return True
            End Select

        End Function

        '--------------------------------------------------------------------------
        '機能：貼り付けができるかどうかを返す
        '引数　：objDataEmpty  情報を返す引数
        '戻り値：空行数が足りている場合　　　：TRUE
        '        空行数が足りていない場合     ：False
        '機能説明　作成完了
        '--------------------------------------------------------------------------
        Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

            ' Turns a DataEmptyStatus into a yes/no: Normal means there is room and LimitOver
            ' means there is not. It is used for both the copy check and the paste check.
            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True
            End Select

        End Function

        '--------------------------------------------------------------------------
        '機能：貼り付けデータがあるかどうかを検査する
        '引数　：なし
        '戻り値：貼り付けるデータがある場合→ True, 存在しない場合　→ False
        '機能説明　作成完了
        '--------------------------------------------------------------------------
        Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

            ' An empty buffer disables paste no matter how much room there is. Otherwise the room
            ' check on objDataEmptyUnder decides.
            If myProgramKeyCopyCollection.Count = 0 Then
                Return False
            Else
                Return Me.IsEmptyPastedData(objDataEmpty)
            End If

        End Function

        '--------------------------------------------------------------------------
        '機能：Editボタンのセット
        '引数：bolEnable                ：Trueのとき　 ：Editボタンがクリックされたときのみ処理される機能
        ' 　：bolEnable                ：Falseのとき　：Editボタンがクリックされても処理される機能
        '戻り値：なし
        '機能説明　作成完了
        '--------------------------------------------------------------------------
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)

            Me.btnEdit_AcsD.Enabled = blnEnabled
            Me.ctmEdit.Enabled = blnEnabled

            ' Each action is mirrored on three controls (the toolbar button, the list's context
            ' menu and the device view's main menu), so all three entry points stay enabled or
            ' disabled together. The other SetEnabled methods follow the same pattern.
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

        End Sub

        '--------------------------------------------------------------------------
        '機能：Deleteボタンセット
        '引数：なし
        '戻り値：なし
        '機能説明　作成完了
        '--------------------------------------------------------------------------
        Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)

            Me.btnDelete_Acs.Enabled = bEnabled
            Me.ctmDelete.Enabled = bEnabled

            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled

        End Sub

        '--------------------------------------------------------------------------
        '機能：　Copyボタンセット
        '引数：なし
        '戻り値：なし
        '機能説明　作成完了
        '--------------------------------------------------------------------------
        Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)

            Me.btnCopy_Acs.Enabled = bEnabled
            Me.ctmCopy.Enabled = bEnabled

            m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
        End Sub

        '--------------------------------------------------------------------------
        '機能：Pasteボタンセット
        '引数：なし
        '戻り値：なし
        '機能説明　作成完了
        '--------------------------------------------------------------------------
        Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)

            Me.btnPaste_Acs.Enabled = bEnabled
            Me.ctmPaste.Enabled = bEnabled

            m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
        End Sub

        '--------------------------------------------------------------------------
        '機能：Enabledボタンセット
        '引数：なし
        '戻り値：なし
        '機能説明　作成完了
        '--------------------------------------------------------------------------
        Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
            Me.btnFind_AcsD.Enabled = bEnabled
            Me.ctmSearch.Enabled = bEnabled

            m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
        End Sub

#End Region

#Region "状態を取得する汎用関数"

        '--------------------------------------------------------------------------
        '機能：選択行の状態を調べる
        '引数：objDataEmptyAll　　　　　　：返り値　すべて選択状態にある行の空データ状態         TRUE：上限
        '                                                                           FALSE：余裕は存在する
        '　　：objDataEmptyUnder　　　　　：返り値　選択された行より下のアイテムの空データ状態   TRUE：上限
        '                                                                           FALSE：余裕は存在する
        '　　：objDataExist               ：返り値　選択された行より下のアイテムのデータ存在状態   
        '　　：bolAllEdited               ：編集可能性状態
        '　　：bolEnableEdit　　　　　　　：返り値　すべて選択されている行が編集可能であるか
        '戻り値：なし
        '機能説明　作成完了
        '--------------------------------------------------------------------------
        Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                         ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                         ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                         ByRef bolAllEdited As Boolean, _
                                         ByRef bolEnableEdit As Boolean)

            Dim intNo As Integer
            Dim intNoOfEntry As Integer = 0
            Dim intEmpty As Integer = 0
            Dim intEmptyUnder As Integer = 0
            Dim intEnableEdit As Integer = 0
            Dim objProgramKey As CProgramKey

            '選択行の数の情報
            '選択行を編集可能かどうか情報
            For intNo = 0 To lstProgramKey.SelectedItems.Count - 1

                ' Gathers the statistics that SetButtonsEnabled needs in one pass over the
                ' selection. It must only be called with at least one row selected, because it
                ' reads SelectedIndices(0) further down.
                objProgramKey = SelectedObject(intNo)

                '編集可能数をカウント
                If objProgramKey.IsEntry Then
                    ' intNoOfEntry counts selected keys that are IsEntry. It becomes bolAllEdited
                    ' when it equals the selection size.
                    intNoOfEntry += 1
                End If

                ' 選択エントリ中の空行数をカウント
                If objProgramKey.IsExist Then
                    ' intEmpty counts selected keys whose IsExist is true. It feeds both the room
                    ' check against myEmptyCount and the delete decision.
                    intEmpty += 1
                End If

                ' A key counts as editable when its send mode passes IsEnableSendMode for this
                ' device. bolEnableEdit is true only if all selected keys pass.
                If m_ParameterInfo.IsEnableSendMode("", _
                                                    objProgramKey.SendConfiguration.AddressInfo.SendMode, _
                                                    m_DeviceInfo, _
                                                    SelectedObject(intNo)) Then
                    intEnableEdit += 1
                End If

                objProgramKey = Nothing

            Next intNo

            ' 空行が99個の時 OK
            ' 空行が100個の時 OK
            ' 空行が101個の時 LimitOver

            ' 選択エントリ中の空行数が空き数より多い場合、
            ' オーバー
            If intEmpty > myEmptyCount Then

                ' For example, with myEmptyCount 2 and three selected keys counted in intEmpty,
                ' the result is LimitOver and copy is disabled. With exactly 2 it stays Normal,
                ' because the test is strictly greater.
                objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
            Else
                objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
            End If

            '選択されている行数分の空行の確認
            If intEmpty = 0 Then
                ' Delete becomes possible as soon as one selected key exists. ExistEntryData does
                ' not mean that all selected keys exist.
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If

            If intNoOfEntry = lstProgramKey.SelectedItems.Count Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If

            '選択行より下の行の空データ数の情報
            For intNo = lstProgramKey.SelectedIndices(0) To lstProgramKey.Items.Count - 1
                ' Rows are scanned from the first selected row, inclusive, to the end of the list
                ' in its displayed order. Keys hidden by the filter are not in the list and so are
                ' never counted as room for a paste.
                If Not Me.GetObject(GetObjectIndex(lstProgramKey.Items(intNo))).IsExist Then
                    ' 空データ
                    intEmptyUnder += 1
                End If
            Next intNo

            ' Paste has room when the buffer holds no more keys than there are empty rows below.
            ' For example, a buffer of 2 with 2 empty rows is Normal, while a buffer of 3 is
            ' LimitOver.
            If myProgramKeyCopyCollection.Count > intEmptyUnder Then
                objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
            Else
                objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
            End If

            '選択した行がすべて編集可能かどうかをチェックする

            If intEnableEdit = lstProgramKey.SelectedItems.Count Then
                bolEnableEdit = True
            Else
                bolEnableEdit = False
            End If

        End Sub

#End Region

#Region "オブジェクト取得用ユーティリティメソッド"

        '--------------------------------------------------------------------------
        '機能：オブジェクトコレクションからオブジェクトを取得する
        '引数：なし
        '戻り値：なし
        '機能説明：作成完了
        '--------------------------------------------------------------------------
        Private Property GetObject(ByVal intObjectIndex As Integer) As CProgramKey
            Get
                ' Reads from and writes into the live DeviceData collection, not DeviceDataB02.
                ' Assigning through the setter replaces the key object stored at that index.
                Return m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex)
            End Get
            Set(ByVal Value As CProgramKey)
                m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex) = Value
            End Set
        End Property

        '--------------------------------------------------------------------------
        '機能：オブジェクト格納インデックスを取得する
        '引数：intListViewItem オブジェクトインデックス
        '戻り値：オブジェクト格納インデックス
        '機能説明：作成完了
        '--------------------------------------------------------------------------
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
            ' The Tag stored in DispListView is returned as the collection index, relying on
            ' implicit conversion from Object to Integer.
            Return intListViewItem.Tag
        End Function

        '--------------------------------------------------------------------------
        '機能：選択オブジェクトコレクションからオブジェクトを取得する
        '引数：intListViewItem Listviewの行数
        '戻り値：オブジェクト格納インデックス
        '機能説明：作成完了
        '--------------------------------------------------------------------------
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey
            '選択オブジェクトを取得する
            Dim intListIndex As Integer = SelectedObjectIndex(intSelectedIndex)
            ' Returns Nothing when no row is selected. An index at or past the selection count
            ' still throws from the ListView's selected-items collection.
            If intListIndex < 0 Then Return Nothing
            Return Me.GetObject(intListIndex)
        End Function

        '--------------------------------------------------------------------------
        '機能：　選択オブジェクトコレクションからオブジェクトを取得する
        '引数：intSelectedIndex Listviewの行数
        '戻り値：ListView行数
        '機能説明：作成完了
        '--------------------------------------------------------------------------
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            '選択オブジェクトを取得する
            If lstProgramKey.SelectedItems.Count = 0 Then Return -1
            ' Returns -1 instead of throwing when nothing is selected, which lets SelectedObject
            ' return Nothing.
            Return GetObjectIndex(lstProgramKey.SelectedItems(intSelectedIndex))
        End Function

#End Region

#Region "件数情報メソッド"

        '--------------------------------------------------------------------------
        '機能：
        '      件数表示
        '      空行数をセットする
        '      エントリ数をセットする
        '      空き数の表示を行う
        '引数：なし
        '戻り値：なし
        '機能説明：作成完了
        '--------------------------------------------------------------------------
        Public Sub GetDataCount()

            ' myEntryCount and myEmptyCount are handed to DataCount as its outputs. The third
            ' count it reports is not used in this view.
            Dim intSpeedDialCount As Integer

            'エントリー件数
            Utility.CProgramKey.DataCount(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, _
                                  myEntryCount, _
                                  myEmptyCount, _
                                  intSpeedDialCount)
            DispEntryCount(myEntryCount)

        End Sub

        '--------------------------------------------------------------------------
        '機能：エントリー数を表示する
        '      件数表示
        '引数：intPointIndex     エントリー数
        '戻り値：なし
        '機能説明：作成完了
        '--------------------------------------------------------------------------
        Private Sub DispEntryCount(ByVal intEntryCount As Integer)

            ' The label shows registered keys against the size of the whole collection, not
            ' against the filtered row count. For example, 12 registered keys out of 100 slots
            ' read "12 / 100" plus the unit suffix.
            lblProgramItemCount.Text = intEntryCount.ToString & mySpltUnit & _
                                       m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count & myItemUnit

        End Sub

#End Region

#Region "検索"

        '--------------------------------------------------------------------------
        '　機能：検索
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '  2014/06/12　 検索機能の修整_番号5_0614_0616
        '--------------------------------------------------------------------------
        Private Sub btnFind_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click

            ' The search dialog works directly on lstProgramKey, so it searches only the rows the
            ' current filter shows.
            Dim objFindKey As New FFindKeyWord(m_ParameterInfo.MessageBoxTitle, _
                                               m_ParameterInfo.HelpFolderPath, _
                                               lstProgramKey, _
                                               m_ParameterInfo.GetFindColumn(0, _
                                                                             m_ParameterInfo.ProgramKeyListColumn), _
                                               m_ParameterInfo.GetFindColumn(2, _
                                                                             m_ParameterInfo.ProgramKeyListColumn), _
                                               "")   'Mod 2014/06/12 検索機能の修整_番号5_0614_0616

            With objFindKey
                ' The last search word is carried in and written back through m_ParameterInfo, so
                ' the next search dialog opens with it.
                .FindWord = m_ParameterInfo.FindKeyWord
                .ShowDialog()
                m_ParameterInfo.FindKeyWord = .FindWord

                .Dispose()
            End With

            ' The search dialog may change the list's selection, so button states are recomputed
            ' after it closes.
            SetButtonsEnabled()

        End Sub

#End Region

#Region "編集"

#Region "編集判定"

        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey
            ' DeviceDataB02 holds the key as it was before editing, indexed the same way as the
            ' live collection, and serves as the reference for edit flags.
            Return m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection(intIndex)
        End Function

        Private Function CreateOriginalInfo(ByVal intIndex As Integer, ByVal objEditProgramKey As CProgramKey) As CProgramKey
            Dim objProgramKey As CProgramKey

            ' Builds the baseline that an edited key is compared with. If the original key was
            ' NotRegistered, the baseline is the edited key reset to defaults and flagged
            ' NotRegistered, so any non-default content counts as a change and the key becomes
            ' Appended.
            Select Case GetOriginalInfo(intIndex).EditFlag
                Case CEnumDefine.EEditFlag.NotRegistered

                    '編集対象のコピーを作成する
                    objProgramKey = objEditProgramKey.Copy()

                    'コピー先をデフォルト値に設定する
                    Utility.CProgramKey.SettingDefault(objProgramKey)

                    'フラグはサーバー登録状態に戻す
                    objProgramKey.EditFlag = CEnumDefine.EEditFlag.NotRegistered

                    Return objProgramKey

                ' If the original was Registered but the edited key is currently Deleted, the
                ' baseline is a defaulted copy flagged Registered. Re-filling a deleted slot is
                ' therefore judged against an empty key, and a changed result becomes Modified.
                Case CEnumDefine.EEditFlag.Registered

                    '編集対象のフラグが活性化である場合
                    If objEditProgramKey.EditFlag = CEnumDefine.EEditFlag.Deleted _
                    Then

                        '編集対象のコピーを作成する
                        objProgramKey = objEditProgramKey.Copy()

                        'コピー先をデフォルト値に設定する
                        Utility.CProgramKey.SettingDefault(objProgramKey)

                        objProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered

                        Return objProgramKey

                    Else
                        '元データを返す
                        Return Me.GetOriginalInfo(intIndex).Copy
                    End If

                ' In every other case, including Registered keys that were not deleted, the
                ' baseline is a copy of the original key, so undoing all changes restores its
                ' original flag.
                Case Else
                    Return Me.GetOriginalInfo(intIndex).Copy
            End Select

        End Function

#End Region

        '--------------------------------------------------------------------------
        '　機能：編集
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '  '--------------------------------------------------------------------------
        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

            ' The single-edit dialog is created before the selection count is checked. Both
            ' branches dispose it.
            Dim oProgramKeySetting As FSingleEdit = _
                    New FSingleEdit( _
                                m_ParameterInfo, m_DeviceInfo)

            Dim oEditFlag As CEnumDefine.EEditFlag
            Dim intCount As Integer
            Dim intIndex As Integer = SelectedObjectIndex(0)
            Dim oFRefer As FSelectReferMulti

            Dim intSelectIndex As Integer
            Dim aryIndex() As Integer
            Dim intListIndex As Integer
            Dim strUseRefer As String
            Dim strUpReferPossibleLevel As String
            Dim objProgramKey As CProgramKey
            Dim objOldProgramKey As CProgramKey

            If (lstProgramKey.SelectedItems.Count = 1) Then

                intCount = 0
                ' An empty slot first goes through the send-mode selection dialog. Cancelling it
                ' sets intCount to -1, which skips the edit dialog entirely, while OK passes the
                ' prepared key on to the edit dialog.
                If SelectedObject(0).IsExist = False Then
                    Dim oFSelectMode As FSelectMode = New FSelectMode(m_ParameterInfo, m_DeviceInfo)

                    With oFSelectMode
                        .EditProgramKey = GetObject(intIndex).Copy

                        '選択データ設定
                        If .ShowDialog() = DialogResult.OK Then
                            intCount = 1

                            ' 編集データの設定
                            oProgramKeySetting.EditProgramKey = .EditProgramKey
                        Else
                            intCount = -1
                        End If

                        .Dispose()

                    End With
                End If

                ' intCount 0 means the key already existed, so the edit dialog starts from a copy
                ' of the live key. The live key itself is not touched unless the user confirms.
                If intCount > -1 Then
                    With oProgramKeySetting

                        If intCount = 0 Then

                            .EditProgramKey = GetObject(intIndex).Copy
                        End If

                        ' The baseline is built from the key as it enters the dialog. For an empty
                        ' slot, that is the key prepared by the send-mode dialog.
                        objOldProgramKey = CreateOriginalInfo(intIndex, .EditProgramKey)
                        .OriginalProgramKey = objOldProgramKey

                        If .ShowDialog() = DialogResult.OK Then
                            'Frefer画面から戻るため一度代入する。
                            '元データのフラグを取得しておく。
                            oEditFlag = objOldProgramKey.EditFlag

                            ' When the referral mode is unchanged, the field that mode does not
                            ' use is copied from the baseline. For example, with "Group" the level
                            ' is copied back, so a leftover level value does not make Equals
                            ' report a change.
                            If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objOldProgramKey.ReferLicence.UseReferLicence) Then
                                If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
                                    .EditProgramKey.ReferLicence.ReferPossibleLevel = objOldProgramKey.ReferLicence.ReferPossibleLevel
                                ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
                                    .EditProgramKey.ReferLicence.ReferGroupNo = objOldProgramKey.ReferLicence.ReferGroupNo
                                End If
                            End If

                            ' An edit that ends up equal to the baseline takes back the baseline's
                            ' flag. A real change turns Registered into Modified and NotRegistered
                            ' into Appended, and any other baseline flag leaves the flag the
                            ' dialog produced.
                            If .EditProgramKey.Equals(objOldProgramKey) Then
                                'すべて比較して変更がない場合は、
                                '編集データのフラグを元データのフラグにしておく。
                                .EditProgramKey.EditFlag() = oEditFlag
                            Else
                                Select Case oEditFlag
                                    Case CEnumDefine.EEditFlag.Registered
                                        'Removed→Add→Changeに戻った場合はフラグを編集に設定
                                        .EditProgramKey.EditFlag() = CEnumDefine.EEditFlag.Modified
                                    Case CEnumDefine.EEditFlag.NotRegistered
                                        'サーバー登録データの場合はフラグを編集に設定
                                        .EditProgramKey.EditFlag() = CEnumDefine.EEditFlag.Appended
                                End Select
                            End If

                            'データの格納
                            GetObject(intIndex) = .EditProgramKey

                            ' The count is recomputed before the buttons, because
                            ' SetButtonsEnabled below reads myEntryCount and myEmptyCount.
                            GetDataCount()
                            'リスト表示
                            DispListViewItem(lstProgramKey.SelectedItems(0))
                        End If
                    End With
                End If

                SetButtonsEnabled()
                oProgramKeySetting.Dispose()

                lstProgramKey.Focus()

                'MOD Start 2016/11/07 共通機能追加
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)    'ツリーの更新

                '選択の数によって処理を分岐する
            ElseIf (lstProgramKey.SelectedItems.Count > 1) Then

                ' In the multi-select path, only referral settings are edited, through a separate
                ' dialog, so the single-edit dialog is disposed unused.
                oProgramKeySetting.Dispose()

                '選択データ参照
                strUseRefer = Me.GetRefer()

                ' aryIndex records the collection index of each selected row as the loop runs.
                ReDim aryIndex(lstProgramKey.SelectedItems.Count - 1)

                'グループ・レベルの取得
                strUpReferPossibleLevel = GetReferPossibleLevel(strUseRefer)

                oFRefer = Nothing
                ' The dialog is seeded with the referral mode and value shared by all selected
                ' keys. An empty string is passed when the keys disagree, as worked out by
                ' GetRefer and GetReferPossibleLevel.
                oFRefer = New FSelectReferMulti(m_DeviceInfo, _
                                                strUseRefer, _
                                                strUpReferPossibleLevel, _
                                                m_ParameterInfo)
                oFRefer.IsGroupEdit = False

                Try
                    If oFRefer.ShowDialog() = DialogResult.OK Then
                        'データ数分繰り返し
                        For intSelectIndex = 0 To lstProgramKey.SelectedItems.Count - 1
                            ' The key obtained here is the live collection object, not a copy, so
                            ' the referral changes below apply to it directly. The baseline is
                            ' taken first, before those changes.
                            objProgramKey = Me.SelectedObject(intSelectIndex)
                            intListIndex = Me.SelectedObjectIndex(intSelectIndex)

                            aryIndex(intSelectIndex) = intListIndex

                            ' CreateOriginalInfo is called while objProgramKey still holds its
                            ' pre-dialog values. For a Deleted key it returns a defaulted copy, so
                            ' comparing against it after the edit reflects only this dialog's
                            ' change.
                            objOldProgramKey = Me.CreateOriginalInfo(intListIndex, _
                                                                     objProgramKey)

                            With objProgramKey
                                .ReferLicence.UseReferLicence = oFRefer.UseReferLicence
                                ' Only the value that matches the chosen mode is overwritten; the
                                ' other field keeps its old value. This differs from the single
                                ' edit, which copies the unused field from the baseline.
                                If .ReferLicence.UseReferLicence = "Level" Then
                                    .ReferLicence.ReferPossibleLevel = oFRefer.ReferPossibleLevel
                                ElseIf .ReferLicence.UseReferLicence = "Group" Then
                                    .ReferLicence.ReferGroupNo = oFRefer.ReferGroupNo
                                End If
                            End With

                            'Frefer画面から戻るため一度代入する。
                            '元データのフラグを取得しておく。

                            oEditFlag = objOldProgramKey.EditFlag

                            ' Flags follow the same rule as the single edit: unchanged keys revert
                            ' to the baseline flag, and changed Registered or NotRegistered keys
                            ' become Modified or Appended.
                            If objProgramKey.Equals(objOldProgramKey) Then
                                'すべて比較して変更がない場合は、
                                '編集データのフラグを元データのフラグにしておく。
                                objProgramKey.EditFlag = oEditFlag
                            Else
                                Select Case oEditFlag
                                    Case CEnumDefine.EEditFlag.Registered
                                        'Removed→Add→Changeに戻った場合はフラグを編集に設定
                                        objProgramKey.EditFlag() = CEnumDefine.EEditFlag.Modified
                                    Case CEnumDefine.EEditFlag.NotRegistered
                                        'サーバー登録データの場合はフラグを編集に設定
                                        objProgramKey.EditFlag() = CEnumDefine.EEditFlag.Appended
                                End Select

                            End If

                            ' This writes back the same live object. Row intSelectIndex of the
                            ' selection is then refreshed, relying on the selection order matching
                            ' the order used to fetch the keys above.
                            Me.GetObject(intListIndex) = objProgramKey

                            'リスト表示
                            DispListViewItem(lstProgramKey.SelectedItems(intSelectIndex))
                        Next

                        'データ数の更新
                        GetDataCount()

                    End If

                    SetButtonsEnabled()     '状態をチェック

                Finally

                    ' The Finally block releases the referral dialog even when applying the
                    ' changes throws. The tree update after the Try still runs only on normal
                    ' exit.
                    oFRefer.Dispose()
                    oFRefer = Nothing

                End Try

                'フォーカスをListViewに渡します
                lstProgramKey.Focus()

                'MOD Start 2016/11/07 共通機能追加
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)    'ツリーの更新

            End If
        End Sub

        '--------------------------------------------------------------------------
        '　機能：参照可能の情報を取得する
        '  引数：なし
        '  戻値：なし
        '  作成完了
        '--------------------------------------------------------------------------
        Private Function GetRefer() As String
            Dim intCount As Integer
            Dim objSender As CProgramKey
            Dim strRefer As String = ""

            ' 初期値（取得値と一致するもの）を設定
            intCount = 0
            objSender = SelectedObject(intCount)
            ' The first selected key's referral mode is the candidate. An empty mode is returned
            ' at once, and any later key with a different mode also yields an empty string. For
            ' example, modes "Level", "Level" and "Group" give an empty result.
            strRefer = objSender.ReferLicence.UseReferLicence

            ' 選択されている行スキャンして判定
            If strRefer = "" Then
                Return strRefer
            End If

            ' The loop starts at 1 because the first selected key already supplied the candidate.
            For intCount = 1 To lstProgramKey.SelectedItems.Count - 1
                objSender = SelectedObject(intCount)

                If strRefer <> objSender.ReferLicence.UseReferLicence Then
                    strRefer = ""
                    Exit For
                End If
            Next

            Return strRefer
        End Function

        '--------------------------------------------------------------------------
        '　機能：参照可能グループの情報を取得する
        '  引数：なし
        '  戻値：なし
        '  作成完了
        '--------------------------------------------------------------------------
        Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
            Dim intCount As Integer
            Dim objSender As CProgramKey
            Dim strReferGroup As String = ""

            ' With no common mode, there is no common value to report either.
            If strTargetRefer = "" Then
                Return strReferGroup
            End If

            ' 初期値（取得値と一致するもの）を設定
            intCount = 0
            objSender = SelectedObject(intCount)
            ' The mode decides which field is compared: the possible level for "Level" and the
            ' group number otherwise. The first mismatch yields an empty string, and otherwise the
            ' value shared by all selected keys is returned.
            If strTargetRefer = "Level" Then
                strReferGroup = objSender.ReferLicence.ReferPossibleLevel
            Else
                strReferGroup = objSender.ReferLicence.ReferGroupNo
            End If

            ' 選択されている行スキャンして判定
            For intCount = 1 To lstProgramKey.SelectedItems.Count - 1
                objSender = SelectedObject(intCount)
                If strTargetRefer = "Level" Then
                    If strReferGroup = objSender.ReferLicence.ReferPossibleLevel Then
                        Continue For
                    Else
                        strReferGroup = ""
                        Exit For
                    End If
                Else
                    If strReferGroup = objSender.ReferLicence.ReferGroupNo Then
                        Continue For
                    Else
                        strReferGroup = ""
                        Exit For
                    End If
                End If
            Next

            Return strReferGroup
        End Function

#End Region

#Region "削除"

        '--------------------------------------------------------------------------
        ' 機能  : 削除ボタン押下処理
        ' 引数  : なし
        ' 戻り値: なし
        ' 機能説明
        '   作成完了
        '--------------------------------------------------------------------------
        Private Sub btnDelete_Acs_Click(ByVal objSender As Object, ByVal objE As EventArgs) Handles btnDelete_Acs.Click

            Dim intDeleteIndex As Integer
            Dim objProgramKey As CProgramKey

            '選択されたところを削除確認する
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

                'データ数分繰り返し
                For intDeleteIndex = 0 To lstProgramKey.SelectedItems.Count - 1

                    ' Deletion works on the live keys in place, and only after the Yes answer.
                    ' Answering No changes nothing.
                    objProgramKey = Me.SelectedObject(intDeleteIndex)

                    With objProgramKey
                        ' Modified and Registered become Deleted. Appended, OnError and
                        ' OnErrorDuplicate fall back to NotRegistered. NotRegistered and Deleted
                        ' keep their flag, so deleting an already empty slot again changes no flag.
                        Select Case .EditFlag
                            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                .EditFlag = CEnumDefine.EEditFlag.Deleted

                            Case CEnumDefine.EEditFlag.Appended
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered

                            Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        End Select

                        ' Every selected key is cleared the same way whatever its flag, so the
                        ' list shows the slot as empty after the refresh below.
                        .Name = ""
                        .SendConfiguration.AddressInfo.SendMode = "None"

                        Utility.CProgramKey.SettingDefault(objProgramKey)

                    End With

                    'リスト表示
                    DispListViewItem(lstProgramKey.SelectedItems(intDeleteIndex))

                Next

                'データ数の更新
                GetDataCount()
                ' Rows are refreshed in place and not removed, so deleted keys stay listed until
                ' the next full rebuild.
                SetButtonsEnabled()

                'フォーカスをListViewに渡します
                lstProgramKey.Focus()

                'MOD Start 2016/11/07 共通機能追加
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)    'ツリーの更新

            End If

        End Sub

#End Region

#Region "コピー"

        '--------------------------------------------------------------------------
        '　機能：選択エントリーコピー
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub btnCopy_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click

            Dim intIndex As Integer

            ' Each copy starts a new buffer, so keys from an earlier copy are never mixed with
            ' this one.
            myProgramKeyCopyCollection = New Device.Address.CProgramKeyCollection

            For intIndex = 0 To lstProgramKey.SelectedItems.Count - 1

                Dim objProgramKey As CProgramKey = SelectedObject(intIndex).Copy
                ' The buffered copy gets group number "1" wherever the source had "0". The source
                ' key in the collection keeps its value.
                If (objProgramKey.ReferLicence.ReferGroupNo = "0") Then
                    objProgramKey.ReferLicence.ReferGroupNo = "1"
                End If

                '登録済であるか（空行でないか）のチェックを行う
                If objProgramKey.IsEntry Then
                    ' Only registered keys are buffered. For example, copying three selected rows
                    ' of which one is empty stores two keys.
                    myProgramKeyCopyCollection.Add(objProgramKey)
                End If

            Next

        End Sub

#End Region

#Region "貼り付け"

        '--------------------------------------------------------------------------
        '　機能：貼付け処理
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub btnPaste_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

            ' Paste can also be reached through the context menu and the main menu, so an empty
            ' buffer is reported here instead of being assumed impossible.
            If myProgramKeyCopyCollection.Count = 0 Then
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Exit Sub
            End If

            Dim intCount As Integer                    '貼り付け選択データ数
            Dim intListIndex As Integer
            Dim intObjectIndex As Integer
            ' Pasting starts at the first selected row, inclusive, and moves down the list in its
            ' displayed order.
            Dim intStartInd As Integer = lstProgramKey.SelectedIndices(0)
            '貼画有効データ取得
            Dim objProgramKeyPaste As Device.Address.CProgramKeyCollection
            ' GetPasteEnableData returns the subset of buffered keys that can be pasted on this
            ' device. If it is smaller than the buffer, the user confirms whether to continue with
            ' the reduced set, and answering No cancels the whole paste.
            objProgramKeyPaste = Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, _
                                                                m_DeviceInfo, _
                                                                m_ParameterInfo)

            '有効・無効が存在するかチェック
            If objProgramKeyPaste.Count <> myProgramKeyCopyCollection.Count Then
                '開始行から貼り付け可能エントリー数分
                If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                    Exit Sub
                End If
            End If

            '始点から全てのダブり項目をチェック
            For intCount = 0 To objProgramKeyPaste.Count - 1

                '空欄を取得する
                intListIndex = SearchPasteItemByList(intStartInd)

                ' Running out of empty rows ends the paste quietly. Buffered keys beyond the last
                ' empty row are dropped without a message.
                If intListIndex < 0 Then
                    Exit For
                End If

                With m_DeviceInfo.DeviceData.Address.ProgramKeyCollection

                    ' The list row is turned into a collection index through its Tag, so
                    ' filtered-out slots are never written.
                    intObjectIndex = Me.GetObjectIndex(lstProgramKey.Items(intListIndex))

                    '空欄にデータを格納する
                    Dim strKeyNo As String = .Item(intObjectIndex).KeyNo

                    ' The slot receives a copy of the buffered key, but keeps its own KeyNo, which
                    ' is also written into the S/MIME address number. This keeps the key's
                    ' numbering tied to the slot rather than to the source.
                    .Item(intObjectIndex) = objProgramKeyPaste(intCount).Copy
                    With .Item(intObjectIndex)
                        ' A pasted key is always marked Appended, whatever the flag of the source
                        ' key.
                        .EditFlag = CEnumDefine.EEditFlag.Appended
                        .KeyNo = strKeyNo

                        'SMIME
                        .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strKeyNo

                        If .WhatIsMySendMode = CEnumDefine.SendModeType.Fax Then
                            '2回線目
                            If (m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd = True) Then
                                If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                                    If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If
                            '3回線目
                            If (m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd = True) Then
                                If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") Then
                                    If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If
                            '4回線目
                            If (m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th = True) Then
                                If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") Then
                                    If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If

                        End If
                    End With
                End With

                'リスト表示
                Me.DispListViewItem(lstProgramKey.Items(intListIndex))

                '次の行の設定
                intStartInd = intListIndex + 1

            Next

            'データ数の更新
            Me.GetDataCount()
            ' Counts are refreshed before the buttons, because the newly filled slots change
            ' myEntryCount and myEmptyCount.
            Me.SetButtonsEnabled()

            'フォーカスをListViewに渡します
            lstProgramKey.Focus()

            'MOD Start 2016/11/07 共通機能追加
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)    'ツリーの更新

        End Sub

        '--------------------------------------------------------------------------
        '　機能：貼り付け可能リストインデックス取得
        '  引数：intFirstListIndex　検索開始行
        '  戻値：先頭空行のリスト行
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer

            Dim intIndex As Integer
            Dim intNo As Integer = -1

            With lstProgramKey
                '指定件数以内に取得データより空きがあるか

                '検索開始件数が考えられる最大件数を上回っていたら空白データは無いのでスキップ
                If intFirstListIndex <= .Items.Count - 1 Then
                    ' The first row at or after the start whose key is not IsEntry is returned.
                    ' The result is -1 when the start is beyond the last row or no such row
                    ' exists.
                    For intIndex = intFirstListIndex To .Items.Count - 1
                        If Not Me.GetObject(GetObjectIndex(.Items(intIndex))).IsEntry Then
                            intNo = intIndex
                            Exit For
                        End If
                    Next
                End If
            End With

            ' The result is a ListView row index, not a collection index. Callers convert it with
            ' GetObjectIndex.
            Return intNo

        End Function

#End Region

#Region "その他"

        '--------------------------------------------------------------------------
        '　機能：ListViewのItemをDoubleClickが発生した場合
        '  引数：objSender  イベントソース
        '        e          イベントパラメータ
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub lstProgramKey_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

            ' A double-click goes through the edit button, so it follows the same selection-count
            ' branching as a click. PerformClick raises Click only when the button can be
            ' selected, so a disabled edit button makes the double-click do nothing.
            btnEdit_AcsD.PerformClick()

        End Sub

        '--------------------------------------------------------------------------
        ' 機能  : キー押下に対する処理
        ' 引数  : なし
        ' 戻り値: なし
        ' 機能説明
        '   作成完了
        '--------------------------------------------------------------------------
        Private Sub lstProgramKey_KeyUp(ByVal objSender As Object, ByVal objE As KeyEventArgs)

            ' Keyboard navigation changes the selection without a mouse event, so the button
            ' states are recomputed here too.
            Me.SetButtonsEnabled()

        End Sub

        '--------------------------------------------------------------------------
        '　機能：マウスボタンが上がった場合
        '  引数：objSender  イベントソース
        '        e          イベントパラメータ
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            ' Mouse selection changes are picked up on release, after the ListView has updated its
            ' selected items.
            SetButtonsEnabled()

        End Sub

        '--------------------------------------------------------------------------
        '　機能：コピー処理
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click

            'コピー処理を呼び出す
            Me.btnCopy_Acs.PerformClick()

        End Sub

        '--------------------------------------------------------------------------
        '　機能：削除処理
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click

            '削除処理を呼び出す
            Me.btnDelete_Acs.PerformClick()

        End Sub

        '--------------------------------------------------------------------------
        '　機能：編集処理
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click

            '編集処理を呼び出す
            Me.btnEdit_AcsD.PerformClick()

        End Sub

        '--------------------------------------------------------------------------
        '　機能：貼り付け処理
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click

            '貼り付け処理を呼び出す
            Me.btnPaste_Acs.PerformClick()

        End Sub

        '--------------------------------------------------------------------------
        '　機能：検索処理
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click

            ' The context-menu items all route through the toolbar buttons' PerformClick, so each
            ' action has a single implementation and obeys the button's enabled state.
            Me.btnFind_AcsD.PerformClick()

        End Sub

        '--------------------------------------------------------------------------
        '　機能：フィルター用チェックボックス状態変化時にアイコンを変更する
        '  引数：なし
        '  戻値：なし
        '　機能説明
        '  作成完了
        '--------------------------------------------------------------------------
        Private Sub clbSendModeFilter_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

            ' ItemCheck fires before the checklist stores the new state, so the event arguments
            ' are passed to the filter, which receives the pending value. The list is then rebuilt
            ' from the collection under the new filter.
            myFilter.SetFilterItem(e)

            'リスト表示
            DispListView()
        End Sub

#End Region

    End Class

End Namespace
