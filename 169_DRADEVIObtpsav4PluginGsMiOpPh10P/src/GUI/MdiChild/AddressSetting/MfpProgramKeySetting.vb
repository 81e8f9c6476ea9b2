' Shows a device's program-key slots in a list view and lets the user edit, delete, copy and paste
' them, tracking each change through the key's EditFlag. Rows are built from ProgramKeyCollection
' and filtered by the send-mode checkboxes, and each row's Tag holds the collection index so
' handlers can reach the live key. Edits are compared with a baseline taken from DeviceDataB02 to
' decide whether a key becomes Modified or Appended or keeps its flag. After each action the
' counts are refreshed, SetButtonsEnabled recomputes which commands the selection allows, and the
' device tree is updated. Copied keys wait in a private buffer until they are pasted into empty
' slots.
#Region " Option Define "
#End Region

#Region " Import Namespace "
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Address.ProgramKey
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
#End Region

Namespace GUI.MdiChild.AddressSetting
Public Class MfpProgramKeySetting
    Inherits AbstractMfpView


#Region " Windows フォーム デザイナで生成されたコード "

#End Region

#Region " Member "
    ''' <summary>プログラム短縮コピー用データ</summary>
    Private myProgramKeyCopyCollection As CProgramKeyCollection
    ''' <summary>
    ''' Message box titled from the parameter info, used for the delete confirmation and the paste
    ''' prompts.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Send-mode filter bound to the checked list box. IsView asks it whether a send mode is
    ''' currently checked.
    ''' </summary>
    Private myFilter As CFilter
    ''' <summary>リスト件数単位</summary>
    Private myItemUnit As String
    ''' <summary>リスト件数登録件数／登録可能件数分割文字</summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Filled by GetDataCount. myEntryCount gates the Find command, and myEmptyCount caps how many
    ''' registered rows may be copied.
    ''' </summary>
    Private myEmptyCount As Integer
    Private myEntryCount As Integer
    ''' <summary>
    ''' Send-mode names from CreateSendModeList. Its last element is the filter entry that decides
    ''' whether slots without an entry are shown.
    ''' </summary>
    Private mySendModeList As String()
#End Region

#Region " Property "

#End Region

#Region " Initialize "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
    ''' <param name="_DeviceInfo">デバイス情報</param>
    ''' <param name="_ParameterInfo">パラメーター情報</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV345.CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' InitializeComponent must run before myInit, because myInit reads the designer's
        ' controls.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化
        Call myInit()

    End Sub

    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub myInit()
        ' The send-mode list is created before the filter is initialized with it, and the list
        ' view's columns are set before any rows are added.
        myProgramKeyCopyCollection = New CProgramKeyCollection
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myFilter = New CFilter(Me.clbSendModeFilter, m_ParameterInfo)

        'パラメーターをコントロールに設定する
        Call CFormUtility.SetControlStyle(Me, ToolTip1)
        ' ヘルプ用コンテキストメニューの設定
        Call CFormUtility.SetResourceContext(Me, EditContextMenu)

        Utility.CProgramKey.CreateSendModeList(mySendModeList, m_ParameterInfo, "", Me.m_DeviceInfo)

        Call InitListView()
        ' The filter gets the same send-mode list IsView reads. The label's design-time text is
        ' then captured as the count unit before GetDataCount first overwrites the label.
        Call myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)

        'データ件数単位
        myItemUnit = Space(1) & Me.lblProgramItemCount.Text

        ''2012/03/01 データ件数単位、スペースに統一するため
        mySpltUnit = Space(1) & "/" & Space(1) ''文字列"/"をスペースを統一

        'リストのイベントを設定
        AddHandler Me.clbSendModeFilter.ItemCheck, AddressOf Me.clbSendModeFilter_ItemCheck
        ' Handlers are attached in code. Each mouse or key release on the list recomputes the
        ' buttons, and a double-click runs Edit.
        AddHandler Me.lstProgramKey.MouseUp, AddressOf Me.lstProgramKey_MouseUp
        AddHandler Me.lstProgramKey.KeyUp, AddressOf Me.lstProgramKey_KeyUp
        AddHandler Me.lstProgramKey.DoubleClick, AddressOf Me.lstProgramKey_DoubleClick
    End Sub

    ''' <summary>
    ''' 初期化カラム
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        ' Applies the shared list style with the icon list and context menu, then builds columns
        ' from ProgramKeyListColumn, the same column list that DispListView and DispListViewItem
        ' walk.
        Call CFormUtility.SetListViewStyle(Me.lstProgramKey, Me.EditContextMenu, ctlIconList.Items, True)
        ' リストビューのカラムを設定する
        Call Utility.CProgramKey.ResetListColumns(Me.m_ParameterInfo.ProgramKeyListColumn, Me.lstProgramKey)
    End Sub

#End Region

