' Maintains the program-key list of the VLAN address data in a form derived from AbstractMfpView.
' It fills a ListView from DeviceDataVLAN.Address.ProgramKeyCollection, filtered by send mode, and
' lets the user edit, delete, copy, paste and search keys. Each row's Tag holds the key's
' collection index, so every handler goes from row to GetObjectIndex to GetObject and writes its
' change straight back into the shared device data. Each action ends by refreshing the touched
' rows, recounting with GetDataCount, re-evaluating the buttons with SetButtonsEnabled and calling
' UpdateTree. Edit flags come from comparing the edited key with a baseline built from
' DeviceDataB02VLAN, and copied keys wait in a private collection until they are pasted into empty
' rows.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.ProgramKey
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AddressSetting

Namespace GUI.MdiChild.AddressSettingVLAN
''' <summary>
''' Every action is reachable from a toolbar button, a context-menu item and a main-menu item on
''' m_ParameterInfo.FDeviceView, and the SetEnabled* helpers switch all three together so they never
''' disagree.
''' </summary>
Public Class MfpProgramKeySettingVLAN
    Inherits AbstractMfpView
#Region "変数定義"
    ''' <summary>
    ''' Filled by Copy with copies of the selected keys that are entries; its Count gates Paste and
    ''' is compared with the number of free rows below the selection.
    ''' </summary>
    Private myProgramKeyCopyCollection As CProgramKeyCollection ' プログラム短縮コピー用集合
    Private myMessageBox As CMessageBox
    Private myFilter As CFilter                                 ' フィルタクラス
    Private myItemUnit As String                                ' 件数単位
    Private mySpltUnit As String                                ' 件数除算単位

    ''' <summary>
    ''' Set by DataCount in GetDataCount; a selection with more IsExist keys than this value is
    ''' rated LimitOver, which disables Copy.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Set by DataCount; shown in the count label, and when it is zero the Find button and menus
    ''' are disabled.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' Built in myInit; IsView uses its last element for rows that are not entries, so it must hold
    ''' at least one item once myInit has run.
    ''' </summary>
    Private mySendModeList() As String

#End Region
#Region "コンストラクタ"
    Public Sub New( _
     ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
     ByVal _DeviceInfo As CDevice, _
     ByVal _ParameterInfo As CParameterInfo)
        ' InitializeComponent has to run before myInit, because myInit reads the designer
        ' controls, including the count label's design-time text.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        Me.InitializeComponent()
        Me.myInit()
    End Sub
#End Region

#Region "初期表示"
    ''' <summary>
    ''' 画面初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        '変数初期化
        myProgramKeyCopyCollection = New CProgramKeyCollection
        myMessageBox = New CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)
        ' The filter works on the checked list box clbSendModeFilter; its check states decide
        ' which rows IsView lets through.
        myFilter = New CFilter(clbSendModeFilter, m_ParameterInfo)

        '画面レイアウト初期化
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' This must come before myFilter.Initialize and before any call to IsView, since both read
        ' mySendModeList.
        Utility.CProgramKey.CreateSendModeList(mySendModeList, Me.m_ParameterInfo, "", m_DeviceInfo)

        '初期設定
        Me.InitListView()
        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.ProgramKey)
        ' Takes the label's design-time text as the unit suffix before DispEntryCount first
        ' overwrites the label; moving this after any count would capture count text instead of
        ' the unit.
        myItemUnit = Space(1) & lblProgramItemCount.Text
        ' The separator between the entry count and the total count, so the label reads like "3 /
        ' 100" followed by the unit.
        mySpltUnit = Space(1) & "/" & Space(1)

        'イベントハンドラの追加
        AddHandler clbSendModeFilter.ItemCheck, AddressOf Me.clbSendModeFilter_ItemCheck
        AddHandler Me.lstProgramKey.MouseUp, AddressOf lstProgramKey_MouseUp
        AddHandler Me.lstProgramKey.KeyUp, AddressOf lstProgramKey_KeyUp
        AddHandler Me.lstProgramKey.DoubleClick, AddressOf lstProgramKey_DoubleClick

    End Sub
    ''' <summary>
    ''' 画面リストの初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        CFormUtility.SetListViewStyle(lstProgramKey, EditContextMenu, ctlIconList.Items, True)

        ' The column layout comes from ProgramKeyListColumn; DispListView and DispListViewItem
        ' walk the same list, so all three must agree on which columns are visible.
        Utility.CProgramKey.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, lstProgramKey)

    End Sub
#End Region

#Region "リスト表示"
    ''' <summary>
    ''' 表示判断
    ''' </summary>
    ''' <param name="objProgramKey">対象データ</param>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objProgramKey As CProgramKey) As Boolean
        ' An entry is shown when its own send mode is checked in the filter. Rows that are not
        ' entries are shown or hidden together, depending on whether the last element of
        ' mySendModeList is checked.
        If objProgramKey.IsEntry Then
            Return myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)
        Else
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
        End If
    End Function
    ''' <summary>
    ''' アイテムデータ取得
    ''' </summary>
    ''' <param name="objProgramKey"></param>
    ''' <param name="intItemNo"></param>
    ''' <param name="objAbbrCollection"></param>
    ''' <param name="objGroupAbbrCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objProgramKey As CProgramKey, ByVal intItemNo As Integer, ByVal objAbbrCollection As CAbbrCollection, ByVal objGroupAbbrCollection As CGroupAbbrCollection) As String
        ' Maps a column's ItemNo to the text of that cell; any number other than 0 to 4 yields an
        ' empty string, so a column configured with another ItemNo shows blank cells.
        Select Case intItemNo
            Case 0  'ステータス
                Return Me.m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)
            Case 1  'キーNo.
                Return objProgramKey.DispKeyNo
            Case 2  '表示名(ユーザーメイン:表示)
                Return objProgramKey.Name
            Case 3  '送信種別名称
                Return Me.m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode, objProgramKey.IsEntry)
            Case 4  '宛先
                Return m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo, objAbbrCollection, objGroupAbbrCollection)
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' プログラムキー表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()

        ' Rebuilds the whole list from the collection, so filter changes take effect here; the
        ' wait cursor is restored at the end.
        Me.Cursor = Cursors.WaitCursor

        With Me.lstProgramKey
            .BeginUpdate()
            .Items.Clear()
            ' Drops any custom comparer before refilling, so the rows keep the order in which the
            ' collection is enumerated.
            .ListViewItemSorter = Nothing

            Dim i As Integer
            For Each objProgramKey As CProgramKey In Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection
                If Me.IsView(objProgramKey) Then
                    ' Items.Add returns the new row. Its text is the status, its image comes from
                    ' UCtlIconListAddress, and inside this block its Tag is set to KeyNo minus
                    ' 401, the index that every handler later passes to GetObject. For example,
                    ' KeyNo "405" gives Tag 4.
                    With .Items.Add(GetItemData(objProgramKey, 0, Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection, Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection), UCtlIconListAddress.GetImageIndex(objProgramKey))
                        'アイテム設定
                        For i = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                            ' Column 0 is always the status text given to Items.Add. From index 1
                            ' on, only visible columns add a subitem, so the subitems follow the
                            ' visible columns in order. For example, with columns 1 to 4 and
                            ' column 3 hidden, the subitems hold columns 1, 2 and 4.
                            If m_ParameterInfo.ProgramKeyListColumn(i).ColumnVisible Then
                                .SubItems.Add(GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(i).ItemNo, Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection, Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection))
                            End If
                        Next
                        'タグ（オブジェクトインデックス）設定
                        .Tag = CInt(objProgramKey.KeyNo) - 401
                    End With
                End If
            Next

            ' After EndUpdate, SetButtonsEnabled runs before GetDataCount, so the Find button uses
            ' the entry count from the previous count. The Load handler counts first, so the count
            ' is current on first display.
            .EndUpdate()
        End With
        'ボタンのアクティブ化
        SetButtonsEnabled()
        '登録件数表示
        Me.GetDataCount()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' リスト1行表示(リスト座標)
    ''' </summary>
    ''' <param name="objListViewItem"></param>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        'リスト座標で表示場所を特定
        '対象オブジェクトの取得
        Dim objProgramKey As CProgramKey = Me.GetObject(Me.GetObjectIndex(objListViewItem))

        ' Rewrites an existing row in place: the image and every cell text are recomputed from the
        ' key that the row's Tag points at.
        objListViewItem.ImageIndex = UCtlIconListAddress.GetImageIndex(objProgramKey)
        Dim i As Integer
        Dim idx As Integer
        Dim lvsc As ListViewItem.ListViewSubItemCollection

        idx = 0
        lvsc = objListViewItem.SubItems
        ' The idx counter advances only for visible columns, matching the subitems created by
        ' DispListView. If column visibility changed since the list was built, idx can run past
        ' the existing subitems, so a layout change needs DispListView first.
        lvsc.Item(idx).Text() = GetItemData(objProgramKey, 0, Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection, Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection)
        For i = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
            If m_ParameterInfo.ProgramKeyListColumn(i).ColumnVisible Then
                idx += 1
                lvsc.Item(idx).Text() = GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(i).ItemNo, Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection, Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection)
            End If
        Next

    End Sub
    ''' <summary>
    ''' リスト再表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReDispListView()
        With Me.lstProgramKey
            ' Only refreshes the text of rows already shown; it neither re-applies the filter nor
            ' adds or removes rows, and an empty list is left alone.
            If .Items.Count > 0 Then
                Dim i As Integer
                For i = 0 To .Items.Count - 1
                    DispListViewItem(.Items(i))
                Next
            End If
        End With
    End Sub
