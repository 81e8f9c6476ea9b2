' Shows and edits the device's program keys in a list view, where each row mirrors one CProgramKey
' in m_DeviceInfo.DeviceData.Address.ProgramKeyCollection and is linked to it through the row Tag.
' A send-mode filter decides which keys get a row. The edit, delete, copy and paste handlers
' change keys in that collection and set each EditFlag against a baseline taken from
' DeviceDataB02. Each handler then redraws only the rows it touched, recounts entries, refreshes
' the buttons and calls m_ParameterInfo.UpdateTree. Copy fills a private collection, which paste
' writes into non-entry rows from the selection downward. The IOPPH10PLUGIN compile constant picks
' whether the V40 or the V34 data object namespaces are imported.
Imports System.Math
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
#If IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Address.ProgramKey
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Address.ProgramKey
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#End If

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' m_DeviceInfo and m_ParameterInfo, used throughout, are held by AbstractMfpView, which receives
''' them from the constructor. Button, context menu and main menu states are kept in step by
''' SetButtonsEnabled after each change.
''' </summary>
Public Class MfpProgramKeySetting
    Inherits AbstractMfpView

#Region "宣言部"

    ''' -----------------------------------------------------------------------------
    ''' <summary>プログラム短縮分クリップボードコピー用コレクション</summary>
    ''' -----------------------------------------------------------------------------
    Private myProgramKeyCopyCollection As CProgramKeyCollection

    ''' -----------------------------------------------------------------------------
    ''' <summary>メッセージボックスアクセスオブジェクト</summary>
    ''' -----------------------------------------------------------------------------
    Private myMessageBox As CMessageBox

    ''' <summary>
    ''' Send-mode filter over clbSendModeFilter. IsView asks it whether a send mode is checked, and
    ''' the ItemCheck handler updates it before the list is rebuilt.
    ''' </summary>
    Private myFilter As CFilter

    ''' <summary>
    ''' Unit text placed after the total in the count label. myInit reads it from the label's own
    ''' text before DispEntryCount first overwrites that text.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator between the entry count and the total, so the label reads like "12 / 50".
    ''' </summary>
    Private mySpltUnit As String

    ''' <summary>
    ''' Number of empty keys as last reported by Utility.CProgramKey.DataCount. GetSelectedRowStatus
    ''' compares the number of selected existing keys against it to decide whether copy is allowed.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Number of entered keys from the same count. It drives the count label and whether the find
    ''' button is enabled.
    ''' </summary>
    Private myEntryCount As Integer

    ''' <summary>
    ''' Send mode names filled by CreateSendModeList. The filter is built from this array, and
    ''' IsView uses its last element for keys that are not entries.
    ''' </summary>
    Private mySendModeList() As String

#End Region

#Region "フォームの制御処理"

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo,
                   ByVal _DeviceInfo As MfpData.CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor runs first because myInit reads m_ParameterInfo and m_DeviceInfo.
        ' InitializeComponent must come before myInit because myInit uses the designer-created
        ' controls.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        '
        'この呼び出しは、Windows フォーム デザイナで必要です。
        '
        InitializeComponent()

        '
        'InitializeComponent() 呼び出しの後で初期化を追加します。
        '
        myInit()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>フォームオブジェクトの初期化を行う</summary>
    ''' -----------------------------------------------------------------------------
    Private Sub myInit()
        ' Starts with an empty copy collection, so paste stays disabled until something is copied.
        myProgramKeyCopyCollection = New CProgramKeyCollection
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        myFilter = New CFilter(Me.clbSendModeFilter, m_ParameterInfo)

        '   プロフィール適用
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        '送信モードリストの作成
        Utility.CProgramKey.CreateSendModeList(mySendModeList, m_ParameterInfo, "", m_DeviceInfo)

        '   リストビュー初期化
        Me.InitListView()

        ' Runs after CreateSendModeList has filled mySendModeList, because the filter is built
        ' from that array; IsView later reads the same array.
        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)

        ' The label still holds its design-time text here. DispEntryCount later rebuilds the label
        ' as count, separator, total and this unit.
        myItemUnit = Space(1) & lblProgramItemCount.Text
        mySpltUnit = Space(1) & "/" & Space(1)

        '   各種イベントハンドラの追加
        AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck
        ' These list handlers are wired with AddHandler rather than Handles. Each mouse or key
        ' release re-evaluates the buttons, and a double-click runs the edit button.
        AddHandler lstProgramKey.MouseUp, AddressOf lstProgramKey_MouseUp
        AddHandler lstProgramKey.KeyUp, AddressOf lstProgramKey_KeyUp
        AddHandler lstProgramKey.DoubleClick, AddressOf lstProgramKey_DoubleClick
    End Sub

    ''' <summary>
    ''' Applies the shared list style with the edit context menu and icons, then builds the columns
    ''' from ProgramKeyListColumn. DispListView and DispListViewItem follow the same column
    ''' visibility flags.
    ''' </summary>
    Private Sub InitListView()
        CFormUtility.SetListViewStyle(Me.lstProgramKey, EditContextMenu, ctlIconList.Items, True)
        Utility.CProgramKey.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, Me.lstProgramKey)
    End Sub

#End Region