#Region " Function "
    ''' <summary>
    ''' プログラム短縮データ取得
    ''' </summary>
    ''' <param name="objProgramKey">プログラム短縮データ</param>
    ''' <param name="intItemNo">項目番号</param>
    ''' <param name="objAbbrCollection">短縮宛先データコレクション</param>
    ''' <param name="objGroupAbbrCollection">グループデータコレクション</param>
    ''' <returns>取得する文字列</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objProgramKey As CProgramKey, ByVal intItemNo As Integer, ByVal objAbbrCollection As CAbbrCollection, ByVal objGroupAbbrCollection As CGroupAbbrCollection) As String
        ' Maps a column's ItemNo to text: 0 is the status from EditFlag, 1 the displayed key, 2
        ' the name, 3 the send-mode name, and 4 the destination, resolved through the abbreviation
        ' and group collections. Any other number gives an empty string, so an unknown column
        ' shows blank.
        Select Case intItemNo
            Case 0
                '状態
                Return Me.m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)
            Case 1
                'キー表記
                Return objProgramKey.DispKeyNo
            Case 2
                '名称
                Return objProgramKey.Name
            Case 3
                '送信モード
                Return Me.m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode, objProgramKey.IsEntry)
            Case 4
                '送信先.
                Return Me.m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo, objAbbrCollection, objGroupAbbrCollection)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' ListViewを表示
    ''' </summary>
    Public Sub DispListView()
        ' Rebuilds every row from the collection, skipping keys the filter hides. BeginUpdate and
        ' EndUpdate keep the list from repainting for each row.
        Me.Cursor = Cursors.WaitCursor
        With Me.lstProgramKey
            .BeginUpdate()
            .Items.Clear()
            ' With no sorter, rows stay in collection order, which the downward scans in paste and
            ' GetSelectedRowStatus walk through.
            .ListViewItemSorter = Nothing
            Dim objProgramKey As CProgramKey
            For Each objProgramKey In Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                If IsView(objProgramKey) = True Then
                    ' Column 0 always holds the status. After it, only visible columns add
                    ' subitems, so a subitem's position is not its ItemNo.
                    Dim objListViewItem As ListViewItem = .Items.Add(GetItemData(objProgramKey, 0, Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection), UCtlIconListAddress.GetImageIndex(objProgramKey))
                    With objListViewItem
                        For intColIndex As Integer = 1 To Me.m_ParameterInfo.ProgramKeyListColumn.Count - 1
                            If Me.m_ParameterInfo.ProgramKeyListColumn(intColIndex).ColumnVisible Then
                                .SubItems.Add(GetItemData(objProgramKey, Me.m_ParameterInfo.ProgramKeyListColumn(intColIndex).ItemNo, Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                            End If
                        Next
                        ' Tag is KeyNo minus one, used as the key's index in the collection: key
                        ' "5" is tagged 4. GetObjectIndex reads it back, so KeyNo must be numeric
                        ' and match the slot's position.
                        .Tag = CInt(objProgramKey.KeyNo) - 1
                    End With
                End If
            Next
            .EndUpdate()
            ' Keeps a row selected after a rebuild, so the buttons computed next have a row to
            ' work on.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With

        Call SetButtonsEnabled()
        Call GetDataCount()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' ListViewを表示
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objProgramKey As CProgramKey
        Dim intSubItemIndex As Integer

        ' Refreshes one row in place from the live key. Subitems are walked in the same
        ' visible-column order DispListView used, so column visibility must match what it was when
        ' the rows were built, or the SubItems index no longer lines up.
        objProgramKey = Me.[GetObject](GetObjectIndex(objListViewItem))
        With objListViewItem
            .ImageIndex = UCtlIconListAddress.GetImageIndex(objProgramKey)
            intSubItemIndex = 0
            .SubItems(intSubItemIndex).Text = GetItemData(objProgramKey, 0, Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
            For intColIndex As Integer = 1 To Me.m_ParameterInfo.ProgramKeyListColumn.Count - 1
                If Me.m_ParameterInfo.ProgramKeyListColumn(intColIndex).ColumnVisible Then
                    intSubItemIndex += 1
                    .SubItems(intSubItemIndex).Text = GetItemData(objProgramKey, Me.m_ParameterInfo.ProgramKeyListColumn(intColIndex).ItemNo, Me.m_DeviceInfo.DeviceData.Address.AbbrCollection, Me.m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' ListViewを表示
    ''' </summary>
    Public Sub ReDispListView()
        ' Refreshes every existing row without re-filtering, so rows stay listed even if their
        ' keys would now be hidden.
        With Me.lstProgramKey
            If .Items.Count > 0 Then
                For intItemIndex As Integer = 0 To .Items.Count - 1
                    Call DispListViewItem(.Items(intItemIndex))
                Next
            End If
        End With
    End Sub

#End Region

#Region " Control Event "
    ''' <summary>
    ''' SizeChanged
    ''' </summary>
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' MfpProgramKeySetting_Load
    ''' </summary>
    Private Sub MfpProgramKeySetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '   2012/10/31 Redmine#32595 Chg Start
        myProgramKeyCopyCollection = New CProgramKeyCollection
        '   2012/10/31 Redmine#32595 Chg End
        Call GetDataCount()
        ' The copy buffer is replaced on each load, so keys copied before the view was loaded
        ' again cannot be pasted. The counts are taken before the first display.
        Call DispListView()

    End Sub

#End Region