#End Region

#Region "コントロールイベント"
    ''' <summary>
    ''' 画面リサイズ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    ''' <summary>
    ''' フォームロード時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpProgramKeySettingVLAN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '変数初期化
        myProgramKeyCopyCollection = New CProgramKeyCollection

        '登録件数カウント
        GetDataCount()

        'プログラムキー見出し一覧を表示
        Me.DispListView()

    End Sub
#End Region

#Region "ボタン"
    ''' <summary>ボタンのアクティブ設定</summary>
    Public Sub SetButtonsEnabled()
        ' Recomputes the enabled state of Edit, Delete, Copy, Paste and Find from the current
        ' selection, the counts from GetDataCount and the copy collection. It is called after
        ' every selection change and every action.
        Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
        Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus

        Dim bolAllEdited As Boolean
        Dim bolEnableEdit As Boolean

        ' With no selection, all four edit actions are disabled, and GetSelectedRowStatus is not
        ' called, since it reads SelectedIndices(0).
        Select Case lstProgramKey.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledCopyButton(False)
                SetEnabledPasteButton(False)
            Case 1
                GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
                Dim objSelectObject As CProgramKey = Me.SelectedObject(0)

                ' A key flagged Deleted cannot be edited on its own. Otherwise Edit depends on
                ' whether its send mode passes IsEnableSendModeVLAN.
                If Me.SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                    SetEnabledEditButton(False)
                Else
                    SetEnabledEditButton(bolEnableEdit)
                End If

                ' An existing key can be deleted and copied but never pasted over; an empty slot
                ' can only be pasted into.
                If objSelectObject.IsExist Then
                    SetEnabledDeleteButton(True)
                    SetEnabledCopyButton(bolAllEdited And IsEmptyPastedData(objDataEmptyAll))
                    SetEnabledPasteButton(False)
                Else
                    SetEnabledDeleteButton(False)
                    SetEnabledCopyButton(False)
                    If Me.SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                        SetEnabledPasteButton(False)
                    Else
                        ' Paste needs a non-empty copy collection and at least as many free rows
                        ' from the selected row downwards as there are copied keys.
                        SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))
                    End If
                End If

            Case Else
                GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
                ' With several rows, Edit needs every row to be an entry with an editable send
                ' mode, Delete needs at least one existing key, and Paste is always off.
                SetEnabledEditButton(bolAllEdited And bolEnableEdit)
                SetEnabledDeleteButton(IsExistRegistedData(objDataExist))
                SetEnabledCopyButton(bolAllEdited And IsEmptyPastedData(objDataEmptyAll))
                SetEnabledPasteButton(False)
        End Select

        ' Find stays disabled while no key is an entry, because there is nothing to search.
        If myEntryCount = 0 Then
            SetEnabledFindButton(False)
        Else
            SetEnabledFindButton(True)
        End If
    End Sub
    ''' <summary>登録データの有無</summary>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' Any other status falls outside the Select and returns the Boolean default, False.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
        End Select
    End Function
    ''' <summary>貼付可能なデータの有無</summary>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' As in IsExistRegistedData, a status that is neither Normal nor LimitOver returns False.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function
    ''' <summary>コピーデータの有無</summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' With nothing copied, Paste is off whatever the free-row status says.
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
    ''' <summary>編集ボタンのアクティブ設定</summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' The toolbar button, the context-menu item and the main-menu item are switched together
        ' so that all three entry points stay in step.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
    ''' <summary> 削除ボタンのアクティブの設定 </summary>
    ''' <param name="bEnabled"></param><remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub
    ''' <summary>コピーボタンのアクティブ設定</summary>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        btnCopy_Acs.Enabled = bEnabled
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub
    ''' <summary>貼付けボタンのアクティブ設定</summary>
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
#End Region

#Region "選択データのステータス取得"
    ''' <summary>
    ''' リスト選択行のステータス取得
    ''' </summary>
    ''' <param name="objDataEmptyAll">(OUT)空データ数 リスト選択行分</param>
    ''' <param name="objDataEmptyUnder">(OUT)空データ数 選択行分+1下全て </param>
    ''' <param name="objDataExist">(OUT)データ存在ステータス</param>
    ''' <param name="bolAllEdited">(OUT)選択された行すべて編集可能</param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolEnableEdit As Boolean)

        '選択された行のData数
        Dim intExistCount As Integer = 0            'data有数
        Dim intEmptyCount As Integer = 0            'data無数 選択行分のみ
        Dim intEmptyCountUnder As Integer = 0       'data無数 選択行分+1下以下すべて
        Dim intEnableEdit As Integer = 0            '編集可能行数

        ' intExistCount counts selected keys that are entries, intEmptyCount counts selected keys
        ' that exist, and intEnableEdit counts selected keys whose send mode passes
        ' IsEnableSendModeVLAN.
        For i As Integer = 0 To lstProgramKey.SelectedItems.Count - 1
            With Me.SelectedObject(i)
                If .IsEntry Then intExistCount += 1
                If .IsExist Then intEmptyCount += 1
                If m_ParameterInfo.IsEnableSendModeVLAN("", .SendConfiguration.AddressInfo.SendMode, m_DeviceInfo, SelectedObject(i)) Then intEnableEdit += 1
            End With
        Next

        '選択行に存在する空データ数をチェック
        If intEmptyCount > myEmptyCount Then
            ' For example, with two selected existing keys and myEmptyCount of 1, the result is
            ' LimitOver and Copy is disabled.
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        If intEmptyCount = 0 Then
            ' NoEntryData means no selected key exists, which disables Delete for a multi-row
            ' selection.
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        '全て編集可能か調べる(未使用＝EditFlag0は含まれない)
        If intExistCount = lstProgramKey.SelectedItems.Count Then
            ' True only when every selected key is an entry; a single empty slot in the selection
            ' makes it False.
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        '選択行～下部の空データ調査
        For i As Integer = lstProgramKey.SelectedIndices(0) To lstProgramKey.Items.Count - 1
            ' Walks the list rows in display order, which the filter has already applied, from the
            ' first selected row to the end. It counts keys that do not exist, including the
            ' selected row itself.
            With Me.GetObject(Me.GetObjectIndex(lstProgramKey.Items(i)))
                If Not .IsExist Then intEmptyCountUnder += 1
            End With
        Next

        ' For example, three copied keys and only two free rows from the selection down give
        ' LimitOver, and Paste stays disabled.
        If myProgramKeyCopyCollection.Count > intEmptyCountUnder Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' True only when every selected key's send mode passes IsEnableSendModeVLAN.
        If intEnableEdit = lstProgramKey.SelectedItems.Count Then
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If

    End Sub