#Region "リストビューコントロールの制御処理"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 　フィルタリング状態を取得する
    ''' </summary>
    ''' <param name="objProgramKey">プログラム短縮オブジェクト</param>
    ''' <returns>True：フィルタ対象外、False：フィルタ対象</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean

        ' An entered key is shown when its own send mode is checked in the filter. A key that is
        ' not an entry is judged by the last mode in mySendModeList instead of its own.
        If objProgramKey.IsEntry Then
            Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
        Else
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
        End If

    End Function

    Private Function GetItemData(ByVal objProgramKey As CProgramKey, ByVal intItemNo As Integer,
                                 ByVal objAbbrCollection As CAbbrCollection,
                                 ByVal objGroupAbbrCollection As CGroupAbbrCollection) As String
        ' Maps a column's ItemNo to cell text: 0 edit state, 1 button number, 2 name, 3 send mode
        ' name, 4 address text resolved through the abbreviation and group collections. Any other
        ' number gives an empty cell.
        Select Case intItemNo
            Case 0  '編集状態
                Return m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)
            Case 1  'ボタン番号
                Return objProgramKey.DispKeyNo
            Case 2  '宛先名
                Return objProgramKey.Name
            Case 3  '送信モード
                Return m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode,
                                                                 objProgramKey.IsEntry)
            Case 4  '宛先
                Return m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo,
                                                       objAbbrCollection, objGroupAbbrCollection)
            Case Else
                Return ""
        End Select
    End Function

    Public Sub DispListView()
        Dim intColumn As Integer
        Dim lstItem As ListViewItem
        Dim objProgramKey As CProgramKey

        Cursor = Cursors.WaitCursor
        With Me.lstProgramKey
            ' BeginUpdate and EndUpdate bracket the rebuild, so the list is painted once after all
            ' rows are added.
            .BeginUpdate()

            .Items.Clear()
            ' Without a sorter the rows stay in collection order. SearchPasteItemByList and
            ' GetSelectedRowStatus rely on that order when they scan by row position.
            .ListViewItemSorter = Nothing

            For Each objProgramKey In m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                If IsView(objProgramKey) Then
                    ' The first cell always holds the edit state (item 0). Later cells follow only
                    ' the visible entries of ProgramKeyListColumn from index 1, in order, each
                    ' filled by its ItemNo.
                    lstItem = .Items.Add(GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection,
                                                     m_DeviceInfo.DeviceData.Address.GroupAbbrCollection),
                                         UCtlIconListAddress.GetImageIndex(objProgramKey))
                    With lstItem
                        For intColumn = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                            If m_ParameterInfo.ProgramKeyListColumn(intColumn).ColumnVisible Then
                                'サブアイテム（列）追加
                                .SubItems.Add(GetItemData(objProgramKey,
                                    m_ParameterInfo.ProgramKeyListColumn(intColumn).ItemNo,
                                    m_DeviceInfo.DeviceData.Address.AbbrCollection,
                                    m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                            End If
                        Next

                        ' The Tag is the collection index that GetObjectIndex reads back and
                        ' GetObject uses. It is KeyNo minus one, so KeyNo "5" maps to index 4,
                        ' which matches only while each key sits at position KeyNo - 1 in the
                        ' collection.
                        .Tag = CInt(objProgramKey.KeyNo) - 1
                    End With
                End If
            Next

            .EndUpdate()

            ' Once the rows are rebuilt none is selected, so a non-empty list starts with its
            ' first row selected and SetButtonsEnabled has a row to work on.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items.Item(0).Selected = True
            End If
        End With

        ' Refreshes the buttons for the new selection, and the count label for the current
        ' collection.
        Me.SetButtonsEnabled()
        GetDataCount()
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Rewrites an existing row in place: the icon and cell texts are recomputed from the key its
    ''' Tag points to. Cells are addressed by running position over the visible columns, so the row
    ''' must have been built by DispListView with the same visibility settings.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        'オブジェクトを取得
        Dim objProgramKey As CProgramKey = Me.GetObject(Me.GetObjectIndex(objListViewItem))
        Dim intColumn As Integer
        Dim intItemIndex As Integer


        With objListViewItem
            .ImageIndex = UCtlIconListAddress.GetImageIndex(objProgramKey)
            With .SubItems
                intItemIndex = 0
                .Item(intItemIndex).Text = GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection,
                                                      m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)

                For intColumn = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                    If m_ParameterInfo.ProgramKeyListColumn(intColumn).ColumnVisible Then
                        intItemIndex += 1
                        .Item(intItemIndex).Text = GetItemData(objProgramKey,
                            m_ParameterInfo.ProgramKeyListColumn(intColumn).ItemNo,
                            m_DeviceInfo.DeviceData.Address.AbbrCollection,
                            m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
                    End If
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Redraws every row already in the list without rebuilding it, so filtering, selection and row
    ''' order stay as they are.
    ''' </summary>
    Public Sub ReDispListView()
        Dim intIndex As Integer

        With Me.lstProgramKey
            If .Items.Count > 0 Then
                For intIndex = 0 To .Items.Count - 1
                    DispListViewItem(.Items(intIndex))
                Next
            End If
        End With
    End Sub

    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    Private Sub MfpProgramKeySetting_Load(ByVal sender As Object, ByVal e As EventArgs) _
            Handles Me.Load
        ' Recreating the copy collection drops anything copied before the form loads.
        myProgramKeyCopyCollection = New CProgramKeyCollection

        ' Counting before DispListView sets myEntryCount, which SetButtonsEnabled reads at the end
        ' of DispListView to enable or disable the find button.
        GetDataCount()

        '   短縮データ表示
        DispListView()
    End Sub

#Region "ボタンの使用可能情報を設定する"

    ''' <summary>
    ''' Sets edit, delete, copy, paste and find from the current selection. Each setter also updates
    ''' the matching context menu item and the main form's edit menu item.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim bolAllEdited, bolEnableEdit As Boolean
        Dim objDataEmptyAll, objDataEmptyUnder As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus

        Select Case lstProgramKey.SelectedItems.Count
            ' With nothing selected, no row action applies.
            Case 0  '選択されていない場合
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
                Me.SetEnabledCopyButton(False)
                Me.SetEnabledPasteButton(False)

            Case 1  '１つ選択されている場合
                Dim objProgramKey As CProgramKey

                ' For one row, editing is allowed when its send mode passes IsEnableSendMode,
                ' unless the key is marked Deleted.
                Me.GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
                objProgramKey = Me.SelectedObject(0)

                If Me.SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                    Me.SetEnabledEditButton(False)
                Else
                    Me.SetEnabledEditButton(bolEnableEdit)
                End If

                ' An existing key can be deleted, and it can be copied when it is an entry and the
                ' empty count can take it. An absent, non-deleted key accepts a paste only if the
                ' copy collection fits into the non-existing rows from it to the end of the list.
                If objProgramKey.IsExist() Then
                    '登録状態の場合
                    Me.SetEnabledDeleteButton(True)
                    Me.SetEnabledCopyButton(bolAllEdited And Me.IsEmptyPastedData(objDataEmptyAll))
                    Me.SetEnabledPasteButton(False)
                Else
                    Me.SetEnabledDeleteButton(False)
                    Me.SetEnabledCopyButton(False)
                    If Me.SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                        Me.SetEnabledPasteButton(False)
                    Else
                        Me.SetEnabledPasteButton(Me.IsExistCopyData(objDataEmptyUnder))
                    End If
                End If

            ' With several rows, edit needs every row to be an entry with a usable send mode.
            ' Delete needs at least one existing row, copy needs all rows to be entries with
            ' enough empty keys for the existing ones, and paste is never offered.
            Case Else   '２つ以上選択されている場合
                Me.GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)

                Me.SetEnabledEditButton(bolAllEdited And bolEnableEdit)
                Me.SetEnabledDeleteButton(Me.IsExistRegistedData(objDataExist))
                Me.SetEnabledCopyButton(bolAllEdited And Me.IsEmptyPastedData(objDataEmptyAll))
                Me.SetEnabledPasteButton(False)

        End Select

        ' Find is enabled only when at least one key is entered, using myEntryCount as
        ' GetDataCount last set it.
        If Me.myEntryCount = 0 Then
            SetEnabledFindButton(False)
        Else
            SetEnabledFindButton(True)
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>登録データの存在するデータかを返す</summary>
    ''' <param name="objDataExist">登録データ存在フラグ</param>
    ''' <returns>True=登録データ存在, False=登録データ不存在</returns>
    ''' -----------------------------------------------------------------------------
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' Turns the status into a Boolean: True for ExistEntryData, False for NoEntryData.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData  ''登録データが存在しない場合
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData  ''登録データが存在する場合
                Return True
        End Select
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>空きデータが上限を超えないかどうかのステータスを返す</summary>
    ''' <param name="objDataEmpty">空きデータ不足フラグ</param>
    ''' <returns>True=空きあり, False=空きなし</returns>
    ''' -----------------------------------------------------------------------------
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' True for Normal and False for LimitOver.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver   ''空きデータが不足する場合
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal  ''空きデータが不足しない場合
                Return True
        End Select
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>クリップボードに貼り付け可能なデータがあるかどうか返す</summary>
    ''' <param name="objDataEmpty">貼り付け位置から下部に必要とされる空きデータ数</param>
    ''' <returns>True=貼り付け可能データあり, False=貼り付け可能データなし</returns>
    ''' -----------------------------------------------------------------------------
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' An empty copy collection means there is nothing to paste, whatever the free space.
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
    ''' Each of these setters applies one flag to the button, its context menu item and the matching
    ''' item on the FDeviceView menu.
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

    ''' -----------------------------------------------------------------------------
    ''' <summary>検索ボタンの状態をセットする</summary>
    ''' <param name="blnEnabled">検索ボタンを有効にするかどうか</param>
    ''' -----------------------------------------------------------------------------
    Private Sub SetEnabledFindButton(ByVal blnEnabled As Boolean)
        btnFind_AcsD.Enabled = blnEnabled
        ctmSearch.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = blnEnabled
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>選択行状態を取得する -</summary>
    ''' <param name="objDataEmptyAll">空きデータ不足ステータス：全選択行[ OUT ]</param>
    ''' <param name="objDataEmptyUnder">空きデータ不足ステータス：選択行を末尾に貼り付ける場合[ OUT ]</param>
    ''' <param name="objDataExist">登録データ存在ステータス［ IN ]</param>
    ''' <param name="bolAllEdited">選択行すべて編集可ステータス[ OUT ]</param>
    ''' <param name="bolEnableEdit">編集可能データ存在ステータス[ OUT ]</param>
    ''' -----------------------------------------------------------------------------
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus,
                                          ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus,
                                          ByRef objDataExist As CParameterInfo.DataExistStatus,
                                          ByRef bolAllEdited As Boolean,
                                          ByRef bolEnableEdit As Boolean)
        ' In one pass it counts how many selected keys are entries, how many exist, and how many
        ' have a send mode that IsEnableSendMode accepts. It then turns these counts into the
        ' output statuses.
        Dim intIndex As Integer
        Dim intEntryCount As Integer = 0

        Dim intExistCount As Integer = 0

        Dim intEditablsCount As Integer = 0
        Dim intLastEmptyCount As Integer = 0

        With Me.lstProgramKey
            For intIndex = 0 To .SelectedItems.Count - 1
                If Me.SelectedObject(intIndex).IsEntry Then
                    intEntryCount += 1
                End If
                If Me.SelectedObject(intIndex).IsExist Then
                    intExistCount += 1
                End If

                If Me.m_ParameterInfo.IsEnableSendMode("", Me.SelectedObject(intIndex).SendConfiguration.AddressInfo.SendMode,
                    m_DeviceInfo, Me.SelectedObject(intIndex)) Then
                    intEditablsCount += 1
                End If

            Next intIndex

            ' Copy space: the existing selected keys must fit in myEmptyCount. Example: with three
            ' rows selected, two existing and one empty key, 2 > 1 gives LimitOver and copy is
            ' disabled.
            If intExistCount > myEmptyCount Then
                objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
            Else
                objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
            End If

            ' Delete needs at least one existing selected key.
            If intExistCount = 0 Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If

            ' True only when every selected key is an entry.
            If intEntryCount = .SelectedItems.Count Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If

            ' Paste space counts non-existing rows from the first selected row to the end of the
            ' list as shown, so keys hidden by the filter are not counted. Example: three copied
            ' keys and two such rows give 3 > 2, so LimitOver and paste is disabled.
            ' SelectedIndices(0) needs at least one selected row, which both calls in
            ' SetButtonsEnabled ensure.
            For intIndex = .SelectedIndices(0) To .Items.Count - 1
                If Not Me.GetObject(Me.GetObjectIndex(.Items(intIndex))).IsExist Then intLastEmptyCount += 1
            Next intIndex

            If Me.myProgramKeyCopyCollection.Count > intLastEmptyCount Then
                objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
            Else
                objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
            End If

            ' True only when every selected key passed IsEnableSendMode.
            If intEditablsCount = .SelectedItems.Count Then
                bolEnableEdit = True
            Else
                bolEnableEdit = False
            End If

        End With
    End Sub

#End Region

    ''' -----------------------------------------------------------------------------
    ''' <summary>短縮データへのインデクサ（ListViewItem用）</summary>
    ''' -----------------------------------------------------------------------------
    Private Property GetObject(ByVal intObjectIndex As Integer) As CProgramKey
        Get
            ' Indexed property over ProgramKeyCollection. The setter replaces the whole entry at
            ' that index, which is how the edited and pasted keys are stored back.
            Return m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex)
        End Get
        Set(ByVal Value As CProgramKey)
            m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex) = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>短縮データインデックスへの変換</summary>
    ''' <param name="intListViewItem">ListViewItem</param>
    ''' <returns>短縮データインデックス</returns>
    ''' -----------------------------------------------------------------------------
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Reads back the collection index that DispListView wrote into the Tag.
        Return CInt(intListViewItem.Tag)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>選択された短縮データオブジェクトを取得する</summary>
    ''' <param name="intSelectedIndex">選択短縮データインデックス [IN]</param>
    ''' <returns>ダイアル短縮データ</returns>
    ''' -----------------------------------------------------------------------------
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey
        ' Gives Nothing when no row is selected; otherwise the key behind the given position in
        ' SelectedItems.
        Dim objIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If objIndex < 0 Then
            Return Nothing
        End If

        Return Me.GetObject(objIndex)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>選択された短縮データインデックスを取得する</summary>
    ''' <param name="intSelectedIndex">選択短縮データインデックス [IN]</param>
    ''' <returns>選択ダイアル短縮データインデックス</returns>
    ''' -----------------------------------------------------------------------------
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' -1 marks an empty selection for SelectedObject.
        If lstProgramKey.SelectedItems.Count = 0 Then
            Return -1
        End If

        Return Me.GetObjectIndex(Me.lstProgramKey.SelectedItems(intSelectedIndex))
    End Function

    Public Sub GetDataCount()
        Dim intNotEntryCount As Integer
        ' DataCount fills myEntryCount and myEmptyCount by reference; SetButtonsEnabled and
        ' GetSelectedRowStatus read them later.
        Utility.CProgramKey.DataCount(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection,
                              myEntryCount, myEmptyCount, intNotEntryCount)
        DispEntryCount(myEntryCount)
    End Sub

    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' Joins the entry count, separator, total number of keys and unit. Example: with 12
        ' entries among 50 keys and unit text U, the label reads "12 / 50 U".
        Me.lblProgramItemCount.Text = intEntryCount.ToString & mySpltUnit &
            m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count &
            myItemUnit
    End Sub
#End Region

#Region "イベント処理"
#Region "短縮一覧の制御処理"

    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnFind_AcsD.Click
        ' Opens the keyword search over the list view itself, with the find columns that
        ' GetFindColumn returns for 0 and 2 on ProgramKeyListColumn.
        Dim frmFind As New FFindKeyWord(m_ParameterInfo.MessageBoxTitle, m_ParameterInfo.HelpFolderPath, Me.lstProgramKey,
                                        m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.ProgramKeyListColumn),
                                        m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.ProgramKeyListColumn), "")
        With frmFind
            ' The last keyword is kept in m_ParameterInfo.FindKeyWord. It is offered again on the
            ' next search and written back after the dialog closes.
            .FindWord = m_ParameterInfo.FindKeyWord
            .ShowDialog()
            m_ParameterInfo.FindKeyWord = .FindWord
            .Dispose()
        End With

        ' The dialog worked on the list view, so the buttons are re-evaluated once it closes.
        Me.SetButtonsEnabled()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>更新前の状態を参照する（オリジナルデータ）</summary>
    ''' <param name="intIndex"></param>
    ''' <returns>オリジナルデータオブジェクト</returns>
    ''' -----------------------------------------------------------------------------
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey
        ' Reads the key at the same index in DeviceDataB02, which CreateOriginalInfo treats as the
        ' state before editing.
        Return m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection(intIndex)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 　オリジナルの編集状態を下記の条件にて設定する
    ''' 　　・オリジナルが「追加」の場合、/編集/データと同じ内容の追加データ作成＆編集なし
    ''' 　　・オリジナルが「編集」で/編集/に「上書き」状態がなければ、編集なしオリジナルそのまま
    ''' 　　・オリジナルが「編集」で/編集/に「上書き」状態があれば、
    ''' 　　　/編集/オリジナルとも「上書き」編集なしとする
    ''' </summary>
    ''' <param name="intIndex">B01データのつけられたインデックス番号</param>
    ''' <param name="objEditProgramKey">編集中の短縮オブジェクト</param>
    ''' <returns>作成したオリジナルオブジェクト
    ''' .EditFlag には状態が設定されています</returns>
    ''' -----------------------------------------------------------------------------
    Private Function CreateOriginalInfo(ByVal intIndex As Integer,
                                         ByVal objEditProgramKey As CProgramKey) As CProgramKey
        ' The baseline for the edit comparison. For an unregistered original, it is the edited key
        ' passed through SettingDefault and flagged NotRegistered.
        Select Case GetOriginalInfo(intIndex).EditFlag
            Case EEditFlag.NotRegistered
                Dim objOriginal As CProgramKey = objEditProgramKey.Copy
                Utility.CProgramKey.SettingDefault(objOriginal)
                objOriginal.EditFlag = EEditFlag.NotRegistered
                Return objOriginal

            ' For a Registered original whose key is now Deleted, the baseline is a defaulted copy
            ' flagged Registered. The caller's comparison then yields Registered if the edit
            ' matches the defaults, and Modified otherwise.
            Case EEditFlag.Registered
                Select Case objEditProgramKey.EditFlag
                    Case EEditFlag.Deleted
                        Dim objOriginal As CProgramKey = objEditProgramKey.Copy
                        Utility.CProgramKey.SettingDefault(objOriginal)
                        objOriginal.EditFlag = EEditFlag.Registered
                        Return objOriginal

                    Case Else   '/編集/が＊指定状態でない場合
                        Return GetOriginalInfo(intIndex).Copy
                End Select

            ' In all other cases a copy of the stored DeviceDataB02 key is the baseline.
            Case Else   '上記以外の状態の場合
                Return GetOriginalInfo(intIndex).Copy
        End Select

    End Function

    ''' <summary>
    ''' Edits the selected keys and works out their EditFlag again from a baseline. One row goes
    ''' through FSingleEdit, after FSelectMode if the key is absent. Several rows receive one shared
    ''' reference setting from FSelectReferMulti.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnEdit_AcsD.Click
        Dim frmSingleEdit As New FSingleEdit(Me.m_ParameterInfo, m_DeviceInfo)
        Dim intIndex As Integer      ''選択アドレスのインデックス番号
        Dim objFlag As EEditFlag    ''選択アドレスの元の編集状態
        Dim intReturn As Integer    ''単体設定画面か指定選択画面かの識別番号（０：単体設定画面、１：指定設定画面）
        Dim objOriginalInfo As CProgramKey    ''FSingleEditにすべき選択アドレスの内容

        If Me.lstProgramKey.SelectedItems.Count = 1 Then   ''単一選択の場合

            intIndex = SelectedObjectIndex(0)
            intReturn = 0
            ' An absent key first needs a mode picked in FSelectMode. OK hands that dialog's key
            ' to FSingleEdit and sets intReturn to 1; cancel sets -1, so nothing is edited.
            If Me.SelectedObject(0).IsExist = False Then   ''未登録の場合

                Dim frmMode As New FSelectMode(Me.m_ParameterInfo, Me.m_DeviceInfo)
                With frmMode
                    .EditProgramKey = Me.GetObject(intIndex).Copy
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then   ''ＯＫ（キャンセルしていない場合）
                        intReturn = 1
                        frmSingleEdit.EditProgramKey = .EditProgramKey  ''編集後の内容
                    Else
                        intReturn = -1  ''そのまま
                    End If
                    .Dispose()
                End With
            End If

            If intReturn > -1 Then   'エラーでない場合

                With frmSingleEdit
                    If intReturn = 0 Then       ''単一選択の場合、登録済みの場合、
                        ' An existing key is edited as a Copy of the stored key; the collection
                        ' entry is replaced only on OK, further down.
                        .EditProgramKey = Me.GetObject(intIndex).Copy
                    End If

                    ' The baseline is built from the key the dialog will start with, before the
                    ' dialog is shown.
                    objOriginalInfo = CreateOriginalInfo(intIndex, .EditProgramKey)
                    .OriginalProgramKey = objOriginalInfo

                    ''単体設定画面の表示

                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        '   ＯＫの場合
                        objFlag = objOriginalInfo.EditFlag

                        ' When the reference mode is unchanged, the field that mode does not use
                        ' is copied from the baseline, so a difference there alone does not count
                        ' as a change. Example: if both use "Group", ReferPossibleLevel comes from
                        ' the baseline and only the group number can differ.
                        If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objOriginalInfo.ReferLicence.UseReferLicence) Then
                            If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
                                .EditProgramKey.ReferLicence.ReferPossibleLevel = objOriginalInfo.ReferLicence.ReferPossibleLevel
                            ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
                                .EditProgramKey.ReferLicence.ReferGroupNo = objOriginalInfo.ReferLicence.ReferGroupNo
                            End If
                        End If

                        ' No real change restores the baseline flag. A change marks a Registered
                        ' baseline Modified and a NotRegistered one Appended; any other baseline
                        ' flag leaves the flag the dialog produced.
                        If .EditProgramKey.Equals(objOriginalInfo) Then '（変化がない場合）
                            '（編集フラグをオリジナルに戻す＝無変化）
                            .EditProgramKey.EditFlag = objFlag
                        Else     ''変化ありの場合
                            Select Case objFlag
                                Case EEditFlag.Registered       '（登録状態の場合）
                                    '（修正状態とする）

                                    .EditProgramKey.EditFlag = EEditFlag.Modified

                                Case EEditFlag.NotRegistered      '（未登録の場合）
                                    '（追加状態とする）

                                    .EditProgramKey.EditFlag = EEditFlag.Appended

                            End Select
                        End If

                        ' Stores the edited key back, recounts, and redraws only the selected row.
                        Me.GetObject(intIndex) = .EditProgramKey


                        Me.GetDataCount()
                        Me.DispListViewItem(Me.lstProgramKey.SelectedItems(0))
                    End If
                End With
            End If

            '   ボタンの使用可能状態を設定する
            Me.SetButtonsEnabled()

            frmSingleEdit.Dispose()
            Me.lstProgramKey.Focus()

            ' The tree is refreshed after every single-row edit attempt, cancelled ones included.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            '   Bug#233(iOpPh20-21カスタマイズ要求から追加)(参照選択画面)
        ElseIf Me.lstProgramKey.SelectedItems.Count > 1 Then   ''複数選択の場合

            Dim strUseRefer As String
            Dim intEditLoop As Integer
            Dim intlist() As Integer
            Dim strReferPossibleLevel As String
            Dim frmSelectReferMulti As FSelectReferMulti

            Dim objEditProgramKey As CProgramKey
            Dim objAbbrFlag As EEditFlag
            Dim objOrinalInfo As CProgramKey


            ' The dialog is preset with the reference mode and value that all selected keys share,
            ' or with empty strings when they differ.
            strUseRefer = Me.GetRefer()
            intlist = New Integer(Me.lstProgramKey.SelectedItems.Count - 1) {}
            strReferPossibleLevel = Me.GetReferPossibleLevel(strUseRefer)

            frmSelectReferMulti = New FSelectReferMulti(Me.m_DeviceInfo, strUseRefer, strReferPossibleLevel, m_ParameterInfo)
            frmSelectReferMulti.IsGroupEdit = False
            Try
                If (frmSelectReferMulti.ShowDialog()) = Windows.Forms.DialogResult.OK Then
                    '   ＯＫの場合

                    For intEditLoop = 0 To Me.lstProgramKey.SelectedItems.Count - 1

                        ' Keys are changed in SelectedItems order, and the index for each one is
                        ' read again from the same position.
                        objEditProgramKey = Me.SelectedObject(intEditLoop)

                        intIndex = Me.SelectedObjectIndex(intEditLoop)

                        intlist(intEditLoop) = intIndex

                        ' The baseline is made before the reference fields change, because for a
                        ' NotRegistered original it is built from a copy of this same key.
                        objOrinalInfo = Me.CreateOriginalInfo(intIndex, objEditProgramKey)
                        With objEditProgramKey
                            ' Only the field of the chosen mode is set: the level for "Level", the
                            ' group number for "Group". The other field keeps its value.
                            .ReferLicence.UseReferLicence = frmSelectReferMulti.UseReferLicence
                            If .ReferLicence.UseReferLicence = "Level" Then
                                .ReferLicence.ReferPossibleLevel = frmSelectReferMulti.ReferPossibleLevel
                            ElseIf .ReferLicence.UseReferLicence = "Group" Then
                                .ReferLicence.ReferGroupNo = frmSelectReferMulti.ReferGroupNo
                            End If

                        End With
                        ' Same flag rule as in the single-row path: unchanged keeps the baseline
                        ' flag, Registered becomes Modified, NotRegistered becomes Appended.
                        objAbbrFlag = objOrinalInfo.EditFlag
                        If objEditProgramKey.Equals(objOrinalInfo) = True Then
                            objEditProgramKey.EditFlag = objAbbrFlag
                        Else
                            Select Case objAbbrFlag
                                Case EEditFlag.Registered
                                    objEditProgramKey.EditFlag = EEditFlag.Modified
                                Case EEditFlag.NotRegistered
                                    objEditProgramKey.EditFlag = EEditFlag.Appended
                            End Select

                        End If
                        Me.GetObject(intIndex) = objEditProgramKey
                        Me.DispListViewItem(Me.lstProgramKey.SelectedItems(intEditLoop))
                    Next
                    ' One count after the loop is enough, since every selected key has been
                    ' updated by then.
                    Me.GetDataCount()

                End If
                Me.SetButtonsEnabled()

            Finally
                ' Both dialogs are disposed even if the loop throws.
                frmSelectReferMulti.Dispose()
                frmSingleEdit.Dispose()
            End Try
            Me.lstProgramKey.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub

    ''' <summary>
    ''' 「参照」選択行の参照状態を調べて、すべて同じでないなら""を はすべて""を返す
    ''' </summary>
    ''' <returns>すべて同じ内容なら内容、異なっているなら""を返す</returns>
    ''' <remarks></remarks>
    Private Function GetRefer() As String
        ' Returns the first selected key's reference mode when every selected key shares it, or an
        ' empty string otherwise. An empty first mode returns at once. Example: "Level", "Level",
        ' "Group" gives "". It is called only with two or more rows selected.
        Dim intLoop As Integer
        Dim objAddress As CProgramKey
        Dim strAllUseRefer As String = ""
        intLoop = 0
        objAddress = Me.SelectedObject(intLoop)

        strAllUseRefer = objAddress.ReferLicence.UseReferLicence
        If strAllUseRefer = "" Then Return strAllUseRefer


        For intLoop = 1 To Me.lstProgramKey.SelectedItems.Count - 1
            objAddress = Me.SelectedObject(intLoop)
            If strAllUseRefer <> objAddress.ReferLicence.UseReferLicence Then
                strAllUseRefer = ""
                Exit For
            End If

        Next
        Return strAllUseRefer
    End Function

    ''' <summary>
    ''' For "Level" it compares ReferPossibleLevel, and for any other non-empty mode ReferGroupNo,
    ''' across the selection. It returns the common value, or an empty string at the first mismatch.
    ''' An empty mode returns an empty string without looking at any key.
    ''' </summary>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
        Dim intLoop As Integer
        Dim objAddress As CProgramKey
        Dim strAllReferPossibleLevel As String = ""
        If strTargetRefer = "" Then
            Return strAllReferPossibleLevel
        End If

        intLoop = 0
        objAddress = Me.SelectedObject(intLoop)

        If strTargetRefer = "Level" Then
            strAllReferPossibleLevel = objAddress.ReferLicence.ReferPossibleLevel
        Else
            strAllReferPossibleLevel = objAddress.ReferLicence.ReferGroupNo
        End If


        For intLoop = 1 To Me.lstProgramKey.SelectedItems.Count - 1
            objAddress = Me.SelectedObject(intLoop)
            If strTargetRefer = "Level" Then
                If strAllReferPossibleLevel <> objAddress.ReferLicence.ReferPossibleLevel Then
                    strAllReferPossibleLevel = ""
                    Exit For
                End If
            Else
                If strAllReferPossibleLevel <> objAddress.ReferLicence.ReferGroupNo Then
                    strAllReferPossibleLevel = ""
                    Exit For
                End If
            End If
        Next
        Return strAllReferPossibleLevel
    End Function

    ''' <summary>
    ''' After a yes answer, each selected key is reset in place and its row redrawn. The list is not
    ''' rebuilt, so the rows stay even if the filter would now hide them.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnDelete_Acs.Click
        '"選択された" + myUnit + "を削除します。よろしいですか？"
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            Dim intIndex As Integer
            Dim intSelectedIndex As Integer
            Dim objAbbr As CProgramKey

            With Me.lstProgramKey
                For intIndex = 0 To .SelectedItems.Count - 1
                    intSelectedIndex = SelectedObjectIndex(intIndex)
                    objAbbr = Me.GetObject(intSelectedIndex)

                    ' Registered or Modified keys become Deleted, Appended keys revert to
                    ' NotRegistered, and any other flag is left as it is.
                    With objAbbr
                        '   編集フラグ状態を設定する
                        Select Case .EditFlag
                            Case EEditFlag.Modified, EEditFlag.Registered
                                '   登録状態／修正中から削除する場合
                                .EditFlag = EEditFlag.Deleted
                            Case EEditFlag.Appended
                                '   追加中から削除する場合（未登録状態扱い）
                                .EditFlag = EEditFlag.NotRegistered
                            Case EEditFlag.Appended, EEditFlag.Modified
                                '   ＊状態で削除する場合
                                .EditFlag = EEditFlag.Deleted
                        End Select
                        '   各種属性の初期化
                        .Name = ""
                        ' The name and send mode are cleared, and SettingDefault is applied to the
                        ' same key object before the row is redrawn.
                        .SendConfiguration.AddressInfo.SendMode = "None"
                        Utility.CProgramKey.SettingDefault(objAbbr)
                    End With
                    Me.DispListViewItem(.SelectedItems(intIndex))
                Next
            End With

            ' Recounting updates the label and the empty count that later copy checks use.
            Me.GetDataCount()

            '   ボタンの使用可能状態を設定する
            Me.SetButtonsEnabled()

            Me.lstProgramKey.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If

    End Sub

    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnCopy_Acs.Click
        Dim intLoop As Integer
        Dim objCopyAddress As CProgramKey

        ' Each copy replaces the whole copy collection, so only the latest selection can be
        ' pasted.
        Me.myProgramKeyCopyCollection = New CProgramKeyCollection

        With Me.lstProgramKey
            For intLoop = 0 To .SelectedItems.Count - 1
                objCopyAddress = Me.SelectedObject(intLoop).Copy

                ' A group number of "0" becomes "1" on the copy only; the stored key keeps its
                ' value.
                If objCopyAddress.ReferLicence.ReferGroupNo = "0" Then
                    objCopyAddress.ReferLicence.ReferGroupNo = "1"
                End If

                ' Only entries are collected. Example: three rows selected with one not an entry
                ' leave two keys to paste.
                If objCopyAddress.IsEntry Then
                    Me.myProgramKeyCopyCollection.Add(objCopyAddress)
                End If
            Next
        End With
    End Sub

    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnPaste_Acs.Click
        ' Without copied keys there is nothing to paste, so an error is shown and nothing changes.
        If Me.myProgramKeyCopyCollection.Count = 0 Then
            '   "貼り付け可能なデータはありません。"
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Return
        End If

        Dim intRow As Integer
        Dim intSrcIndex As Integer
        Dim intCloneSrcIndex, intDestIndex As Integer

        ' 貼り付け開始位置を取得
        ' 貼り付け開始位置OK
        ' クリップボードに貼り付け可能なデータをリストアップ
        ' 貼り付ける短縮数ＯＫ

        ' 貼り付け可能リストアップ
        ' 不足があればメッセージ表示
        ' 貼り付け可能データ取得

        intSrcIndex = lstProgramKey.SelectedIndices(0)
        '   貼り付け可能なデータのみを抽出
        Dim objPasteEnableCollection As CProgramKeyCollection =
        Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, m_DeviceInfo, Me.m_ParameterInfo)

        ' GetPasteEnableData keeps only the keys it accepts for this device. If it dropped some,
        ' the user chooses between pasting the rest and cancelling.
        If objPasteEnableCollection.Count <> myProgramKeyCopyCollection.Count _
            AndAlso myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
            Return
        End If

        ' Each key goes to the next non-entry row at or below the current row. When none is left
        ' the loop stops, and the remaining keys are not pasted.
        For intRow = 0 To objPasteEnableCollection.Count - 1
            intCloneSrcIndex = SearchPasteItemByList(intSrcIndex)

            If intCloneSrcIndex < 0 Then
                Exit For
            End If

            With m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                ' The row's Tag gives the collection slot. Its KeyNo is saved before the slot is
                ' overwritten by a copy of the pasted key.
                intDestIndex = GetObjectIndex(lstProgramKey.Items(intCloneSrcIndex))
                Dim strKeyNo As String = .Item(intDestIndex).KeyNo
                .Item(intDestIndex) = objPasteEnableCollection(intRow).Copy

                'オリジナルのKeyNo,AddressNoを貼り付けプログラムキーのKeyNo,AddressNoに上書き
                With .Item(intDestIndex)
                    ' The pasted key is flagged Appended and takes the slot's key number in KeyNo.
                    .EditFlag = EEditFlag.Appended
                    .KeyNo = strKeyNo
                    ' SmimeSetting.AddressNo takes the same key number. After that, a FAX key set
                    ' to "Line2" is moved to "Line1" when the device supports a second fax line
                    ' and its Line2Setting is "ReceiveOnly".
                    .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strKeyNo

                    '送信モードがFaxの場合
                    If .WhatIsMySendMode = SendModeType.FAX Then
                        'FaxLine“2”を持つ機種かつ短縮一覧のFaxLine設定が受信専用なら
                        If m_ParameterInfo.IsSupportFax2nd(m_DeviceInfo, "") _
                            AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") _
                            AndAlso .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                            'Faxライン２で設定の貼りつけプログラムキーをファクスライン１設定にする
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                        End If
                    End If
                End With
            End With
            Me.DispListViewItem(Me.lstProgramKey.Items(intCloneSrcIndex))

            ' The next search starts just below the filled row. Example: with the selection at row
            ' 4, rows 4 and 5 entered and row 6 free, the first key lands at row 6 and the second
            ' search starts at row 7.
            intSrcIndex = intCloneSrcIndex + 1
        Next

        Me.GetDataCount()

        '   ボタンの使用可能状態を設定する
        Me.SetButtonsEnabled()

        Me.lstProgramKey.Focus()

        ' Button state and the tree are refreshed once, after all keys have been placed.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' 　貼り付けのための空きデータを、検索開始位置から探索する
    ''' </summary>
    ''' <param name="intFirstListIndex">貼り付け開始位置</param>
    ''' <returns>見つかったインデクス。見つからない場合 -1 </returns>
    ''' <remarks></remarks>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        ' Scans list rows, not collection indices, from the start row to the end and returns the
        ' first row whose key is not an entry. A start past the last row returns -1 without
        ' scanning. Keys hidden by the filter are never candidates.
        Dim intIndex As Integer
        Dim intTargetIndex As Integer
        intTargetIndex = -1
        If intFirstListIndex <= Me.lstProgramKey.Items.Count - 1 Then
            For intIndex = intFirstListIndex To Me.lstProgramKey.Items.Count - 1
                If Not Me.GetObject(GetObjectIndex(lstProgramKey.Items(intIndex))).IsEntry Then
                    intTargetIndex = intIndex
                    Exit For
                End If
            Next
        End If
        Return intTargetIndex
    End Function

#End Region

#Region "短縮一覧リストビュー操作処理"

    Private Sub lstProgramKey_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' PerformClick raises Click only when the button can be selected, so a disabled edit
        ' button also blocks editing by double-click.
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub lstProgramKey_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Releasing a key can change the selection, so the buttons are re-evaluated each time.
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Mouse releases likewise re-evaluate the buttons for the new selection.
        Me.SetButtonsEnabled()
    End Sub

#End Region

#Region "短縮一覧コンテキストメニュー操作処理"

    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmCopy.Click
        ' Context menu items forward to their buttons through PerformClick, so each item behaves
        ' exactly like its button, enabled state included.
        Me.btnCopy_Acs.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmEdit.Click
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmPaste.Click
        Me.btnPaste_Acs.PerformClick()
    End Sub

    Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmSearch.Click
        Me.btnFind_AcsD.PerformClick()
    End Sub

#End Region

#Region "区分設定チェックボックスの制御処理"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' フィルタリング（表示・非表示）設定変更時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' ItemCheck is raised before the check box changes state, so the filter is updated from
        ' the event arguments before DispListView rebuilds the rows.
        myFilter.SetFilterItem(e)
        Me.DispListView()
    End Sub
#End Region

#End Region

End Class
End Namespace
