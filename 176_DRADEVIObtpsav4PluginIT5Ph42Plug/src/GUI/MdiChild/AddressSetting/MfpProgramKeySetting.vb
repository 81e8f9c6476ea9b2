' Lists a device's program keys in a list view, filtered by send-mode checkboxes, and lets the
' user edit, delete, copy and paste them. Each change marks the key's EditFlag by comparing it
' with a baseline taken from DeviceDataB02. Each list row's Tag holds an index into
' ProgramKeyCollection, and GetObjectIndex and GetObject use that index to map a row back to its
' key. GetDataCount refreshes the myEntryCount and myEmptyCount fields, which SetButtonsEnabled
' and GetSelectedRowStatus read. Edit, delete and paste recount and refresh the buttons before
' updating the navigation tree. Copy fills a private clipboard collection, and paste puts its
' items into unentered rows from the first selected row downward.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.ProgramKey
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' Works only on m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, in place. The clipboard
''' collection holds copies, so copying takes no shared references into the device data.
''' </summary>
Public Class MfpProgramKeySetting
    Inherits AbstractMfpView

    ' オブジェクト保持
    Private myProgramKeyCopyCollection As CProgramKeyCollection
    ''' <summary>
    ''' Shows confirmations and errors under the title from m_ParameterInfo. Delete and paste check
    ''' the Yes/No results it returns before they change any data.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Wraps clbSendModeFilter. IsView asks it whether a send mode is checked, and the ItemCheck
    ''' handler passes it each checkbox change.
    ''' </summary>
    Private myFilter As CFilter

    ' データカウント用
    Private myItemUnit As String
    ''' <summary>
    ''' Separator placed between the entry count and the collection size in lblProgramItemCount.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Third count from Utility.CProgramKey.DataCount. GetSelectedRowStatus reports LimitOver when
    ''' more selected rows hold data than this number.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Second count from Utility.CProgramKey.DataCount. It is shown in the count label, and the
    ''' Find button is disabled while it is zero.
    ''' </summary>
    Private myEntryCount As Integer

    ' 送信モード一覧
    Private mySendModeList() As String

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As v4.DataObjectV613.CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' myInit reads m_ParameterInfo and m_DeviceInfo and touches designer controls, so it runs
        ' only after the base constructor and InitializeComponent.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        Me.InitializeComponent()

        myInit()

    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ' オブジェクトの生成
        myProgramKeyCopyCollection = New CProgramKeyCollection
        ' Created before any handler is attached, because delete and paste use it for their
        ' prompts.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        ' The filter is bound to the checked list box here but gets its items only later, from
        ' Initialize, once mySendModeList has been built.
        myFilter = New CFilter(Me.clbSendModeFilter, m_ParameterInfo)

        ' コントロール初期設定
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        ' Attaches EditContextMenu, whose items are the ctm* entries enabled and disabled
        ' alongside the buttons.
        CFormUtility.SetResourceContext(Me, Me.EditContextMenu)

        ' 送信モード一覧の設定
        Utility.CProgramKey.CreateSendModeList(mySendModeList, m_ParameterInfo, "", m_DeviceInfo)

        ' リストビューの初期設定
        Me.InitListView()

        ' フィルター初期設定(送信モード) チェックボックスを設定するため、リストを作成した後
        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)

        ' データカウント用単位
        myItemUnit = Space(1) & lblProgramItemCount.Text
        ' With myItemUnit this builds a label such as "3 / 10 " followed by the label's designer
        ' text, where 3 is the entry count and 10 is the collection size.
        mySpltUnit = Space(1) & "/" & Space(1)

        ' イベントハンドラ設定
        AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck
        ' These handlers are attached only after myFilter.Initialize, so any checking done during
        ' initialization does not trigger a redraw through clbSendModeFilter_ItemCheck.
        AddHandler lstProgramKey.MouseUp, AddressOf lstProgramKey_MouseUp
        AddHandler lstProgramKey.KeyUp, AddressOf lstProgramKey_KeyUp
        AddHandler lstProgramKey.DoubleClick, AddressOf lstProgramKey_DoubleClick
    End Sub

    ''' <summary>
    ''' リストビューの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        ' リストビューの設定
        CFormUtility.SetListViewStyle(lstProgramKey, EditContextMenu, ctlIconList.Items, True)
        ' バインドされるカラムの設定
        Utility.CProgramKey.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, lstProgramKey)
    End Sub