#End Region

#Region "リストオブジェクト操作"
    ''' <summary>対象オブジェクトの取得</summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CProgramKey
        Get
            ' The index must lie within ProgramKeyCollection; row Tags from DispListView provide
            ' it.
            Return Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection.Item(intObjectIndex)
        End Get
        Set(ByVal Value As CProgramKey)
            ' The setter replaces the element at that index, which is how Edit stores the key
            ' returned by the dialog.
            Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection.Item(intObjectIndex) = Value
        End Set
    End Property
    ''' <summary>オブジェクトインデックス取得</summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        'リストアイテムからオブジェクトインデックス取得
        Return CInt(intListViewItem.Tag)
    End Function
    ''' <summary>選択オブジェクトの取得</summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CProgramKey
        ' Returns Nothing when nothing is selected; callers dereference the result, so they must
        ' only call this while a row is selected.
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return GetObject(intObjectIndex)
        End If
    End Function
    ''' <summary>選択オブジェクトインデックスの取得</summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' With a selection, the index comes from the selected row's Tag; intSelectedIndex must be
        ' below SelectedItems.Count.
        If lstProgramKey.SelectedItems.Count = 0 Then
            Return -1
        Else
            Return GetObjectIndex(lstProgramKey.SelectedItems(intSelectedIndex))
        End If
    End Function