#Region " Button / Menu Enabled Control "
    ''' <summary>
    ''' SetButtonsEnabled
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim blnAllEdited As Boolean
        Dim blnEnable As Boolean
        Dim intEmptyStatusAll As CParameterInfo.DataEmptyStatus
        Dim intEmptyStatusUnder As CParameterInfo.DataEmptyStatus
        Dim intExistStatus As CParameterInfo.DataExistStatus

        ' With no selection, every button is disabled. For one row: an Deleted row cannot be
        ' edited or pasted into, and a registered row can be deleted and copied. An empty row
        ' accepts paste only when copied data exists and fits from the selection downward. For
        ' several rows: edit needs every key to be an entry with an enabled send mode, and delete
        ' needs at least one registered key. Paste is never offered.
        Select Case Me.lstProgramKey.SelectedItems.Count
            Case 0 :
                ' 選択無し
                Call SetEnabledEditButton(False)    '編集(&E)...
                Call SetEnabledDeleteButton(False)  '削除(&R)...
                Call SetEnabledCopyButton(False)    'コピー(&C)
                Call SetEnabledPasteButton(False)   '貼り付け(&P)
            Case 1
                '1項目選択
                Call GetSelectedRowStatus(intEmptyStatusAll, intEmptyStatusUnder, intExistStatus, blnAllEdited, blnEnable)
                Dim objProgramKey As CProgramKey = Me.SelectedObject(0)
                ' Edit is blocked for a Deleted slot. For any other single row it follows whether
                ' the key's send mode is enabled.
                If Me.SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    Call SetEnabledEditButton(False)
                Else
                    Call SetEnabledEditButton(blnEnable)
                End If

                If objProgramKey.IsExist Then
                    Call SetEnabledDeleteButton(True)
                    ' Copy needs the key to be an entry and the registered rows in the selection
                    ' to fit in myEmptyCount. With 1 selected registered key and 0 empty slots the
                    ' status is LimitOver, so Copy is disabled.
                    Call SetEnabledCopyButton(blnAllEdited And IsEmptyPastedData(intEmptyStatusAll))
                    Call SetEnabledPasteButton(False)
                Else
                    Call SetEnabledDeleteButton(False)
                    Call SetEnabledCopyButton(False)
                    If Me.SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        Call SetEnabledPasteButton(False)
                    Else
                        ' Paste needs a non-empty buffer no larger than the number of empty slots
                        ' from this row down.
                        Call SetEnabledPasteButton(IsExistCopyData(intEmptyStatusUnder))
                    End If
                End If
                objProgramKey = Nothing
            Case Else
                '複数選択
                Call GetSelectedRowStatus(intEmptyStatusAll, intEmptyStatusUnder, intExistStatus, blnAllEdited, blnEnable)
                Call SetEnabledEditButton(blnAllEdited And blnEnable)
                Call SetEnabledDeleteButton(IsExistRegistedData(intExistStatus))
                Call SetEnabledCopyButton(blnAllEdited And IsEmptyPastedData(intEmptyStatusAll))
                Call SetEnabledPasteButton(False)
        End Select

        ' Find is offered only when the collection holds at least one entry.
        If myEntryCount = 0 Then
            '検索無効
            Call SetEnabledFindButton(False)
        Else
            Call SetEnabledFindButton(True)
        End If

    End Sub

    ''' <summary>
    ''' 選択行に編集対象レコードが存在するかチェック
    ''' </summary>
    ''' <param name="objDataExist">DataExistStatus</param>
    ''' <returns>True:存在する True以外:存在しない</returns>
    ''' <remarks></remarks>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' A status not listed here returns the Boolean default, False.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 全選択行に空データがコピーに必要な件数あるかチェック
    ''' </summary>
    ''' <param name="objDataEmpty">DataEmptyStatus</param>
    ''' <returns>True:貼り付け可能 True以外:貼り付け不可</returns>
    ''' <remarks></remarks>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' LimitOver blocks the action and Normal allows it. Any other value returns the default,
        ' False.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' コピーデータがあるかチェックし、存在した場合貼り付け可能と判断
    ''' </summary>
    ''' <param name="objDataEmpty">DataEmptyStatus</param>
    ''' <returns>True:貼り付け可能 True以外:貼り付け不可</returns>
    ''' <remarks></remarks>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' An empty buffer blocks paste before the slot count is considered.
        If myProgramKeyCopyCollection.Count = 0 Then
            Return False
        End If

        Return IsEmptyPastedData(objDataEmpty)
    End Function

    ''' <summary>
    ''' 更新ボタンの設定
    ''' </summary>
    ''' <param name="blnEnabled">True:編集可能、False:編集不可</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each of these setters keeps the toolbar button, the context-menu item and the main
        ' form's menu item in step.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' 削除ボタンの設定
    ''' </summary>
    ''' <param name="bEnabled">True:設定可能、False:設定不可</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        ' Same three-way pattern for Delete.
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' コピーボタンの設定
    ''' </summary>
    ''' <param name="bEnabled">True:設定可能、False:設定不可</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ' Same three-way pattern for Copy.
        btnCopy_Acs.Enabled = bEnabled
        ctmCopy.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 貼り付けボタンの設定
    ''' </summary>
    ''' <param name="bEnabled">True:設定可能、False:設定不可</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ' Same three-way pattern for Paste.
        btnPaste_Acs.Enabled = bEnabled
        ctmPaste.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 検索ボタンの設定
    ''' </summary>
    ''' <param name="bEnabled">True:設定可能、False:設定不可</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        ' Same three-way pattern for Find.
        btnFind_AcsD.Enabled = bEnabled
        ctmSearch.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 選択行のステータスを返す
    ''' </summary>
    ''' <param name="objDataEmptyAll">DataEmptyStatus</param>
    ''' <param name="objDataEmptyUnder">DataEmptyStatus</param>
    ''' <param name="objDataExist">DataExistStatus</param>
    ''' <param name="bolAllEdited">True:すべてが編集済みの場合</param>
    ''' <param name="bolEnableEdit">True:編集可能の場合</param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolEnableEdit As Boolean)
        ' Expects at least one selected row, because SelectedIndices(0) below throws otherwise.
        ' Both callers are in the selected cases of SetButtonsEnabled.
        Dim intIndex As Integer
        Dim intEditedItemCount As Integer = 0
        Dim intRegistedItemCount As Integer = 0
        Dim intEmptyCount As Integer = 0
        Dim intEnableEditCount As Integer = 0
        Dim objProgramKey As CProgramKey

        ' 選択行からの情報取得
        For intIndex = 0 To Me.lstProgramKey.SelectedItems.Count - 1
            ' IsEntry counts toward "all edited", IsExist toward the registered count, and the
            ' send-mode check toward "editable". A row can count toward any mix of the three.
            objProgramKey = Me.SelectedObject(intIndex)
            If objProgramKey.IsEntry Then
                intEditedItemCount += 1
            End If
            If objProgramKey.IsExist Then
                intRegistedItemCount += 1
            End If
            If Me.m_ParameterInfo.IsEnableSendMode("", objProgramKey.SendConfiguration.AddressInfo.SendMode, Me.m_DeviceInfo, SelectedObject(intIndex)) Then
                intEnableEditCount += 1
            End If
            objProgramKey = Nothing
        Next

        ' 選択行に貼り付け可能かの判定
        If intRegistedItemCount > myEmptyCount Then
            ' Registered rows in the selection are compared with the collection-wide empty count:
            ' 3 selected registered keys with 2 empty slots give LimitOver.
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' 削除可能かの判定
        If intRegistedItemCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' 編集可能かの判定
        If intEditedItemCount = Me.lstProgramKey.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' 選択位置から以降の件数を求める
        Dim intSelectIndex As Integer = Me.lstProgramKey.SelectedIndices(0)
        ' Counts non-existing keys from the first selected row to the end of the listed rows only,
        ' so slots hidden by the filter do not count. Example: a selection at row 3 of 10, with 4
        ' non-existing keys in rows 3 to 9, gives 4, and a 5-key buffer then gives LimitOver.
        For intIndex = intSelectIndex To Me.lstProgramKey.Items.Count - 1
            objProgramKey = Me.[GetObject](GetObjectIndex(Me.lstProgramKey.Items(intIndex)))
            If Not objProgramKey.IsExist Then
                intEmptyCount += 1
            End If
        Next

        ' 選択位置から以降の貼り付け可能かの判定
        If myProgramKeyCopyCollection.Count > intEmptyCount Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' 選択行に編集対象データは編集可能なデータかの判定
        If intEnableEditCount = Me.lstProgramKey.SelectedItems.Count Then
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If

    End Sub