#Region "リストビュー操作"

    ''' <summary>
    ''' リストビューのフィルター処理
    ''' </summary>
    ''' <param name="objProgramKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean
        ' A key with an entry is shown when its own send mode is checked in the filter.
        If objProgramKey.IsEntry() Then
            ' 送信モード
            Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
        Else
            ' A row without an entry has no send mode of its own, so it is filtered by the last
            ' item of mySendModeList. Unchecking that item hides every such row at once.
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
        End If
    End Function

    ''' <summary>
    ''' プログラムキーの項目を返す
    ''' </summary>
    ''' <param name="objProgramKey"></param>
    ''' <param name="intItemNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objProgramKey As CProgramKey, ByVal intItemNo As Integer, ByVal objAbbrCollection As CAbbrCollection, ByVal objGroupAbbrCollection As CGroupAbbrCollection) As String
        ' intItemNo is a column's ItemNo from ProgramKeyListColumn, not the column's position. Any
        ' value outside 0 to 4 yields an empty cell rather than an error.
        Select Case intItemNo
            Case 0 ' 状態
                ' The status text comes from the edit flag, so it changes whenever edit, delete or
                ' paste sets a new EditFlag.
                Return m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)
            Case 1 ' 番号
                Return objProgramKey.DispKeyNo
            Case 2 ' 名称
                Return objProgramKey.Name
            Case 3 ' 送信モード
                ' The IsEntry flag lets the parameter object name an unentered key differently
                ' from an entered one.
                Return m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode, _
                                                                 objProgramKey.IsEntry())
            Case 4 ' アドレス・電話番号
                ' The address or phone text is resolved against the abbreviation and group
                ' abbreviation collections, so the cell needs both collections as well as the key.
                Return m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo, _
                                                       objAbbrCollection, _
                                                       objGroupAbbrCollection)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' リストビューの内容を表示する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()
        ' Loop counter over the column definitions. Column 0 is handled separately as the item
        ' text.
        Dim i As Integer

        ' A full rebuild walks the whole collection, so the wait cursor stays until the counts
        ' have been redone.
        Me.Cursor = Cursors.WaitCursor
        With lstProgramKey
            ' BeginUpdate stops the control from repainting as each item is added.
            .BeginUpdate()

            ' Clearing the items also discards the selection. SetButtonsEnabled below therefore
            ' always sees zero selected rows after a rebuild.
            .Items.Clear()
            ' Without a sorter, rows appear in collection order. Paste and GetSelectedRowStatus
            ' rely on that order when they walk rows downward by list index.
            .ListViewItemSorter = Nothing

            ' Rows rejected by IsView get no list item, so list indexes and collection indexes
            ' differ whenever the filter hides something.
            For Each objProgramKey As CProgramKey In m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                If IsView(objProgramKey) Then
                    ' The item text is always the status (item 0), whatever column 0 is configured
                    ' as, and the icon comes from the key itself.
                    With .Items.Add(GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection), _
                                    UCtlIconListAddress.GetImageIndex(objProgramKey))
                        ' アクセス状態 と 番号 を飛ばす
                        For i = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                            ' Only visible columns get a sub-item, so sub-item positions shift
                            ' against column positions. DispListViewItem must repeat exactly this
                            ' skip rule.
                            If m_ParameterInfo.ProgramKeyListColumn(i).ColumnVisible Then
                                ' The column's ItemNo chooses the content, so columns can be
                                ' reordered in the configuration without changing this loop.
                                .SubItems.Add(GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(i).ItemNo, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                            End If
                        Next
                        ' The Tag stores the collection index as KeyNo minus 1, so key "5" maps to
                        ' index 4. Every later row-to-key lookup assumes each key sits at that
                        ' index.
                        .Tag = CInt(objProgramKey.KeyNo) - 1
                    End With
                End If
            Next

            ' Repainting resumes only after every row is in place.
            .EndUpdate()
        End With

        ' The selection was cleared above, so this disables edit, delete, copy and paste. The Find
        ' button uses myEntryCount as it was before the recount below.
        Me.SetButtonsEnabled()

        ' Refreshes myEntryCount, myEmptyCount and the count label from the whole collection, not
        ' just the filtered rows.
        Me.GetDataCount()

        ' The cursor is restored last, after the buttons and the count label have been updated.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' リストビューの１行分を更新する
    ''' </summary>
    ''' <param name="objListViewItem"></param>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Rewrites one existing row in place instead of rebuilding the list, so selection and row
        ' order are kept.
        Dim objProgramKey As CProgramKey
        Dim intSubItem As Integer
        Dim i As Integer

        ' The key is found through the row's Tag, not the row's position in the list.
        objProgramKey = Me.GetObject(Me.GetObjectIndex(objListViewItem))
        ' The icon is recomputed because edit, delete and paste can change what the key holds.
        objListViewItem.ImageIndex = UCtlIconListAddress.GetImageIndex(objProgramKey)

        With objListViewItem.SubItems
            intSubItem = 0
            ' Sub-item 0 is the item text itself, which always carries the status.
            .Item(intSubItem).Text = GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
            ' アクセス状態 と 番号 を飛ばす
            For i = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                If m_ParameterInfo.ProgramKeyListColumn(i).ColumnVisible Then
                    ' The sub-item index advances only for visible columns. For example, if
                    ' columns 1 to 4 exist and column 2 is hidden, columns 1, 3 and 4 write to
                    ' sub-items 1, 2 and 3, matching the order DispListView added them.
                    intSubItem = intSubItem + 1
                    ' Assumes the row was built with the same column visibility. Changing the
                    ' visibility needs a DispListView rebuild first.
                    .Item(intSubItem).Text = GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(i).ItemNo, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' リストビューの内容を再表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReDispListView()
        ' Refreshes the text of every row already in the list. It does not re-apply the filter, so
        ' a row whose send mode is now unchecked stays visible until DispListView runs.
        Dim i As Integer

        With lstProgramKey
            If .Items.Count > 0 Then
                For i = 0 To .Items.Count - 1
                    ' Each row is looked up again through its Tag, so the refresh works regardless
                    ' of selection.
                    Me.DispListViewItem(.Items(i))
                Next
            End If
        End With
    End Sub

#End Region

#Region "コントロールイベント"

    ''' <summary>
    ''' サイズ変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.SizeChanged

    End Sub

#End Region

    ''' <summary>
    ''' 機器を開いたときのイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpProgramKeySetting_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' コピーデータを作成
        myProgramKeyCopyCollection = New CProgramKeyCollection

        ' 登録済みデータ件数を表示
        Me.GetDataCount()

        ' リストビューにデータを表示
        Me.DispListView()

    End Sub

#Region "メニュー操作"

    ''' <summary>
    ''' ボタン/(右クリック)メニューの有効・無効制御
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()
        ' The status results are filled only in the one-row and many-row cases. With nothing
        ' selected they are never computed.
        Dim DataEmptyAllStatus As CParameterInfo.DataEmptyStatus
        Dim DataEmptyUnderStatus As CParameterInfo.DataEmptyStatus
        Dim DataExistStatus As CParameterInfo.DataExistStatus
        Dim AllEditStatus As Boolean
        Dim EnableEditStatus As Boolean
        Dim intProgramKey As CProgramKey

        ' Button states depend on how many rows are selected: zero, exactly one, or more than one.
        Select Case lstProgramKey.SelectedItems.Count
            Case 0
                ' With no selection every row action is off. Only Find is decided separately
                ' below.
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
                Me.SetEnabledCopyButton(False)
                Me.SetEnabledPasteButton(False)
            Case 1
                ' Called only when at least one row is selected, which GetSelectedRowStatus needs
                ' because it reads SelectedIndices(0).
                Call Me.GetSelectedRowStatus(DataEmptyAllStatus, DataEmptyUnderStatus, DataExistStatus, AllEditStatus, EnableEditStatus)

                ' Holds the single selected key for the existence test below.
                intProgramKey = Me.SelectedObject(0)

                ' A Deleted key cannot be edited, even when its send mode is allowed.
                If Me.SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    Me.SetEnabledEditButton(False)
                Else
                    Me.SetEnabledEditButton(EnableEditStatus)
                End If
                ' A row holding data can be deleted and copied, but never pasted over.
                If intProgramKey.IsExist() Then ' 選択行に登録済みデータがある
                    Me.SetEnabledDeleteButton(True)
                    ' Copy needs the row to be entered (AllEditStatus) and the data count not to
                    ' exceed myEmptyCount.
                    Me.SetEnabledCopyButton(AllEditStatus And Me.IsEmptyPastedData(DataEmptyAllStatus))
                    Me.SetEnabledPasteButton(False)
                Else
                    ' An empty row has nothing to delete or copy, so only paste can be on.
                    Me.SetEnabledDeleteButton(False)
                    Me.SetEnabledCopyButton(False)
                    If Me.SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        ' A Deleted row is closed to paste until its state changes.
                        Me.SetEnabledPasteButton(False)
                    Else
                        ' Paste needs a non-empty clipboard and at least as many empty rows from
                        ' this row down as there are copied items.
                        Me.SetEnabledPasteButton(Me.IsExistCopyData(DataEmptyUnderStatus))
                    End If
                End If
            Case Else
                ' The same status pass is used for many rows, but the rules that follow are
                ' stricter.
                Call Me.GetSelectedRowStatus(DataEmptyAllStatus, DataEmptyUnderStatus, DataExistStatus, AllEditStatus, EnableEditStatus)
                ' メニュー制御
                Me.SetEnabledEditButton(AllEditStatus And EnableEditStatus)
                ' Deleting several rows is allowed when at least one of them holds data.
                Me.SetEnabledDeleteButton(Me.IsExistRegistedData(DataExistStatus))
                Me.SetEnabledCopyButton(AllEditStatus And Me.IsEmptyPastedData(DataEmptyAllStatus))
                ' Paste is offered only for a single selected row, which sets the starting point
                ' for the pasted items.
                Me.SetEnabledPasteButton(False)
        End Select

        ' Uses the entry count from the latest GetDataCount.
        If myEntryCount = 0 Then
            Me.SetEnabledFindButton(False)
        Else
            Me.SetEnabledFindButton(True)
        End If
    End Sub

    ''' <summary>
    ''' 削除可能か
    ''' </summary>
    ''' <param name="objDataExist"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' Only ExistEntryData gives True. Any other value falls out of the Select and returns the
        ' Boolean default, False.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
        End Select
    End Function

    ''' <summary>
    ''' データが貼付可能か
    ''' </summary>
    ''' <param name="objDataEmpty"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' Normal allows the action. LimitOver, or any other value, yields False, the Boolean
        ' default.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function

    ''' <summary>
    ''' データがコピー可能か
    ''' </summary>
    ''' <param name="objDataEmpty"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' An empty clipboard turns paste off before the status is even looked at.
        If myProgramKeyCopyCollection.Count = 0 Then
            Return False
        Else
            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True
                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
            End Select
        End If
    End Function

    ''' <summary>
    ''' 編集可否設定
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each SetEnabled* method keeps three controls in step: the toolbar button, the
        ' context-menu item and the matching menu on the parent device view.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' 削除可否設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' コピー可否設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        Me.btnCopy_Acs.Enabled = bEnabled
        Me.ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 貼付可否設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        Me.btnPaste_Acs.Enabled = bEnabled
        Me.ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 検索可否設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        Me.btnFind_AcsD.Enabled = bEnabled
        Me.ctmSearch.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' リストビューの選択行の状態を返す
    ''' </summary>
    ''' <param name="objDataEmptyAll">表導通エントリー数 + 選択行ブランク数 </param>
    ''' <param name="objDataEmptyUnder">選択行ブランク数 + 選択行より下のブランク数</param>
    ''' <param name="objDataExist">選択行に登録済みデータ有</param>
    ''' <param name="bolAllEdited">選択行が全未編集</param>
    ''' <param name="bolEnableEdit">選択行が全貼付可能 </param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, _
                                     ByRef bolEnableEdit As Boolean)
        ' Loop index over SelectedItems, reused later over list rows.
        Dim i As Integer
        Dim intEntryCount As Integer
        Dim intEmptyCount As Integer
        Dim intEmptyCountUnder As Integer
        Dim intEnableEditCount As Integer
        Dim objProgramKey As CProgramKey

        ' Every count is reset because the method recounts from scratch on each call.
        intEntryCount = 0 : intEmptyCount = 0 : intEmptyCountUnder = 0 : intEnableEditCount = 0

        ' intSelectedIndex walks SelectedItems in selection order, matching the order used by
        ' SelectedObject.
        For i = 0 To lstProgramKey.SelectedItems.Count - 1
            objProgramKey = Me.SelectedObject(i)

            If objProgramKey.IsEntry() Then
                ' Counts selected rows with an entry. When this equals the selection size,
                ' bolAllEdited becomes True.
                intEntryCount = intEntryCount + 1
            End If
            If objProgramKey.IsExist() Then
                ' Despite its name, this counts selected rows that hold data (IsExist).
                intEmptyCount = intEmptyCount + 1
            End If

            ' 選択行編集可否
            If m_ParameterInfo.IsEnableSendMode("", objProgramKey.SendConfiguration.AddressInfo.SendMode, m_DeviceInfo, Me.SelectedObject(i)) Then
                ' Counts selected rows whose send mode the parameter object accepts for this
                ' device. Edit is enabled only when every selected row passes.
                intEnableEditCount = intEnableEditCount + 1
            End If
            objProgramKey = Nothing
        Next
        ' 選択行を含んだ導通数からの貼付可否
        If intEmptyCount > myEmptyCount Then
            ' For example, with 3 selected rows holding data and myEmptyCount at 2, the result is
            ' LimitOver and copy is disabled.
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            ' Equal counts still give Normal, so the limit is inclusive.
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' 選択行から下の導通数からの貼付可否
        If intEmptyCount = 0 Then
            ' No selected row holds data, so there is nothing to delete.
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            ' A single row with data is enough to allow delete.
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' 選択行編集可否
        If intEntryCount = lstProgramKey.SelectedItems.Count Then
            ' True only when every selected row is entered.
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' 選択行から下のブランク数
        Dim intListIndex As Integer = lstProgramKey.SelectedIndices(0)
        ' Counts rows without data from the first selected list row to the end of the list. Only
        ' rows currently visible are counted, so the filter affects paste capacity.
        For i = intListIndex To lstProgramKey.Items.Count - 1
            ' Each row is resolved through its Tag, so the count stays correct when the filter
            ' hides rows in between.
            If Not Me.GetObject(Me.GetObjectIndex(lstProgramKey.Items(i))).IsExist() Then
                intEmptyCountUnder = intEmptyCountUnder + 1
            End If
        Next

        If myProgramKeyCopyCollection.Count > intEmptyCountUnder Then
            ' For example, 4 copied items with only 3 empty rows below the selection gives
            ' LimitOver, and paste stays disabled.
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            ' An equal count fits exactly and is allowed.
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If


        ' 貼付け可否制御
        If intEnableEditCount = lstProgramKey.SelectedItems.Count Then
            ' Every selected row must accept its send mode for edit to be enabled.
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If

    End Sub

#End Region

#Region "オブジェクト操作"

    ''' <summary>
    ''' オブジェクトのコレクション操作
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property [GetObject](ByVal intObjectIndex As Integer) As CProgramKey
        Get
            ' Indexes straight into the device's collection. The setter replaces the stored
            ' element at that index.
            Return m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex)
        End Get
        Set(ByVal Value As CProgramKey)
            m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' リストビューの選択されたアイテムの、オブジェクトのインデックスを返す
    ''' </summary>
    ''' <param name="intListViewItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Reads back the index that DispListView wrote as KeyNo minus 1.
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' リストビューの選択したアイテムのオブジェクトを返す
    ''' </summary>
    ''' <param name="intSelectedIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey
        Dim intObjectIndex As Integer

        ' オブジェクトのインデックスを取得
        intObjectIndex = Me.SelectedObjectIndex(intSelectedIndex)
        ' Returns Nothing when nothing is selected. Callers in this class reach it only with a
        ' selection present.
        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return Me.GetObject(intObjectIndex)
        End If
    End Function

    ''' <summary>
    ''' リストビューで選択したアイテムのオブジェクトのインデックスを返す
    ''' </summary>
    ''' <param name="intSelectedIndex">リストビューの複数選択時の順番</param>
    ''' <returns>オブジェクトのインデックス</returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' intSelectedIndex is a position within SelectedItems, not within all list items. With no
        ' selection the result is -1.
        If lstProgramKey.SelectedItems.Count = 0 Then
            Return -1
        End If

        ' An index past the selection count is not checked here and would fail in SelectedItems.
        Return GetObjectIndex(lstProgramKey.SelectedItems(intSelectedIndex))
    End Function

    ''' <summary>
    ''' 表示データ件数を取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetDataCount()
        Dim intEditDeleteCount As Integer = 0

        ' 各種カウントを取得する
        Utility.CProgramKey.DataCount(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, myEntryCount, myEmptyCount, intEditDeleteCount)

        ' データ件数表示
        Me.DispEntryCount(myEntryCount)

    End Sub

    ''' <summary>
    ''' 表示データ件数を表示
    ''' </summary>
    ''' <param name="intEntryCount"></param>
    ''' <remarks></remarks>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' With 3 entries in a 10-key collection, the label reads "3 / 10 " followed by the
        ' original label text.
        Me.lblProgramItemCount.Text = intEntryCount.ToString() & mySpltUnit & CStr(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count) & myItemUnit
    End Sub

#End Region

#Region "検索"

    ''' <summary>
    ''' リストビュー内の検索
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        ' The dialog searches lstProgramKey directly, using the columns that GetFindColumn picks
        ' for item numbers 0 and 2 from the configured columns.
        Dim frmFindKeyWord As New GUI.Common.FFindKeyWord(m_ParameterInfo.MessageBoxTitle, _
                                                          m_ParameterInfo.HelpFolderPath, _
                                                          lstProgramKey, _
                                                          m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.ProgramKeyListColumn), _
                                                          m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.ProgramKeyListColumn), _
                                                          "")

        ' The last keyword is stored in m_ParameterInfo, so the next search dialog opens with it.
        frmFindKeyWord.FindWord = m_ParameterInfo.FindKeyWord
        frmFindKeyWord.ShowDialog()
        ' Whatever the dialog ends with is saved, whether or not a match was found.
        m_ParameterInfo.FindKeyWord = frmFindKeyWord.FindWord
        ' The dialog is shown modally, so it can be disposed as soon as it returns.
        frmFindKeyWord.Dispose()
        frmFindKeyWord = Nothing

        ' ボタンの状態
        SetButtonsEnabled()

    End Sub

#End Region

#Region "編集"

    ''' <summary>
    ''' オリジナル(機器から読み込んだ)のプログラムキーを返す
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey
        ' Returns the key at the same index in DeviceDataB02, which serves as the baseline that
        ' edits are compared with.
        Return m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection(intIndex)
    End Function

    ''' <summary>
    ''' 比較用のオリジナルオブジェクトを生成する
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <param name="objEditProgramKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateOriginalInfo(ByVal intIndex As Integer, ByVal objEditProgramKey As CProgramKey) As CProgramKey
        Dim objOriginalProgramKey As CProgramKey

        ' The baseline's flag decides what the edited key is compared with.
        Select Case GetOriginalInfo(intIndex).EditFlag
            Case CEnumDefine.EEditFlag.Registered
                ' A key registered in the baseline but deleted here is compared with its own
                ' defaults, flagged Registered. Re-entering default values therefore restores
                ' Registered instead of Modified.
                If objEditProgramKey.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    ' 削除済みの場合は初期値で作成
                    objOriginalProgramKey = objEditProgramKey.Copy()
                    Utility.CProgramKey.SettingDefault(objOriginalProgramKey, m_DeviceInfo.IsA4Device())
                    objOriginalProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    ' An untouched registered key is compared with its real baseline values.
                    objOriginalProgramKey = GetOriginalInfo(intIndex).Copy()
                End If
            Case CEnumDefine.EEditFlag.NotRegistered
                ' 未登録の場合は初期値で作成
                objOriginalProgramKey = objEditProgramKey.Copy()
                ' A key that was never registered has defaults as its baseline. An edit that
                ' changes nothing then returns to NotRegistered.
                Utility.CProgramKey.SettingDefault(objOriginalProgramKey, m_DeviceInfo.IsA4Device())
                objOriginalProgramKey.EditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' For any other baseline flag, the stored baseline is copied as is.
            Case Else
                objOriginalProgramKey = GetOriginalInfo(intIndex).Copy()
        End Select

        ' The result is always a fresh object, so the caller can compare against it without
        ' touching the baseline collection.
        Return objOriginalProgramKey
    End Function

    ''' <summary>
    ''' ボタン/メニューの編集処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' Created before the branch is chosen and disposed on both paths: directly for one row,
        ' and in the Finally block for several rows.
        Dim frmSingleEdit As FSingleEdit = New FSingleEdit(m_ParameterInfo, m_DeviceInfo, False)
        Dim intProgramKeyIndex As Integer
        Dim enuEditFlag As CEnumDefine.EEditFlag

        ' Taken before the branch. With no selection it is -1 and neither branch runs.
        intProgramKeyIndex = SelectedObjectIndex(0)

        ' 複数選択でなく未登録を選択した場合
        If lstProgramKey.SelectedItems.Count = 1 Then
            ' 0 means the key is already entered and goes straight to editing, 1 means a mode was
            ' chosen first, and -1 means that choice was cancelled.
            Dim intResult As Integer = 0
            ' 編集モード選択処理
            If SelectedObject(0).IsEntry = False Then
                ' An unentered key needs a send mode before it can be edited. The key returned by
                ' FSelectMode becomes the one handed to the editor.
                Dim frmSelectMode As FSelectMode = New FSelectMode(m_ParameterInfo, m_DeviceInfo, False)
                With frmSelectMode
                    ' The selector starts from the stored key.
                    .EditProgramKey = Me.GetObject(intProgramKeyIndex)
                    If .ShowDialog = DialogResult.OK Then
                        intResult = 1
                        frmSingleEdit.EditProgramKey = .EditProgramKey
                    Else
                        intResult = -1
                    End If
                End With
                frmSelectMode.Dispose()
            End If
            ' A cancelled mode choice skips editing, but buttons and the tree are still refreshed
            ' below.
            If intResult > -1 Then
                With frmSingleEdit
                    If intResult = 0 Then
                        ' An entered key is edited from the stored object.
                        .EditProgramKey = Me.GetObject(intProgramKeyIndex)
                    End If
                    ' オリジナルオブジェクトの生成
                    ' オリジナルオブジェクトに、本当はあるべき値を設定（デフォルト）
                    ' オリジナルオブジェクトに、オリジナルのEditFlag値を設定
                    Dim objOriginalProgramKey As CProgramKey = Me.CreateOriginalInfo(intProgramKeyIndex, .EditProgramKey)
                    ' The editor gets the baseline so it can tell what the user changed.
                    .OriginalProgramKey = objOriginalProgramKey

                    ' Nothing is written back unless the editor returns OK.
                    If .ShowDialog() = DialogResult.OK Then
                        ' 編集前のフラグ退避
                        enuEditFlag = objOriginalProgramKey.EditFlag
                        ' 参照の処理
                        If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objOriginalProgramKey.ReferLicence.UseReferLicence) Then
                            ' When the reference mode matches the baseline, the unused field is
                            ' reset to the baseline value. With "Group" the level is restored, and
                            ' with "Level" the group number, so leftover values in the inactive
                            ' field do not make Equals report a change.
                            If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
                                .EditProgramKey.ReferLicence.ReferPossibleLevel = objOriginalProgramKey.ReferLicence.ReferPossibleLevel
                            ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
                                .EditProgramKey.ReferLicence.ReferGroupNo = objOriginalProgramKey.ReferLicence.ReferGroupNo
                            End If
                        End If

                        ' An edit that ends equal to the baseline returns to the baseline's flag.
                        ' Otherwise Registered becomes Modified and NotRegistered becomes Appended.
                        ' Any other flag keeps whatever the dialog left on the key.
                        If .EditProgramKey.Equals(objOriginalProgramKey) Then
                            .EditProgramKey.EditFlag = enuEditFlag
                        Else
                            Select Case enuEditFlag
                                Case CEnumDefine.EEditFlag.Registered
                                    .EditProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified
                                Case CEnumDefine.EEditFlag.NotRegistered
                                    .EditProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select
                        End If

                        ' オブジェクトの編集
                        Me.GetObject(intProgramKeyIndex) = .EditProgramKey

                        ' データ件数カウント
                        Call Me.GetDataCount()

                        ' リストビューの更新
                        Me.DispListViewItem(lstProgramKey.SelectedItems(0))
                    End If
                End With
            End If

            ' アクセス状態の更新
            Call Me.SetButtonsEnabled()

            ' Disposed here because the single-row path has no Finally block.
            frmSingleEdit.Dispose()
            frmSingleEdit = Nothing

            ' ナビゲーションツリーを更新
            lstProgramKey.Focus()
            ' The tree is refreshed even after a cancel, so it always matches the collection.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        ElseIf lstProgramKey.SelectedItems.Count > 1 Then
            ' Either the reference mode shared by all selected rows, or "" when they differ.
            Dim strReferSelected As String = GetRefer()
            ' Either the shared level or group number for that mode, or "" when the rows differ or
            ' no mode is shared.
            Dim strReferPossibleLevel As String = GetReferPossibleLevel(strReferSelected)
            Dim cnt, index As Integer
            Dim strTargetData As CProgramKey
            Dim objOldProgramKey As CProgramKey
            ' One slot per selected row, filled with the collection index in selection order.
            Dim intEditedIndex(lstProgramKey.SelectedItems.Count - 1) As Integer
            Dim fSelectRefer As FSelectReferMulti = Nothing
            Try
                ' The dialog opens preset with the values common to the selection.
                fSelectRefer = New FSelectReferMulti(m_DeviceInfo, strReferSelected, strReferPossibleLevel, m_ParameterInfo)
                fSelectRefer.IsGroupEdit = False

                ' A cancel leaves every row unchanged, but the buttons and tree are still
                ' refreshed.
                If fSelectRefer.ShowDialog = DialogResult.OK Then
                    For cnt = 0 To lstProgramKey.SelectedItems.Count - 1

                        ' SelectedObject and SelectedObjectIndex use the same position cnt, so the
                        ' key and its index always match.
                        strTargetData = Me.SelectedObject(cnt)
                        index = SelectedObjectIndex(cnt)
                        intEditedIndex(cnt) = index

                        ' オリジナルオブジェクトの生成
                        ' オリジナルオブジェクトに、本当はあるべき値を設定（デフォルト）
                        ' オリジナルオブジェクトに、オリジナルのEditFlag値を設定
                        objOldProgramKey = Me.CreateOriginalInfo(index, strTargetData)

                        ' 編集処理 
                        With strTargetData
                            ' Only the reference settings are changed in a multi-row edit. Other
                            ' fields keep their values.
                            .ReferLicence.UseReferLicence = fSelectRefer.UseReferLicence
                            ' Only the field for the chosen mode is overwritten. Unlike the
                            ' single-row edit, the other field keeps its current value.
                            If .ReferLicence.UseReferLicence = "Level" Then
                                .ReferLicence.ReferPossibleLevel = fSelectRefer.ReferPossibleLevel
                            ElseIf .ReferLicence.UseReferLicence = "Group" Then
                                .ReferLicence.ReferGroupNo = fSelectRefer.ReferGroupNo
                            End If
                        End With

                        ' 編集フラグの設定
                        enuEditFlag = objOldProgramKey.EditFlag

                        ' Same flag rule as the single-row edit: equal to the baseline takes the
                        ' baseline flag, otherwise Registered becomes Modified and NotRegistered
                        ' becomes Appended.
                        If strTargetData.Equals(objOldProgramKey) Then
                            strTargetData.EditFlag = enuEditFlag
                        Else
                            Select Case enuEditFlag
                                Case CEnumDefine.EEditFlag.Registered
                                    strTargetData.EditFlag = CEnumDefine.EEditFlag.Modified
                                Case CEnumDefine.EEditFlag.NotRegistered
                                    strTargetData.EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select
                        End If

                        ' Writes the key back through the indexed property at its collection
                        ' index.
                        Me.GetObject(index) = strTargetData

                        ' The row at position cnt in SelectedItems is the one just edited.
                        Me.DispListViewItem(lstProgramKey.SelectedItems(cnt))
                    Next
                    ' 件数のカウント
                    Call Me.GetDataCount()
                End If

                Call Me.SetButtonsEnabled()

            Finally
                ' The single-row editor is not shown on this path but is still disposed here.
                frmSingleEdit.Dispose()
                frmSingleEdit = Nothing
                fSelectRefer.Dispose()
                fSelectRefer = Nothing
            End Try

            ' Focus returns to the list so keyboard selection carries on after the dialog.
            lstProgramKey.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub
    ''' <summary>
    ''' Returns the UseReferLicence value shared by all selected rows, or "" when the first row's
    ''' value is empty or any row differs. For example, "Group", "Group" and "Level" give "". Needs
    ''' at least one selected row.
    ''' </summary>
    Private Function GetRefer() As String
        Dim Refer As String = ""
        Dim i As Integer = 0

        ''先頭行参照についてのみ取得 (GetReferPossibleLevelメソッド内で参照ソースの判定（参照可能レベル or グループ) を行っている)
        Dim objProgramKey As CProgramKey
        objProgramKey = SelectedObject(i)
        ' The first row's value is the candidate every other row must match.
        Refer = objProgramKey.ReferLicence.UseReferLicence

        '参照が空の場合→先頭行参照も空の場合
        If Refer = "" Then
            ' An empty value on the first row decides the result at once, so no other row is read.
            Return Refer
        End If

        ' The loop starts at 1 because row 0 set the candidate.
        For i = 1 To lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(i)
            '複数行の参照に１つでも違う設定がある場合
            If Refer <> objProgramKey.ReferLicence.UseReferLicence Then
                ' A single mismatch clears the result and ends the scan.
                Refer = ""
                Exit For
            End If
        Next
        Return Refer
    End Function
    ''' <summary>
    ''' Reads ReferPossibleLevel when the mode is "Level" and ReferGroupNo for any other non-empty
    ''' mode. Returns the value only if every selected row shares it. For example, levels "3", "3"
    ''' and "5" give "".
    ''' </summary>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
        Dim strReferPossibleLevel As String = ""
        Dim i As Integer = 0
        ' With no common mode there is no field to compare, so the result is empty.
        If strTargetRefer = "" Then
            Return strReferPossibleLevel
        End If

        ''先頭行参照可能レベルに対し、選択行の参照可能レベル設定値が異なる場合、空で返却
        Dim objProgramKey As CProgramKey
        objProgramKey = SelectedObject(i)
        If strTargetRefer = "Level" Then
            ' The first row's level is the candidate for "Level".
            strReferPossibleLevel = objProgramKey.ReferLicence.ReferPossibleLevel
        Else
            ' For any other mode the group number is the candidate.
            strReferPossibleLevel = objProgramKey.ReferLicence.ReferGroupNo
        End If

        For i = 1 To lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(i)
            If strTargetRefer = "Level" Then
                If strReferPossibleLevel <> objProgramKey.ReferLicence.ReferPossibleLevel Then
                    ' A mismatching level clears the result and ends the scan.
                    strReferPossibleLevel = ""
                    Exit For
                End If
            Else
                If strReferPossibleLevel <> objProgramKey.ReferLicence.ReferGroupNo Then
                    ' A mismatching group number clears the result and ends the scan.
                    strReferPossibleLevel = ""
                    Exit For
                End If
            End If
        Next
        ' The result seeds FSelectReferMulti's preset value.
        Return strReferPossibleLevel
    End Function
#End Region

#Region "削除"

    ''' <summary>
    ''' ボタン/メニューの削除処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Deletion resets keys in place. Rows stay in the list and the collection keeps its size.
        Dim cnt As Integer
        Dim objProgramKey As CProgramKey

        ' 削除確認
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes Then
            ' Any answer other than Yes leaves every key untouched.
            Exit Sub
        End If

        ' Walks SelectedItems by position, so each key is matched to its row.
        For cnt = 0 To lstProgramKey.SelectedItems.Count - 1
            ' オブジェクト取得
            objProgramKey = Me.SelectedObject(cnt)
            With objProgramKey
                Select Case .EditFlag
                    ' Keys known to the device are marked Deleted so the deletion can be
                    ' written back. Keys that were only registered or cancelled here fall back to
                    ' NotRegistered. NotRegistered and Deleted keys keep their flag.
                    Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                        .EditFlag = CEnumDefine.EEditFlag.Deleted
                    Case CEnumDefine.EEditFlag.Appended
                        .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                        .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                End Select
                ' The name and send mode are cleared before SettingDefault resets the remaining
                ' fields. After this the row's send-mode column shows a key without an entry.
                .Name = ""
                .SendConfiguration.AddressInfo.SendMode = "None"
                ' Defaults depend on whether the device is A4, the same rule CreateOriginalInfo
                ' uses for baselines.
                Utility.CProgramKey.SettingDefault(objProgramKey, m_DeviceInfo.IsA4Device())
            End With
            ' リストビューの１行を更新
            Me.DispListViewItem(lstProgramKey.SelectedItems(cnt))
        Next

        ' Deleting changes the entry and empty counts, so they are refreshed before the buttons.
        Call Me.GetDataCount()
        Call Me.SetButtonsEnabled()

        lstProgramKey.Focus()
        ' The navigation tree is refreshed so it matches the reset keys.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

#End Region

#Region "コピー"

    ''' <summary>
    ''' ボタン/メニューのコピー処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
        ' Each copy replaces the clipboard instead of adding to it.
        Dim cnt As Integer
        Dim objProgramKey As CProgramKey

        ' コピー用コレクションを空にする
        myProgramKeyCopyCollection = New CProgramKeyCollection

        ' Walks the selection in SelectedItems order, which becomes the order items are pasted in.
        For cnt = 0 To lstProgramKey.SelectedItems.Count - 1
            ' オブジェクトのコピーを作成
            objProgramKey = Me.SelectedObject(cnt).Copy()

            ' グループ番号の処理
            If objProgramKey.ReferLicence.ReferGroupNo = "0" Then
                ' Changes only the copied object, never the stored key.
                objProgramKey.ReferLicence.ReferGroupNo = "1"  ' "0"はコピーしない
            End If

            ' コレクションに追加
            If objProgramKey.IsEntry() Then
                ' Only entered keys are kept. For example, selecting 3 rows where one is unentered
                ' leaves 2 items on the clipboard.
                myProgramKeyCopyCollection.Add(objProgramKey)
            End If
        Next
    End Sub

#End Region

#Region "貼付け"

    ''' <summary>
    ''' ボタン/メニューの貼付け処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
        ' The list index of the next row to try, starting at the first selected row.
        Dim intListIndex As Integer
        Dim cnt As Integer
        Dim objProgramKeyIndex As Integer
        Dim objPasteProgramKey As CProgramKeyCollection
        Dim strKeyNo As String

        ' コピーされたデータがあるかチェック
        If myProgramKeyCopyCollection.Count = 0 Then
            ' A guard in case paste is triggered while the clipboard is empty.
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Exit Sub
        End If

        ' SetButtonsEnabled allows paste only when exactly one row is selected, so this is the
        ' single target row.
        intListIndex = lstProgramKey.SelectedIndices(0)

        ' 貼り付け可能なコピーデータを取得
        objPasteProgramKey = Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, _
                                                                    m_DeviceInfo, _
                                                                    m_ParameterInfo)

        ' GetPasteEnableData can drop items that do not fit this device. The user can continue
        ' with the smaller set or stop.
        If objPasteProgramKey.Count <> myProgramKeyCopyCollection.Count Then
            ' Only No stops the paste. Any other answer continues with the reduced set.
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' データを貼り付けていく
        For cnt = 0 To objPasteProgramKey.Count - 1
            ' リストインデックス以降に未登録を検索
            intListIndex = SearchPasteItemByList(intListIndex)
            ' Running out of unentered rows ends the paste early, and the remaining items are
            ' dropped without a message.
            If intListIndex < 0 Then
                Exit For
            End If
            With m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                ' Maps the list row to its collection slot through the Tag.
                objProgramKeyIndex = GetObjectIndex(lstProgramKey.Items(intListIndex))
                ' The target's own key number is saved, because the copied object carries its
                ' source's number.
                strKeyNo = .Item(objProgramKeyIndex).KeyNo

                ' 番号以外の属性
                .Item(objProgramKeyIndex) = objPasteProgramKey.Item(cnt).Copy
                With .Item(objProgramKeyIndex)
                    ' Pasted keys are always Appended, whatever flag the target row had.
                    .EditFlag = CEnumDefine.EEditFlag.Appended
                    ' The target slot keeps its own number, so the stored object still matches the
                    ' KeyNo-minus-1 rule.
                    .KeyNo = strKeyNo

                    ' sMIMEコンフィグの設定
                    .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strKeyNo
                    '''' ファックスモード判定処理
                    If .WhatIsMySendMode() = CEnumDefine.SendModeType.Fax Then
                        ' メイン/副回線設定時のプログラムキー内の副回線敬称行の貼付処理
                        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd = True Then
                            ' 機能が有効 かつ 副回線設定が"受信専用"のとき、副回線設定の内容を、コピーされた内容から書き換える
                            If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") = True AndAlso _
                               .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") = True Then
                                .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                            End If
                        End If
                        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd = True Then
                            ' 機能が有効 かつ 副回線設定が"受信専用"のとき、副回線設定の内容を、コピーされた内容から書き換える
                            If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") = True AndAlso _
                               .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") = True Then
                                .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                            End If
                        End If
                        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th = True Then
                            ' 機能が有効 かつ 副回線設定が"受信専用"のとき、副回線設定の内容を、コピーされた内容から書き換える
                            If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") = True AndAlso _
                               .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") = True Then
                                .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                            End If
                        End If
                    End If

                End With
            End With

            ' リストビューの１行を更新
            Me.DispListViewItem(lstProgramKey.Items(intListIndex))

            ' The search restarts after the filled row, so items fill unentered rows in list
            ' order. For example, starting at row 2 with rows 2 and 4 unentered, two items go to
            ' rows 2 and 4.
            intListIndex = intListIndex + 1
        Next
        ' 件数のカウント
        Call Me.GetDataCount()

        ' ボタンの状態
        Call Me.SetButtonsEnabled()

        lstProgramKey.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    '***********************************************************
    ' 貼り付け位置の特定
    '***********************************************************

    ''' <summary>
    ''' 貼り付け先となる未登録行の検索
    ''' </summary>
    ''' <param name="intFirstListIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        ' Stays -1 when no unentered row is found.
        Dim intListIndex As Integer

        intListIndex = -1
        ' 選択行から未登録を検索
        If intFirstListIndex <= lstProgramKey.Items.Count - 1 Then
            ' Only rows currently in the list are searched, so rows hidden by the filter never
            ' receive pasted data.
            For intListIndex = intFirstListIndex To lstProgramKey.Items.Count - 1
                ' Unlike the paste-capacity count, which tests IsExist, this search tests IsEntry
                ' to find a target row.
                If Me.GetObject(Me.GetObjectIndex(lstProgramKey.Items(intListIndex))).IsEntry() = False Then
                    Return intListIndex
                End If
            Next
        End If

        ' An index past the last row, or no unentered row, both give -1.
        Return -1
    End Function

#End Region

#Region "起動イベント"

    ''' <summary>
    ''' Button.PerformClick raises Click only when the button can be selected, so a double-click
    ''' while edit is disabled does nothing.
    ''' </summary>
    Private Sub lstProgramKey_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
    End Sub
    Private Sub lstProgramKey_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Keyboard selection changes refresh the button states.
        Me.SetButtonsEnabled()
    End Sub
    Private Sub lstProgramKey_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Mouse selection changes refresh the button states.
        Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Each context-menu item forwards to its toolbar button, so all the logic sits in the button
    ''' handlers.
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
    ''' ItemCheck fires before the check state changes, so the event args, which carry the new
    ''' value, are passed to the filter.
    ''' </summary>
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        myFilter.SetFilterItem(e)

        ' A full rebuild re-applies the filter. The selection is lost and the buttons drop back to
        ' their no-selection state.
        DispListView()
    End Sub

#End Region

End Class
End Namespace