#End Region

#Region "データチェック"
    ''' <summary>
    ''' 登録データのチェック及びデータ数のカウント
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetDataCount()
        Dim intCount As Integer
        ' Counts over the whole collection, not only the filtered rows, and fills myEntryCount and
        ' myEmptyCount by reference.
        Utility.CProgramKey.DataCount(Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection, myEntryCount, myEmptyCount, intCount)

        ' データ件数表示
        DispEntryCount(myEntryCount)
    End Sub

    ''' <summary>
    ''' 登録件数の表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' For example, 3 entries in a collection of 100 give "3 / 100" followed by a space and the
        ' label's original unit text.
        lblProgramItemCount.Text = intEntryCount.ToString + mySpltUnit + CStr(Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection.Count) + myItemUnit
    End Sub
#End Region

#Region "ボタン処理"
#Region "[40503]検索"
    ''' <summary>
    ''' 検索
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click

        ' The search dialog works directly on lstProgramKey and gets the find columns for item
        ' numbers 0 and 2 of the column configuration.
        Dim objFFindWord As New FFindKeyWord(Me.m_ParameterInfo.MessageBoxTitle, Me.m_ParameterInfo.HelpFolderPath, _
                                             lstProgramKey, _
                                             Me.m_ParameterInfo.GetFindColumn(0, Me.m_ParameterInfo.ProgramKeyListColumn), _
                                             Me.m_ParameterInfo.GetFindColumn(2, Me.m_ParameterInfo.ProgramKeyListColumn), _
                                             "")

        ' The keyword is kept in m_ParameterInfo, so the next search opens with the last word
        ' entered.
        objFFindWord.FindWord = Me.m_ParameterInfo.FindKeyWord
        objFFindWord.ShowDialog()
        Me.m_ParameterInfo.FindKeyWord = objFFindWord.FindWord

        objFFindWord.Dispose()
        objFFindWord = Nothing

        ' The search can change the selection, so the buttons are re-evaluated afterwards.
        SetButtonsEnabled()
    End Sub
#End Region