#End Region

#Region " GetObject "
    ''' <summary>Objectを取得する</summary>
    ''' <param name="intObjectIndex">オブジェクトIndex</param>
    ''' <value>オブジェクトIndex</value>
    ''' <remarks>
    ''' </remarks>
    Private Property [GetObject](ByVal intObjectIndex As Integer) As CProgramKey
        Get
            ' Indexed by collection position, not list row. The setter replaces the whole slot
            ' object.
            Return Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex)
        End Get
        Set(ByVal Value As CProgramKey)
            Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex) = Value
        End Set
    End Property


    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Reads back the collection index that DispListView stored in Tag.
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>選択行のオブジェクトを取得する</summary>
    ''' <param name="intSelectedIndex">選択行番号</param>
    ''' <returns>選択行のオブジェクト</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey
        ' intSelectedIndex is a position within SelectedItems, not a list row. With no selection
        ' the result is Nothing.
        Dim intObjectIndex As Integer
        intObjectIndex = SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return Me.[GetObject](intObjectIndex)
        End If
    End Function

    ''' <summary>選択行のオブジェクトindexを取得する</summary>
    ''' <param name="intSelectedIndex">選択行番号</param>
    ''' <returns>選択行のオブジェクトindex</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' -1 marks an empty selection. Otherwise the index must be below the selected count.
        If Me.lstProgramKey.SelectedItems.Count = 0 Then
            Return -1
        End If
        Return GetObjectIndex(Me.lstProgramKey.SelectedItems(intSelectedIndex))
    End Function
#End Region

#Region " Data Count "
    ''' <summary>
    ''' データ件数を取得する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub GetDataCount()
        Dim intNotUsedCount As Integer
        ' DataCount fills the entry, empty and not-used counts from the whole collection, not just
        ' the listed rows. The not-used count is not kept.
        Utility.CProgramKey.DataCount(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, myEntryCount, myEmptyCount, intNotUsedCount)
        DispEntryCount(myEntryCount)
    End Sub

    ''' <summary>
    ''' データ件数を表示する
    ''' </summary>
    ''' <param name="intEntryCount">登録件数</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' Shows entries over total slots: 12 entries in 100 slots reads "12 / 100" followed by the
        ' unit captured in myInit.
        Me.lblProgramItemCount.Text = intEntryCount.ToString & mySpltUnit & m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count & myItemUnit
    End Sub