#Region "[20664]編集"
    ''' <summary>OriginalDeviceInfoのプログラム短縮取得</summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CProgramKey
        ' Reads the key at the same index in DeviceDataB02VLAN; CreateOriginalInfo uses it as the
        ' baseline and decides by its EditFlag.
        Return m_DeviceInfo.DeviceDataB02VLAN.Address.ProgramKeyCollection(intIndex)
    End Function
    ''' <summary>比較対象オリジナルオブジェクトデータの作成</summary>
    Private Function CreateOriginalInfo(ByVal intIndex As Integer, ByVal objEditProgramKey As CProgramKey) As CProgramKey

        ' Builds the baseline that the edited key is compared with, from the flag in
        ' DeviceDataB02VLAN. For Registered plus a Deleted edit, and for NotRegistered, the baseline is
        ' a default-valued copy carrying that flag. Otherwise it is a copy of the stored key.
        Select Case GetOriginalInfo(intIndex).EditFlag
            Case EEditFlag.Registered
                Select Case objEditProgramKey.EditFlag
                    ' For example, if the stored flag is Registered and the key is now Deleted,
                    ' the baseline is a default-valued key flagged Registered. Editing it back to
                    ' defaults keeps Registered, and anything else becomes Modified.
                    Case EEditFlag.Deleted '今回削除されたデータ
                        'デフォルト値の新規オブジェクトを作成し比較対象とする
                        Dim objDefaultNew As CProgramKey = objEditProgramKey.Copy()
                        ' The copy is taken first, so SettingDefault changes only the baseline and
                        ' not the live key passed in.
                        Utility.CProgramKey.SettingDefault(objDefaultNew, m_DeviceInfo.IsA4Device)
                        objDefaultNew.EditFlag = EEditFlag.Registered

                        '新たに作成した比較対象を返す
                        Return objDefaultNew
                    Case Else
                        '元のオブジェクトを比較対象とする
                        Return GetOriginalInfo(intIndex).Copy
                End Select
            Case EEditFlag.NotRegistered
                'デフォルト値の新規オブジェクトを作成し比較対象とする
                Dim objDefaultNew As CProgramKey = objEditProgramKey.Copy()
                Utility.CProgramKey.SettingDefault(objDefaultNew, m_DeviceInfo.IsA4Device)
                objDefaultNew.EditFlag = EEditFlag.NotRegistered

                '新たに作成した比較対象を返す
                Return objDefaultNew
            Case Else '上記以外
                '元のオブジェクトを比較対象とする
                Return GetOriginalInfo(intIndex).Copy
        End Select

    End Function

    ''' <summary>
    ''' 編集
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' The single-edit dialog is created before branching and disposed in both the single and
        ' the multiple path.
        Dim objFSingleEdit As New FSingleEdit(Me.m_ParameterInfo, Me.m_DeviceInfo, True)
        Dim EditFlg As EEditFlag

        ' This is -1 when nothing is selected; it is used only in the single-selection branch.
        Dim intObjectIndex As Integer = SelectedObjectIndex(0)

        If lstProgramKey.SelectedItems.Count = 1 Then
            Dim intMode As Integer = 0

            ' An empty slot first goes through FSelectMode. Cancel sets intMode to -1, which skips
            ' the edit dialog. OK passes the chosen key on and sets intMode to 1, so it is not
            ' replaced below.
            If Not Me.SelectedObject(0).IsExist Then
                'Create時は送信種別から選択する
                Dim objFSelectMode As New FSelectMode(Me.m_ParameterInfo, Me.m_DeviceInfo, True)
                With objFSelectMode
                    .EditProgramKey = Me.GetObject(intObjectIndex).Copy
                    If .ShowDialog() = DialogResult.OK Then
                        intMode = 1
                        objFSingleEdit.EditProgramKey = .EditProgramKey
                    Else
                        intMode = -1
                    End If
                End With
                objFSelectMode.Dispose()

            End If

            'OKが選択された場合
            If intMode > -1 Then
                'キャンセル以外
                With objFSingleEdit
                    'FSelectModeでOK以外
                    If intMode = 0 Then
                        ' With intMode 0 the slot already exists; the dialog edits a copy, so a
                        ' cancel leaves the collection untouched.
                        .EditProgramKey = Me.GetObject(intObjectIndex).Copy
                    End If

                    'オリジナルオブジェクトの作成
                    Dim objOriginalProgramKey As CProgramKey = CreateOriginalInfo(intObjectIndex, .EditProgramKey)
                    ' The baseline is built from the key as it stands before the dialog, which
                    ' matters for Deleted and NotRegistered baselines that are derived from the
                    ' edit key.
                    .OriginalProgramKey = objOriginalProgramKey
                    If .ShowDialog = DialogResult.OK Then
                        ' The baseline's flag is kept so that the new flag can be derived from it
                        ' after the comparison.
                        EditFlg = objOriginalProgramKey.EditFlag

                        ' When the refer mode is unchanged, the field not used by that mode (the
                        ' level under Group, the group number under Level) is reset to the
                        ' baseline value before the comparison.
                        If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objOriginalProgramKey.ReferLicence.UseReferLicence) Then
                            If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
                                .EditProgramKey.ReferLicence.ReferPossibleLevel = objOriginalProgramKey.ReferLicence.ReferPossibleLevel
                            ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
                                .EditProgramKey.ReferLicence.ReferGroupNo = objOriginalProgramKey.ReferLicence.ReferGroupNo
                            End If
                        End If

                        '推定処理によって、比較する順番を物理情報-論理情報から、物理情報-推定情報に変更
                        If .EditProgramKey.Equals(objOriginalProgramKey) Then
                            ' The flag is derived as follows. If the key is equal to the baseline,
                            ' it takes the baseline's flag. Otherwise Registered becomes Modified
                            ' and NotRegistered becomes Appended, and any other baseline flag
                            ' leaves whatever flag the dialog returned.
                            .EditProgramKey.EditFlag = EditFlg
                        Else
                            'データの両方が異なるときの対応
                            Select Case EditFlg
                                Case EEditFlag.Registered                       '既存データの場合
                                    .EditProgramKey.EditFlag = EEditFlag.Modified 'Update
                                Case EEditFlag.NotRegistered
                                    .EditProgramKey.EditFlag = EEditFlag.Appended
                            End Select
                        End If

                        ' The edited key replaces the collection element; the count and the
                        ' selected row are then refreshed from it.
                        Me.GetObject(intObjectIndex) = .EditProgramKey

                        'リスト登録件数更新
                        GetDataCount()
                        'リスト1行更新
                        DispListViewItem(lstProgramKey.SelectedItems(0))
                    End If

                End With

            End If

            ' Runs after OK and after cancel alike, as do the dispose and UpdateTree calls below.
            SetButtonsEnabled()

            'OK、キャンセル共に処理
            objFSingleEdit.Dispose()
            objFSingleEdit = Nothing
            lstProgramKey.Focus()

            Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        ElseIf lstProgramKey.SelectedItems.Count > 1 Then

            ' The dialog is preset with the refer mode and detail shared by all selected keys, or
            ' empty strings when they differ.
            Dim strReferType As String = GetRefer()
            Dim intObjectIndexList(lstProgramKey.SelectedItems.Count - 1) As Integer
            Dim strReferPossibleLevel As String = GetReferPossibleLevel(strReferType)

            '複数選択の場合
            Dim objFSelectReferMulti As New UserControl.FSelectReferMulti(Me.m_DeviceInfo, strReferType, strReferPossibleLevel, Me.m_ParameterInfo)
            objFSelectReferMulti.IsGroupEdit = False
            Try
                'OKボタンがクリックされた場合
                If objFSelectReferMulti.ShowDialog = DialogResult.OK Then

                    ' Each selected key is changed in place, and its baseline is created before
                    ' any field is modified.
                    For i As Integer = 0 To lstProgramKey.SelectedItems.Count - 1
                        '選択されたプログラム短縮をobjEditProgramKey2に
                        Dim objEditProgramKey2 As CProgramKey = Me.SelectedObject(i)

                        '短縮のインデックスを求める
                        intObjectIndex = SelectedObjectIndex(i)
                        intObjectIndexList(i) = intObjectIndex

                        '短縮のオリジナルオブジェクト
                        Dim objOriginalProgramKey2 As CProgramKey = CreateOriginalInfo(intObjectIndex, objEditProgramKey2)

                        '表示情報の更新
                        With objEditProgramKey2
                            ' The baseline above has to be created before these assignments: for
                            ' Deleted and NotRegistered flags, CreateOriginalInfo copies this same
                            ' live object.
                            .ReferLicence.UseReferLicence = objFSelectReferMulti.UseReferLicence
                            If .ReferLicence.UseReferLicence = "Level" Then
                                .ReferLicence.ReferPossibleLevel = objFSelectReferMulti.ReferPossibleLevel
                            ElseIf .ReferLicence.UseReferLicence = "Group" Then
                                .ReferLicence.ReferGroupNo = objFSelectReferMulti.ReferGroupNo
                            End If

                            '推定処理によって、比較する順番を物理情報-論理情報から、物理情報-推定情報に変更
                            EditFlg = objOriginalProgramKey2.EditFlag
                            ' The same flag rule as in the single edit: equal keeps the baseline
                            ' flag, Registered becomes Modified, and NotRegistered becomes
                            ' Appended.
                            If .Equals(objOriginalProgramKey2) Then
                                .EditFlag = EditFlg
                            Else
                                'データの両方が異なるときの対応
                                Select Case EditFlg
                                    Case EEditFlag.Registered '既存データの場合
                                        .EditFlag = EEditFlag.Modified
                                    Case EEditFlag.NotRegistered
                                        .EditFlag = EEditFlag.Appended
                                End Select
                            End If

                        End With

                        'マルチ選択時のオブジェクト更新処理
                        Me.GetObject(intObjectIndex) = objEditProgramKey2

                        ' SelectedItems(i) and SelectedObject(i) use the same position, so the
                        ' refreshed row is the key that was just updated.
                        Me.DispListViewItem(Me.lstProgramKey.SelectedItems(i))

                    Next

                    'リスト登録件数更新
                    GetDataCount()
                End If
                'ボタンステータス制御
                SetButtonsEnabled()

            Finally
                'OK、キャンセル共に処理
                objFSingleEdit.Dispose()
                ' The Finally block disposes both dialogs even if the loop throws.
                objFSelectReferMulti.Dispose()
                objFSelectReferMulti = Nothing

            End Try

            'キャンセル時処理追加
            lstProgramKey.Focus()
            ' The tree is updated whether the dialog was confirmed or cancelled.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End If

    End Sub

    ''' <summary>
    ''' リストからリファーライセンスをは得するメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRefer() As String

        ' Returns the UseReferLicence shared by all selected keys, or an empty string when the
        ' first key has none or any key differs.
        Dim strRefer As String = ""
        Dim i As Integer = 0

        Dim objProgramKey As CProgramKey = Me.SelectedObject(i)

        '選択リストの先頭行のリファー情報を得る
        strRefer = objProgramKey.ReferLicence.UseReferLicence

        If strRefer = "" Then
            Return strRefer
        End If

        For i = 1 To lstProgramKey.SelectedItems.Count - 1
            objProgramKey = Me.SelectedObject(i)

            'Referが選択されたすべてのリストで同一でない場合、リファーを"なし"に設定する
            If strRefer <> objProgramKey.ReferLicence.UseReferLicence Then
                ' For example, Level, Level and Group give an empty string, and the loop stops at
                ' the first mismatch.
                strRefer = ""
                Exit For
            End If
        Next
        Return strRefer

    End Function

    ''' <summary>
    ''' リストからリファー詳細を取得
    ''' </summary>
    ''' <param name="strTargetRefer"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String

        Dim strReferPossibleLevel As String = ""
        Dim i As Integer = 0

        ' For "Level" it compares ReferPossibleLevel; for any other non-empty mode it compares
        ' ReferGroupNo. It returns the shared value, or an empty string on a mismatch.
        If strTargetRefer = "" Then
            Return strReferPossibleLevel
        End If

        Dim objProgramKey As CProgramKey = Me.SelectedObject(i)

        '選択リストの先頭行のリファー情報を得る
        '複数選択時　
        If strTargetRefer = "Level" Then
            ' The first selected key supplies the value that the rest must match.
            strReferPossibleLevel = objProgramKey.ReferLicence.ReferPossibleLevel
        Else
            strReferPossibleLevel = objProgramKey.ReferLicence.ReferGroupNo
        End If


        For i = 1 To lstProgramKey.SelectedItems.Count - 1

            objProgramKey = Me.SelectedObject(i)

            If strTargetRefer = "Level" Then
                If strReferPossibleLevel <> objProgramKey.ReferLicence.ReferPossibleLevel Then
                    strReferPossibleLevel = ""
                    Exit For
                End If
            Else
                'Referが選択されたすべてのリストで同一でない場合、リファーを"なし"に設定する
                If strReferPossibleLevel <> objProgramKey.ReferLicence.ReferGroupNo Then
                    strReferPossibleLevel = ""
                    Exit For
                End If
            End If

        Next
        Return strReferPossibleLevel

    End Function

#End Region

#Region "[20665]削除"
    ''' <summary>
    ''' 削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Each flag change below affects only the selected keys, after the user confirms.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

            Dim i As Integer
            Dim objProgramKey As CProgramKey
            For i = 0 To lstProgramKey.SelectedItems.Count - 1
                objProgramKey = SelectedObject(i)
                With objProgramKey
                    ' Delete transitions: Modified and Registered become Deleted. Appended, OnError
                    ' and OnErrorDuplicate become NotRegistered. Any other flag is left as it is.
                    Select Case .EditFlag
                        Case EEditFlag.Modified, EEditFlag.Registered
                            .EditFlag = EEditFlag.Deleted
                        Case EEditFlag.Appended
                            .EditFlag = EEditFlag.NotRegistered
                        Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                            .EditFlag = EEditFlag.NotRegistered
                    End Select
                    ' After the flag change, the name is cleared, the send mode is set to "None"
                    ' and SettingDefault is applied, so the slot becomes an empty one with its
                    ' flag preserved.
                    .Name = ""
                    .SendConfiguration.AddressInfo.SendMode = "None"
                    Utility.CProgramKey.SettingDefault(objProgramKey, m_DeviceInfo.IsA4Device)
                End With
                'リスト1行更新
                DispListViewItem(lstProgramKey.SelectedItems(i))
            Next

            'リスト登録件数更新
            GetDataCount()
            'ボタンステータス制御
            SetButtonsEnabled()

            ' The list gets the focus back so that keyboard selection continues after the action.
            lstProgramKey.Focus()

            Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If

    End Sub