#End Region

#Region " Control Click Event "

#Region "検索クリック"
    ''' <summary>
    ''' 検索ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        'オブジェクト作成
        Dim objFFindKeyWord As New DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Common.FFindKeyWord(Me.m_ParameterInfo.MessageBoxTitle, Me.m_ParameterInfo.HelpFolderPath, Me.lstProgramKey, Me.m_ParameterInfo.GetFindColumn(0, Me.m_ParameterInfo.ProgramKeyListColumn), Me.m_ParameterInfo.GetFindColumn(2, Me.m_ParameterInfo.ProgramKeyListColumn), "")

        'フォームに表示する
        With objFFindKeyWord
            ' The keyword is kept in the parameter info, so reopening Find starts with the
            ' previous search.
            .FindWord = m_ParameterInfo.FindKeyWord
            .ShowDialog()
            m_ParameterInfo.FindKeyWord = .FindWord
            .Dispose()
        End With
        objFFindKeyWord = Nothing

        ' Recomputed afterwards, because the dialog was handed the list view and the selection may
        ' have changed.
        Call SetButtonsEnabled()
    End Sub
#End Region

#Region "編集クリック"
    ''' <summary>
    ''' オリジナルデータを取得
    ''' </summary>
    ''' <param name="intIndex">インデックス</param>
    ''' <returns>CProgramKey</returns>
    ''' <remarks></remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey
        ' The baseline source is the DeviceDataB02 collection at the same index as the live slot.
        Return Me.m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection.Item(intIndex)
    End Function

    ''' <summary>
    ''' オリジナルデータを作成
    ''' </summary>
    ''' <param name="intIndex">インデックス</param>
    ''' <param name="objEditProgramKey">編集データ</param>
    ''' <returns>CProgramKey オリジナルデータ</returns>
    ''' <remarks></remarks>
    Private Function CreateOriginalInfo(ByVal intIndex As Integer, ByVal objEditProgramKey As CProgramKey) As CProgramKey
        ' Builds the baseline that an edit is compared with to choose the new EditFlag. Two cases
        ' give a defaulted copy of the edited key carrying the original flag: a slot flagged
        ' NotRegistered in DeviceDataB02, and a Registered slot whose edit is Deleted. In those
        ' cases the edit is measured against a blank slot. Otherwise the baseline is a copy of the
        ' DeviceDataB02 entry at the same index.
        Dim objProgramKey As CProgramKey
        ' フラグによってオリジナルデータを作成
        Select Case GetOriginalInfo(intIndex).EditFlag
            Case CEnumDefine.EEditFlag.NotRegistered
                ' 追加用フラグの場合は編集データをコピーし再設定する
                objProgramKey = objEditProgramKey.Copy
                Utility.CProgramKey.SettingDefault(objProgramKey)
                objProgramKey.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                Return objProgramKey
            Case CEnumDefine.EEditFlag.Registered
                Select Case objEditProgramKey.EditFlag
                    Case CEnumDefine.EEditFlag.Deleted
                        ' 編集対象データを削除にした場合は追加用データの型とする
                        objProgramKey = objEditProgramKey.Copy
                        Utility.CProgramKey.SettingDefault(objProgramKey)
                        objProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered
                        Return objProgramKey
                End Select
                Return GetOriginalInfo(intIndex).Copy
            Case Else
                ' 上記以外の場合はオリジナルデータをコピーする
                Return GetOriginalInfo(intIndex).Copy
        End Select
    End Function

    ''' <summary>
    ''' 編集ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim frmSingleEdit As FSingleEdit

        ' Index of the first selected row's key. The single-row path edits only this slot.
        Dim intEditIndex As Integer = Me.SelectedObjectIndex(0)
        Dim enuEditFlag As CEnumDefine.EEditFlag
        If Me.lstProgramKey.SelectedItems.Count = 1 Then
            frmSingleEdit = New FSingleEdit(m_ParameterInfo, Me.m_DeviceInfo)
            ' intFlag is 0 when an existing key is edited directly, 1 when a mode was chosen for
            ' an empty slot, and -1 when that choice was cancelled, in which case no edit dialog
            ' is shown.
            Dim intFlag As Integer = 0
            If Not Me.SelectedObject(0).IsExist Then
                Dim objFSelectMode As New FSelectMode(m_ParameterInfo, Me.m_DeviceInfo)
                With objFSelectMode
                    .EditProgramKey = Me.[GetObject](intEditIndex).Copy   ' オリジナルへの参照を避ける
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        intFlag = 1
                        frmSingleEdit.EditProgramKey = .EditProgramKey
                    Else
                        intFlag = -1
                    End If
                    .Dispose()
                End With
                objFSelectMode = Nothing
            End If

            If intFlag > -1 Then
                With frmSingleEdit
                    If intFlag = 0 Then
                        ' The dialog edits a copy, so the live slot changes only when OK is
                        ' pressed.
                        .EditProgramKey = Me.[GetObject](intEditIndex).Copy
                    End If

                    ' The comparison baseline is built after EditProgramKey is set, because for
                    ' NotRegistered and erased slots it is derived from the edited key itself.
                    Dim objProgramKey As CProgramKey = CreateOriginalInfo(intEditIndex, .EditProgramKey)

                    .OriginalProgramKey = objProgramKey
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        enuEditFlag = objProgramKey.EditFlag
                        ' When the refer type is unchanged, the field not in use is reset to the
                        ' baseline value. Only the active field (level for "Level", group for
                        ' "Group") can then differ in the Equals check below.
                        If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objProgramKey.ReferLicence.UseReferLicence) Then
                            If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
                                .EditProgramKey.ReferLicence.ReferPossibleLevel = objProgramKey.ReferLicence.ReferPossibleLevel
                            ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
                                .EditProgramKey.ReferLicence.ReferGroupNo = objProgramKey.ReferLicence.ReferGroupNo
                            End If
                        End If
                        ' An unchanged key keeps the original flag. A changed key becomes
                        ' Modified if the original was Registered, and Appended if it was
                        ' NotRegistered. Any other original flag leaves whatever flag the edited
                        ' copy already has.
                        If .EditProgramKey.Equals(objProgramKey) Then
                            .EditProgramKey.EditFlag = enuEditFlag
                        Else
                            Select Case enuEditFlag
                                Case CEnumDefine.EEditFlag.Registered
                                    .EditProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified
                                Case CEnumDefine.EEditFlag.NotRegistered
                                    .EditProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select
                        End If
                        ' The edited copy replaces the slot, then the counts and the selected row
                        ' are refreshed.
                        Me.[GetObject](intEditIndex) = .EditProgramKey
                        Me.GetDataCount()
                        Me.DispListViewItem(Me.lstProgramKey.SelectedItems(0))
                    End If
                End With
            End If

            Me.SetButtonsEnabled()
            ' The edit form is disposed on every path, including when the mode choice was
            ' cancelled.
            frmSingleEdit.Dispose()
            frmSingleEdit = Nothing
            Me.lstProgramKey.Focus()

            ' The tree is refreshed after every edit attempt, including a cancelled one.
            Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

        ElseIf (Me.lstProgramKey.SelectedItems.Count > 1) Then
            ' Prefill for the multi-select dialog: the shared refer type and value, or empty
            ' strings when the selection is mixed.
            Dim strRefferCheck As String = Me.GetRefer

            Dim intSelectedIndexes(Me.lstProgramKey.SelectedItems.Count - 1) As Integer
            Dim strLevel As String = Me.GetReferPossibleLevel(strRefferCheck)
            Dim frmSelectReferMulti As New FSelectReferMulti(Me.m_DeviceInfo, strRefferCheck, strLevel, Me.m_ParameterInfo)
            frmSelectReferMulti.IsGroupEdit = False
            Try
                If frmSelectReferMulti.ShowDialog.Equals(Windows.Forms.DialogResult.OK) Then
                    For intLoop As Integer = 0 To Me.lstProgramKey.SelectedItems.Count - 1
                        Dim objProgramKey As CProgramKey = SelectedObject(intLoop)
                        Dim intSelectedIndex As Integer = SelectedObjectIndex(intLoop)
                        intSelectedIndexes(intLoop) = intSelectedIndex

                        ' Built before the refer fields are changed below, since for NotRegistered
                        ' and erased slots it is copied from this same object. objProgramKey is
                        ' the live object and is changed in place.
                        Dim objOriginalInfo As CProgramKey = CreateOriginalInfo(intSelectedIndex, objProgramKey)

                        With objProgramKey
                            ' Writes the chosen type. Only the field matching it is written, so
                            ' the other field keeps its old value.
                            .ReferLicence.UseReferLicence = frmSelectReferMulti.UseReferLicence
                            If .ReferLicence.UseReferLicence = "Level" Then
                                .ReferLicence.ReferPossibleLevel = frmSelectReferMulti.ReferPossibleLevel
                            ElseIf .ReferLicence.UseReferLicence = "Group" Then
                                .ReferLicence.ReferGroupNo = frmSelectReferMulti.ReferGroupNo
                            End If
                        End With

                        ' Same flag rule as the single edit, applied to each selected key.
                        enuEditFlag = objOriginalInfo.EditFlag
                        If objProgramKey.Equals(objOriginalInfo) Then
                            objProgramKey.EditFlag = enuEditFlag
                        Else
                            Select Case enuEditFlag
                                Case CEnumDefine.EEditFlag.Registered
                                    objProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified
                                Case CEnumDefine.EEditFlag.NotRegistered
                                    objProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select
                        End If
                        Me.[GetObject](intSelectedIndex) = objProgramKey
                        Me.DispListViewItem(Me.lstProgramKey.SelectedItems(intLoop))
                    Next
                    ' Counts are taken once, after all rows are updated.
                    Me.GetDataCount()
                End If
                Me.SetButtonsEnabled()
            Finally
                ' Finally disposes the dialog even if an update throws.
                frmSelectReferMulti.Dispose()
                frmSelectReferMulti = Nothing
            End Try

            Me.lstProgramKey.Focus()
            Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns the refer type shared by every selected key, or empty when any differs: "Level",
    ''' "Level", "Group" gives empty. An empty first value is returned at once. The first selected
    ''' key is dereferenced, so a selection is required.
    ''' </summary>
    Private Function GetRefer() As String
        Dim intIndex As Integer
        Dim objProgramKey As CProgramKey
        Dim strTargetRefer As String = ""

        intIndex = 0
        objProgramKey = SelectedObject(intIndex)
        strTargetRefer = objProgramKey.ReferLicence.UseReferLicence

        If strTargetRefer = "" Then
            Return strTargetRefer
        End If

        For intIndex = 1 To Me.lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(intIndex)
            If Not strTargetRefer = objProgramKey.ReferLicence.UseReferLicence Then
                strTargetRefer = ""
                Exit For
            End If
        Next

        Return strTargetRefer
    End Function

    ''' <summary>
    ''' For a shared type, returns the shared level (for "Level") or group number (for any other
    ''' type) across the selection, and becomes empty at the first mismatch; levels "3", "3" give
    ''' "3". An empty type gives empty at once.
    ''' </summary>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
        Dim intIndex As Integer
        Dim objProgramKey As CProgramKey
        Dim strLevel As String = ""

        If strTargetRefer = "" Then
            Return strLevel
        End If

        intIndex = 0
        objProgramKey = SelectedObject(intIndex)
        If strTargetRefer = "Level" Then
            strLevel = objProgramKey.ReferLicence.ReferPossibleLevel
        Else
            strLevel = objProgramKey.ReferLicence.ReferGroupNo
        End If

        For intIndex = 1 To Me.lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(intIndex)
            If strTargetRefer = "Level" Then
                If strLevel = objProgramKey.ReferLicence.ReferPossibleLevel Then

                Else
                    strLevel = ""
                    Exit For
                End If
            Else
                If strLevel = objProgramKey.ReferLicence.ReferGroupNo Then

                Else
                    strLevel = ""
                    Exit For
                End If
            End If
        Next

        Return strLevel
    End Function
#End Region

#Region "削除クリック"
    ''' <summary>
    ''' 削除ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim intIndex As Integer
        Dim objProgramKey As CProgramKey

        ' Nothing changes unless the user confirms.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
            ' 選択行＞０の場合
            For intIndex = 0 To Me.lstProgramKey.SelectedItems.Count - 1
                objProgramKey = SelectedObject(intIndex)
                With objProgramKey
                    ' 選択レコードの状態によってフラグを設定
                    Select Case .EditFlag
                        ' Keys that exist on the device become Deleted, and keys added or failed
                        ' in this session go back to NotRegistered. Any other flag, such as an
                        ' already Deleted or NotRegistered key, is left as it is.
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                            ' 登録済データの場合
                            .EditFlag = CEnumDefine.EEditFlag.Deleted
                        Case CEnumDefine.EEditFlag.Appended
                            ' 追加したデータの場合
                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                            ' 追加時に参照だった場合
                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    End Select
                    ' The slot's content is then blanked and defaulted whatever its flag. The row
                    ' stays in the list and is redrawn in place rather than re-filtered.
                    .Name = ""
                    .SendConfiguration.AddressInfo.SendMode = "None"
                    Utility.CProgramKey.SettingDefault(objProgramKey)
                End With
                Me.DispListViewItem(Me.lstProgramKey.SelectedItems(intIndex))
            Next
        Else
            Exit Sub
        End If

        'データ件数取得
        Me.GetDataCount()
        Call Me.SetButtonsEnabled()
        Me.lstProgramKey.Focus()

        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
    End Sub
#End Region

#Region "コピークリック"
    ''' <summary>
    ''' コピーボタンをクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
        Dim intIndex As Integer

        ' Each copy replaces the previous buffer.
        myProgramKeyCopyCollection = New CProgramKeyCollection

        For intIndex = 0 To Me.lstProgramKey.SelectedItems.Count - 1
            ' Copies are buffered, so later edits to the slots do not change the buffer.
            Dim objProgramKey As CProgramKey = SelectedObject(intIndex).Copy
            ' A group number of "0" is stored as "1" in the buffered copy.
            If objProgramKey.ReferLicence.ReferGroupNo = "0" Then
                objProgramKey.ReferLicence.ReferGroupNo = "1"
            End If
            ' Only entries are buffered. Copying only empty slots leaves the buffer empty, which
            ' disables Paste.
            If objProgramKey.IsEntry = True Then
                myProgramKeyCopyCollection.Add(objProgramKey)
            End If
        Next

    End Sub
#End Region

#Region "貼付クリック"
    ''' <summary>
    ''' 貼り付けボタンをクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
        ' コピーしたデータが無い場合
        If myProgramKeyCopyCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")

            Exit Sub
        End If

        Dim intIndex As Integer
        Dim intFirstIndex As Integer = Me.lstProgramKey.SelectedIndices(0)
        Dim intListIndex As Integer
        Dim intObjectIndex As Integer
        Dim strProgramKeyNumber As String

        Dim objPasteProgramKeyCollection As CProgramKeyCollection
        Dim objProgramKey As CProgramKey

        ' GetPasteEnableData returns the buffered keys that can go to this device. If some were
        ' dropped, the user must agree to paste the rest, and No cancels the whole paste.
        objPasteProgramKeyCollection = Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, Me.m_DeviceInfo, Me.m_ParameterInfo)

        If objPasteProgramKeyCollection.Count <> myProgramKeyCopyCollection.Count Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' 貼り付け処理
        For intIndex = 0 To objPasteProgramKeyCollection.Count - 1
            ' Each key goes to the next slot without an entry, at or below the current start, so
            ' entry rows are skipped. With the selection at row 4, an entry at row 5 and empty
            ' rows 4 and 6, two keys land in rows 4 and 6. When no slot is left, the remaining
            ' keys are not pasted.
            intListIndex = SearchPasteItemByList(intFirstIndex)
            If intListIndex < 0 Then
                Exit For
            End If
            intObjectIndex = GetObjectIndex(Me.lstProgramKey.Items(intListIndex))

            ' The slot's own key number is saved before the copy replaces the slot. It is then
            ' written back, and the S/MIME address number is set to match.
            strProgramKeyNumber = Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex).KeyNo
            Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex) = objPasteProgramKeyCollection(intIndex).Copy
            objProgramKey = Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex)

            ' Pasted keys are always marked Appended, whatever the slot held before.
            objProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended
            objProgramKey.KeyNo = strProgramKeyNumber
            objProgramKey.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strProgramKeyNumber
            ' 2013/04/03 ADD START
            If objProgramKey.WhatIsMySendMode() = CEnumDefine.SendModeType.Fax _
                AndAlso Me.m_ParameterInfo.IsSupportFax2nd(Me.m_DeviceInfo, "") _
                AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") _
                AndAlso objProgramKey.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                ' For a fax key on a device that supports a second fax line: if that line is set
                ' to "ReceiveOnly" and the key uses "Line2", the key is moved to "Line1".
                objProgramKey.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
            End If
            ' 2013/04/03 ADD END
            DispListViewItem(Me.lstProgramKey.Items(intListIndex))
            ' The next search starts after the slot just filled.
            intFirstIndex = intListIndex + 1
        Next

        Me.GetDataCount()
        Call Me.SetButtonsEnabled()

        Me.lstProgramKey.Focus()

        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
    End Sub


    ''' <summary>
    ''' 貼付開始位置から貼付可能位置を検索し、貼付可能なListViewのIndexを返す
    ''' </summary>
    ''' <param name="intFirstListIndex">検索を開始するList Index</param>
    ''' <returns>貼付可能ListViewのIndex(-1の場合は貼付け不可)</returns>
    ''' <remarks></remarks>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intSearchIndex As Integer
        Dim intRetIndex As Integer
        Dim objProgramKey As CProgramKey

        intRetIndex = -1
        ' Returns -1 when the start is past the last row or when no row from there on lacks an
        ' entry.
        If intFirstListIndex <= Me.lstProgramKey.Items.Count - 1 Then
            For intSearchIndex = intFirstListIndex To Me.lstProgramKey.Items.Count - 1
                objProgramKey = Me.[GetObject](GetObjectIndex(Me.lstProgramKey.Items(intSearchIndex)))
                If Not objProgramKey.IsEntry Then
                    intRetIndex = intSearchIndex
                    Exit For
                End If
            Next
        End If
        Return intRetIndex
    End Function
#End Region

#Region "リストViewダブルクリック"
    ''' <summary>
    ''' Listboxのダブルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstProgramKey_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' PerformClick raises Click only when the button can be selected, so a double-click does
        ' nothing while Edit is disabled.
        btnEdit_AcsD.PerformClick()
    End Sub
#End Region

#Region "コントロールキーアップ"
    ''' <summary>
    ''' コントロールキー押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstProgramKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The selection may have changed, so the commands are recomputed.
        Call SetButtonsEnabled()
    End Sub
#End Region

#Region "マウスアップ"
    ''' <summary>
    ''' マウスアップ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The selection may have changed, so the commands are recomputed.
        Call SetButtonsEnabled()
    End Sub
#End Region

#Region "コンテキストメニュー"
    ''' <summary>
    ''' コンテキストコピーen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        ' Routed through the button, so the button's enabled state also governs this menu item.
        btnCopy_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' コンテキストデリートen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        ' Routed through the Delete button, so its enabled state applies here too.
        btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' コンテキストエディットen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Routed through the Edit button, so its enabled state applies here too.
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' コンテキストペーストen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        ' Routed through the Paste button, so its enabled state applies here too.
        btnPaste_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' コンテキストサーチen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        ' Routed through the Find button, so its enabled state applies here too.
        btnFind_AcsD.PerformClick()
    End Sub
#End Region

#Region "チェックボックス"
    ''' <summary>
    ''' チェックボックスをクリックした時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' ItemCheck fires before the checked state changes. The event args, which carry the new
        ' value, go to the filter before the list is rebuilt.
        myFilter.SetFilterItem(e)
        Call DispListView()
    End Sub

    ''' <summary>
    ''' リスト表示の判断
    ''' </summary>
    ''' <param name="objProgramKey"></param>
    ''' <returns>True:表示True以外:表示しない</returns>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean
        ' Entries are shown when their own send mode is checked, and slots without an entry when
        ' the last send-mode entry is checked. UBound gives that last index.
        If objProgramKey.IsEntry Then
            Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
        Else
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
        End If

    End Function
#End Region


#End Region


End Class
End Namespace