#End Region

#Region "[20669]コピー"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click

        ' Each copy replaces the previous set rather than adding to it.
        myProgramKeyCopyCollection = New CProgramKeyCollection

        Dim i As Integer
        Dim objProgramKey As CProgramKey

        For i = 0 To lstProgramKey.SelectedItems.Count - 1
            objProgramKey = SelectedObject(i).Copy
            ' A group number of "0" is stored as "1" in the copy; the original key is not changed.
            If objProgramKey.ReferLicence.ReferGroupNo = "0" Then
                objProgramKey.ReferLicence.ReferGroupNo = "1"
            End If
            ' Only entries are kept. For example, three selected rows with one empty slot among
            ' them store two keys.
            If objProgramKey.IsEntry Then myProgramKeyCopyCollection.Add(objProgramKey)
        Next

    End Sub
#End Region

#Region "[20670]貼付"
    ''' <summary>
    ''' 貼り付け
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

        'コピー用Copy集合が空の場合
        If myProgramKeyCopyCollection.Count = 0 Then
            ' Paste is normally disabled when nothing has been copied, but this guard also covers
            ' a direct call.
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Exit Sub
        End If

        ' The search for free rows starts at the first selected row; Paste is enabled only with
        ' exactly one row selected.
        Dim intFirstIndex As Integer = lstProgramKey.SelectedIndices(0)

        Dim i As Integer
        Dim j As Integer
        Dim intObjectIndex As Integer
        Dim strPreviousSeq As String
        ' GetPasteEnableData returns the copied keys that can be pasted on this device; the rest
        ' are dropped.
        Dim objProgramKeyCollection As CProgramKeyCollection = Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, Me.m_DeviceInfo, m_ParameterInfo)

        '貼付可能なデータがコピーデータと同じ場合、確認メッセージは表示しない。
        If objProgramKeyCollection.Count = myProgramKeyCopyCollection.Count OrElse _
           myMessageBox.ShowYesNoMsg("Error_NothingCopyData") <> DialogResult.No Then

            ' The confirmation above is skipped when every copied key can be pasted. Otherwise the
            ' paste continues unless the user answers No.
            For i = 0 To objProgramKeyCollection.Count - 1
                'リストの行数チェック
                j = SearchPasteItemByList(intFirstIndex)

                '短縮データの存在チェック
                If j < 0 Then
                    ' When no free row remains, the keys still waiting are not pasted.
                    Exit For
                End If

                With Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection

                    ' The free row's Tag gives the slot to overwrite. Its previous KeyNo is saved
                    ' so that the pasted copy takes over the slot's number.
                    intObjectIndex = Me.GetObjectIndex(lstProgramKey.Items(j))
                    strPreviousSeq = .Item(intObjectIndex).KeyNo

                    ' Each paste stores a new copy, so pasting the same set twice does not share
                    ' objects.
                    .Item(intObjectIndex) = objProgramKeyCollection(i).Copy

                    With .Item(intObjectIndex)
                        'Object上書き
                        .EditFlag = EEditFlag.Appended
                        ' The pasted key keeps the slot's KeyNo, so the row's Tag mapping stays
                        ' valid; the S/MIME address number follows it, and the flag is Appended.
                        .KeyNo = strPreviousSeq
                        .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strPreviousSeq

                        ' For a fax key, a communication line that this device supports but sets
                        ' to ReceiveOnly is replaced by "None".
                        If .WhatIsMySendMode = SendModeType.Fax Then
                            If (m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd) Then
                                If (m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly")) Then
                                    If (.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2")) Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If
                            If (m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd) Then
                                If (m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly")) Then
                                    If (.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3")) Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If
                            If (m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th) Then
                                If (m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly")) Then
                                    If (.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4")) Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If
                        End If

                    End With

                End With

                'リスト1行更新
                DispListViewItem(lstProgramKey.Items(j))

                'listの有効番号カウントアップ
                intFirstIndex = j + 1

            Next

            'リスト登録件数更新
            GetDataCount()
            ' The counts, buttons and tree are refreshed once after all keys are pasted.
            SetButtonsEnabled()             '貼り付け後のアクティブ処理

            lstProgramKey.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub
    ''' <summary>
    ''' リストアイテムの空きを検索
    ''' </summary>
    ''' <param name="intFirstListIndex">検索開始インデックス</param>
    ''' <returns>リストインデックス(空/該当無し=-1)</returns>
    ''' <remarks></remarks>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim i As Integer
        Dim intListIndex As Integer = -1

        ' Returns the first row at or after the start index whose key is not an entry, or -1 when
        ' the start lies past the last row or no such row exists.
        If intFirstListIndex <= lstProgramKey.Items.Count - 1 Then
            For i = intFirstListIndex To lstProgramKey.Items.Count - 1
                ' Rows are checked in display order, so rows hidden by the filter are never pasted
                ' into.
                If Not GetObject(GetObjectIndex(lstProgramKey.Items(i))).IsEntry Then
                    intListIndex = i
                    Exit For
                End If
            Next
        End If

        Return intListIndex

    End Function
#End Region

#Region "ダブルクリック"
    ''' <summary>
    ''' ダブルクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstProgramKey_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' PerformClick raises Click only while the button can be selected, so a double-click does
        ' nothing when SetButtonsEnabled has disabled Edit.
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' アクティブ状態設定 キーボードでのアイテム選択時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstProgramKey_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Keyboard selection changes do not refresh the buttons by themselves, so they are
        ' re-evaluated here.
        SetButtonsEnabled()
    End Sub
    ''' <summary>
    ''' アクティブ状態設定 マウスでのアイテム選択時 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Mouse selection changes are handled the same way as keyboard ones.
        SetButtonsEnabled()
    End Sub
#End Region

#Region "コンテキストメニュー"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        ' The context-menu items forward to the toolbar buttons, so each action has a single
        ' handler and a disabled button ignores the request.
        btnCopy_Acs.PerformClick()
    End Sub
    ''' <summary>
    ''' 削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub
    ''' <summary>
    ''' 編集
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub
    ''' <summary>
    ''' 貼り付け
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        btnPaste_Acs.PerformClick()
    End Sub
    ''' <summary>
    ''' 検索
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        btnFind_AcsD.PerformClick()
    End Sub
#End Region

#Region "コントロールイベント"
    ''' <summary>
    ''' 送信別フィルターアイテムのチェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        'フィルターアイテムチェック後処理
        myFilter.SetFilterItem(e)
        'フィルターによる再表示
        DispListView()
    End Sub
#End Region

#End Region

End Class
End Namespace
