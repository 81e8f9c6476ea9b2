' Shows the speed-dial entries of the device's VLAN address data in a filtered list view and lets
' the user edit, delete, copy, paste and renumber them. When entries are deleted or renumbered, it
' also updates the group, program-key, TSI and fax-forwarding settings that refer to them. Each
' row's Tag holds the entry's index in AbbrCollection, and the handlers go from the selected rows
' through that index to the live entry. After an edit, the entry is compared with the entry at the
' same index in DeviceDataB02VLAN to decide its EditFlag. After each change GetDataCount refreshes
' the counts, DispListViewItem or DispListView redraws rows, SetButtonsEnabled recomputes the
' allowed actions and UpdateTree refreshes the rest of the window.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace GUI.MdiChild.AddressSettingVLAN
''' <summary>
''' m_DeviceInfo, m_ParameterInfo and m_DeviceManagementInfo come from the base class through
''' MyBase.New; this class reads and changes their contents but never reassigns them.
''' </summary>
Public Class MfpAbbrSettingVLAN
    Inherits AbstractMfpView

#Region "イベント"
    Public Event DataChanged()
#End Region

#Region "変数"
    ''' <summary>
    ''' Empty-entry count written by CAbbr.DataCount in GetDataCount. GetSelectedRowStatus compares
    ''' the selected entries against it, and GetAllEmptyCount, GetLaterEmptyCount and
    ''' GetLaterEmptyCount4Imports return it as their no-selection answer.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Count written by CAbbr.DataCount in GetDataCount and shown as the first number of the count
    ''' label by DispEntryCount.
    ''' </summary>
    Private myEntryCount As Integer
    Private myMessageBox As CMessageBox                     ' メッセージボックス
    Private myFilter As CFilter                             ' フィルター
    ''' <summary>
    ''' Unit suffix for the count label, built once in myInit from the label's design-time text.
    ''' </summary>
    Private myItemUnit As String                            ' 件単位
    Private mySpltUnit As String                            ' 区切単位
    ''' <summary>
    ''' Send modes for the filter list, filled in myInit; IsView uses its last element for rows that
    ''' hold no entry.
    ''' </summary>
    Private mySendModeList As String()                      ' 送信モードの一覧
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' The base constructor runs first so that m_ParameterInfo and m_DeviceInfo are set before
    ''' myInit reads them. InitializeComponent must come before myInit because myInit styles and
    ''' wires the designer's controls.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                            , ByVal _DeviceInfo As DataObjectV71.CDevice _
                            , ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub
#End Region

#Region "初期化"
    ''' <summary>
    ''' Setup order matters here. The message box and filter are created first, then the send-mode
    ''' list is filled, and only then is the filter initialized with that list. The count label's
    ''' text is read before any GetDataCount call rewrites it, and the event handlers are attached
    ''' last so no handler runs against a half-built form.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        ' The filter is bound to the checked list box clbSendModeFilter; its item checks later
        ' decide which rows IsView lets through.
        myFilter = New CFilter(clbSendModeFilter, m_ParameterInfo)

        ' コントロールにスタイルセット
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' 送信モードリストを生成
        DenebRENNEVOPh10Plugin.Utility.CAbbr.CreateSendModeList(mySendModeList, m_ParameterInfo, m_DeviceInfo)

        ' Column layout comes from m_ParameterInfo.AbbrListColumn, which DispListView and
        ' DispListViewItem later walk in the same order to build and rewrite sub-items.
        InitListView()

        ' フィルター初期化
        myFilter.Initialize(mySendModeList, CParameterInfo.AbbrType.SpeedDial)

        ' タイトルセット
        myItemUnit = Space(1) + lblDialItemCount.Text
        ' myItemUnit, read just above, takes the label's design-time text before GetDataCount
        ' first overwrites the label. With this separator, DispEntryCount shows 12 counted entries
        ' in a collection of 1000 as "12 / 1000" followed by that unit.
        mySpltUnit = Space(1) & "/" & Space(1)

        ' アイテムチェック時のハンドラ設定
        AddHandler clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck

        ' リストビュー
        AddHandler lstDial.MouseUp, AddressOf lstDial_MouseUp
        ' The MouseUp, KeyUp and DoubleClick handlers are attached once here;
        ' SetlstDialHandlerEnable removes or re-adds exactly this set.
        AddHandler lstDial.KeyUp, AddressOf lstDial_KeyUp
        AddHandler lstDial.DoubleClick, AddressOf lstDial_DoubleClick
    End Sub
#End Region

#Region "リストビュー"

    ''' <summary>
    ''' Applies the shared list-view style with the edit context menu and icon list, then rebuilds
    ''' the columns from the configured column list.
    ''' </summary>
    Private Sub InitListView()

        ' コントロールにスタイルをセット
        CFormUtility.SetListViewStyle(lstDial, EditContextMenu, ctlIconList.Items, True)
        DenebRENNEVOPh10Plugin.Utility.CAbbr.ResetListColumns(m_ParameterInfo.AbbrListColumn, lstDial)

    End Sub

    ''' <summary>
    ''' Decides whether an entry passes the send-mode filter. Registered entries are tested by their
    ''' own send mode. Rows without an entry use the last element of mySendModeList, so all empty
    ''' rows show or hide together with that one filter item.
    ''' </summary>
    Private Function IsView(ByVal objAbbr As CAbbr) As Boolean
        If objAbbr.IsEntry = True Then
            Return myFilter.IsCheckSendMode(objAbbr.SendConfiguration.AddressInfo.SendMode)
        Else
            Return myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))
        End If
    End Function

    ''' <summary>
    ''' Maps an item number to the display text of one cell. Item numbers come from
    ''' AbbrListColumn(...).ItemNo, so column order and visibility can change without touching this
    ''' method. For example, a visible column whose ItemNo is 2 shows objAbbr.Name. Unknown numbers
    ''' give an empty cell.
    ''' </summary>
    Private Function GetItemData(ByVal objAbbr As CAbbr, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objAbbr.EditFlag)
            Case 1
                Return objAbbr.DispAbbrNo
            Case 2
                Return objAbbr.Name
            Case 3
                Return m_ParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
            Case 4
                Return m_ParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)
            Case 5
                ' WellUse is held as a string and converted with CBool before it is formatted for
                ' display.
                Return m_ParameterInfo.GetWellUse(CBool(objAbbr.WellUse))
            Case 6
                ' The search key is shown only for entries that exist; empty slots get a blank
                ' cell even if a key value is present.
                If objAbbr.IsExist Then
                    Return m_ParameterInfo.GetSearchKey(objAbbr.SearchKey)
                Else
                    Return ""
                End If
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds every row from AbbrCollection in collection order, skipping entries the filter
    ''' rejects. blnImport = True suppresses the automatic top-row selection, so an import can set
    ''' the selection itself. The view is cleared first, so any earlier selection is lost on each
    ''' rebuild.
    ''' </summary>
    Public Sub DispListView(Optional ByVal blnImport As Boolean = False)
        Dim intColumn As Integer

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        With lstDial
            .BeginUpdate()
            .Items.Clear()

            ' ソートを外す
            .ListViewItemSorter = Nothing

            ' Rows are created only for filtered entries, so a row's position in lstDial and its
            ' entry's index in the collection can differ. This is why the Tag, not the row index,
            ' identifies the entry.
            For Each objAbbr As CAbbr In Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection
                If (IsView(objAbbr)) Then
                    ' The first item-text cell is always item number 0, the edit-status text; the
                    ' icon reflects the entry through GetImageIndex.
                    With .Items.Add(GetItemData(objAbbr, 0), DenebRENNEVOPh10Plugin.GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objAbbr))
                        ' Column 0 is skipped because its text is the item text set above. Each
                        ' later visible column adds one sub-item, so sub-item positions depend on
                        ' which columns are visible.
                        For intColumn = 1 To m_ParameterInfo.AbbrListColumn.Count - 1
                            If m_ParameterInfo.AbbrListColumn(intColumn).ColumnVisible Then
                                .SubItems.Add(GetItemData(objAbbr, m_ParameterInfo.AbbrListColumn(intColumn).ItemNo))
                            End If
                        Next intColumn
                        ' Stores the collection index derived from the entry number, so AbbrNo
                        ' 2001 gets Tag 0 and AbbrNo 2005 gets Tag 4. GetObjectIndex and GetAbbr
                        ' then use the Tag directly as the AbbrCollection index, so this relies on
                        ' entry n sitting at index n - 2001.
                        .Tag = CInt(objAbbr.AbbrNo) - 2001
                    End With
                End If
            Next objAbbr

            ' EndUpdate comes before the selection so the redraw happens once, after all rows are
            ' added.
            .EndUpdate()
            ' アイテムが存在していれば、最上段に選択状態にする
            If blnImport = False AndAlso .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                ' Because the items were just cleared, nothing is selected at this point, so the
                ' top row is selected whenever the list has rows and this is not an import.
                .Items(0).Selected = True
            End If

        End With

        ' Buttons are updated after the selection is set, because GetSelectedRowStatus reads the
        ' selected rows.
        SetButtonsEnabled()

        GetDataCount()

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Rewrites the icon and cell texts of one existing row from its entry, without rebuilding the
    ''' list. Sub-items are addressed by position, so the visible-column set must be the same as
    ''' when DispListView built the row.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As System.Windows.Forms.ListViewItem)

        Dim objAbbr As CAbbr = GetAbbr(GetObjectIndex(objListViewItem))
        Dim intColumn As Integer
        Dim intSubItem As Integer

        objListViewItem.ImageIndex = DenebRENNEVOPh10Plugin.GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objAbbr)

        With objListViewItem.SubItems
            intSubItem = 0
            .Item(intSubItem).Text = GetItemData(objAbbr, 0)

            ' Mirrors the column walk in DispListView: the sub-item counter advances only for
            ' visible columns, so it stays aligned with the sub-items created there.
            For intColumn = 1 To m_ParameterInfo.AbbrListColumn.Count - 1
                If m_ParameterInfo.AbbrListColumn(intColumn).ColumnVisible Then
                    intSubItem = intSubItem + 1
                    .Item(intSubItem).Text = GetItemData(objAbbr, m_ParameterInfo.AbbrListColumn(intColumn).ItemNo)
                End If
            Next intColumn
        End With
    End Sub

    ' インデックスを基にCAbbr取得
    Private Property GetAbbr(ByVal intObjectIndex As Integer) As CAbbr
        Get
            ' Indexed property used both to read an entry and, through the setter below, to
            ' replace it by its collection index, for example with the object returned by an edit
            ' dialog.
            Return m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection(intObjectIndex)
        End Get
        Set(ByVal Value As CAbbr)
            ' Replaces the element in AbbrCollection itself, so list rows redrawn afterwards show
            ' the new object.
            m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection(intObjectIndex) = Value
        End Set
    End Property

    ' オブジェクトインデックスを取得
    Private Function GetObjectIndex(ByVal intListViewItem As System.Windows.Forms.ListViewItem) As Integer
        ' Reads back the collection index stored as the row's Tag in DispListView; the rest of the
        ' class depends on this mapping from row to entry.
        Return CInt(intListViewItem.Tag)
    End Function

    Private Sub MfpAbbrSettingVLAN_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>
    ''' On load the counts are computed before the first DispListView. DispListView also recomputes
    ''' them at its end.
    ''' </summary>
    Private Sub MfpAbbrSettingVLAN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' リストに一覧表示

        GetDataCount()

        ' Fills the list and selects the top row, which also sets the initial button states.
        DispListView()
    End Sub

#End Region

#Region "ボタンイベント"

    ' 検索ボタン押下時
    Private Sub btnFind_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click

        ' The find dialog searches lstDial directly. The two GetFindColumn calls pass item numbers
        ' 0 and 2, which are the status and name items in GetItemData.
        Dim frmFindKeyWord As New FFindKeyWord(m_ParameterInfo.MessageBoxTitle _
                                                , m_ParameterInfo.HelpFolderPath _
                                                , lstDial _
                                                , m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.AbbrListColumn) _
                                                , m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.AbbrListColumn), "")
        ' The last search word is kept in m_ParameterInfo.FindKeyWord and passed in and back out,
        ' so the next dialog opens with it.
        frmFindKeyWord.FindWord = m_ParameterInfo.FindKeyWord
        frmFindKeyWord.ShowDialog()
        m_ParameterInfo.FindKeyWord = frmFindKeyWord.FindWord
        frmFindKeyWord.Dispose()
        frmFindKeyWord = Nothing
        ' The search can change the selection, so the buttons are recomputed afterwards.
        SetButtonsEnabled()
    End Sub

    ' 編集ボタン押下時
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' With no selection an error is shown, one selected row opens the single-entry editor, and
        ' several rows open the bulk editor.
        Select Case lstDial.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Exit Sub
            Case 1
                SingleEdit()
            Case Else
                MultiEdit()
        End Select
    End Sub

    ''' <summary>
    ''' Turns an empty search key into the marker "NoSetting". This lets MultiEdit use one value for
    ''' both "no key" and "keys differ". Because SetMultiData skips both "NoSetting" and an empty
    ''' string, neither case overwrites the rows' keys.
    ''' </summary>
    Private Function ChangeSearchKey(ByVal strSearchKey As String) As String
        If strSearchKey = "" Then
            Return "NoSetting"
        Else
            Return strSearchKey
        End If
    End Function

    ''' <summary>
    ''' Builds common values across the selected rows for the bulk editor and applies the result to
    ''' every selected row. A value that is the same on all rows is shown as it is; differing values
    ''' become a mixed marker. If the keys are "A" and "A" the editor gets "A"; if they are "A" and
    ''' an empty key it gets "NoSetting".
    ''' </summary>
    Private Sub MultiEdit()
        Dim strCurrentWellUse As String = ""
        Dim strSearchKey As String = ""
        Dim idx As Integer
        Dim num As Integer

        '***** 追加start *****
        Dim objReferData = New CReferLicence
        Dim blnLevel As Boolean = False
        Dim blnGroup As Boolean = False

        Try
            ' The first row sets the starting values and each later row can only clear them. After
            ' the loop, a value is still set only if every row agreed.
            For num = 0 To lstDial.SelectedItems.Count - 1
                idx = GetObjectIndex(lstDial.SelectedItems(num))
                With m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection(idx)
                    If num = 0 Then    'データの比較は二件目から
                        strCurrentWellUse = .WellUse
                        strSearchKey = ChangeSearchKey(.SearchKey)

                    Else
                        ' An empty strCurrentWellUse means "mixed". Once cleared it stays cleared,
                        ' so one disagreeing row makes WellUse indeterminate for the whole
                        ' selection.
                        If strCurrentWellUse <> "" Then
                            If CBool(strCurrentWellUse) <> CBool(.WellUse) Then
                                strCurrentWellUse = ""
                            End If
                        End If

                        ' Once the key has become "NoSetting" it is not compared again, because no
                        ' later row can bring back agreement.
                        If strSearchKey <> "NoSetting" Then
                            If strSearchKey <> ChangeSearchKey(.SearchKey) Then
                                strSearchKey = "NoSetting"
                            End If
                        End If
                    End If

                    '***** 追加start *****
                    If .ReferLicence.UseReferLicence = "Group" Then
                        ' Only rows whose licence reference mode is "Group" take part in the
                        ' group-number comparison. Rows in "Level" mode feed the level comparison
                        ' below, and rows in any other mode feed neither.
                        blnGroup = True
                        If num = 0 Then
                            objReferData.ReferGroupNo = .ReferLicence.ReferGroupNo
                        Else
                            ' An empty ReferGroupNo means the Group rows disagree.
                            If objReferData.ReferGroupNo <> .ReferLicence.ReferGroupNo Then
                                objReferData.ReferGroupNo = ""
                            End If

                        End If

                    ElseIf .ReferLicence.UseReferLicence = "Level" Then
                        blnLevel = True
                        If num = 0 Then
                            objReferData.ReferPossibleLevel = .ReferLicence.ReferPossibleLevel
                        Else
                            ' An empty ReferPossibleLevel means the Level rows disagree.
                            If objReferData.ReferPossibleLevel <> .ReferLicence.ReferPossibleLevel Then
                                objReferData.ReferPossibleLevel = ""
                            End If

                        End If
                    End If
                    '*****  追加ここまで *****
                End With

            Next
            '***** 追加start *****

            If blnLevel And blnGroup Then
                ' When the selection mixes Group and Level rows, there is no common mode, so mode,
                ' group and level are all cleared. For example, one Group row and one Level row
                ' give the editor an empty UseReferLicence.
                objReferData.ReferGroupNo = ""
                objReferData.ReferPossibleLevel = ""
                objReferData.UseReferLicence = ""
            Else
                ' With a single mode present, that mode is reported. If neither appeared,
                ' UseReferLicence keeps whatever a new CReferLicence starts with.
                If blnGroup Then
                    objReferData.UseReferLicence = "Group"
                ElseIf blnLevel Then
                    objReferData.UseReferLicence = "Level"
                End If

            End If

            ' 複数編集画面を呼び出し
            Dim frmMultiEdit As v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.SpeedDial.FMultiEdit = _
                                            New v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.SpeedDial.FMultiEdit(m_ParameterInfo, m_DeviceInfo)
            With frmMultiEdit
                ' The editor receives either the common key or "NoSetting" when keys were empty or
                ' mixed.
                .SearchKeyValue = strSearchKey
                ' For mixed WellUse the checkbox is shown as indeterminate. Its True value is only
                ' a placeholder, because SetMultiData ignores WellUse while the state stays
                ' Indeterminate.
                If strCurrentWellUse = "" Then
                    .WellUseValue = True
                    .WellUseCheckState = CheckState.Indeterminate
                Else
                    .WellUseValue = CBool(strCurrentWellUse)
                End If

                ' The editor gets objReferData itself as ReferData, and the same object is later
                ' handed to SetMultiData.
                .ReferData = objReferData

                ' Each part is applied only if the editor marks it as edited; the search-key
                ' change also applies the WellUse setting.
                If .ShowDialog() = DialogResult.OK Then
                    '***** 追加start *****
                    If .ChkEdit_SearchKey = True Then
                        SetMultiData(.SearchKeyValue, .WellUseValue, .WellUseCheckState)
                    End If
                    If .ChkEdit_Reffer Then
                        ' Applies objReferData, the object given to the editor as ReferData, to
                        ' every selected row.
                        SetMultiData(objReferData)
                    End If
                    '*****  追加ここまで *****
                End If
            End With
            frmMultiEdit.Dispose()
        Finally
            objReferData = Nothing
        End Try

        lstDial.Focus()

        ' The tree is refreshed whether or not the editor was confirmed.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' Returns the entry at the same index in DeviceDataB02VLAN. The edit paths compare the live
    ''' entry with it to decide the EditFlag and read their base flag from it.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV71.Device.Address.CAbbr
        Return m_DeviceInfo.DeviceDataB02VLAN.Address.AbbrCollection(intIndex)
    End Function

    ''' <summary>
    ''' Applies the bulk-edit search key and WellUse to each selected row, re-derives its EditFlag
    ''' and redraws the row. The counts are refreshed once after the loop.
    ''' </summary>
    Private Sub SetMultiData(ByVal strSearchKey As String, ByVal bolWellUse As Boolean, ByVal enmWellUseState As CheckState)

        Dim num As Integer

        For num = 0 To lstDial.SelectedItems.Count - 1
            Dim intObjectIndex As Integer = GetObjectIndex(lstDial.SelectedItems(num))

            Dim objAbbr As CAbbr = m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection(intObjectIndex)

            ' よく使うにパラメータを設定
            If enmWellUseState <> CheckState.Indeterminate Then
                ' WellUse is written only when the checkbox left the indeterminate state, so mixed
                ' rows keep their own values unless the user chose one.
                objAbbr.WellUse = CStr(bolWellUse)
            End If

            ' 検索キーが存在すれば、検索キーの扱いをする
            If strSearchKey.Equals("") = False AndAlso strSearchKey <> "NoSetting" Then
                ' An empty key and the "NoSetting" marker both leave each row's existing key in
                ' place.
                objAbbr.SearchKey = strSearchKey
            End If

            ' 元の状態を取得して置き換える
            Dim enmEditFlag As CEnumDefine.EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
            ' If the row now equals its entry in DeviceDataB02VLAN, it gets that entry's flag
            ' back. Otherwise a Registered entry becomes Modified and a NotRegistered one becomes
            ' Appended, and any other flag, such as Appended or OnError, is left as it is.
            If objAbbr.Equals(GetOriginalInfo(intObjectIndex)) Then
                objAbbr.EditFlag = enmEditFlag
            Else
                Select Case enmEditFlag
                    Case CEnumDefine.EEditFlag.Registered ' 登録の場合、変更データにする
                        objAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                    Case CEnumDefine.EEditFlag.NotRegistered ' 空の場合、追加データにする
                        objAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                End Select
            End If

            ' The row is redrawn right away so its status and icon match the new flag.
            DispListViewItem(lstDial.SelectedItems(num))
        Next

        ' The counts are recomputed once after all rows are changed, because the flags may have
        ' moved entries between counted groups.
        GetDataCount()
    End Sub

    ''' <summary>
    ''' Applies the bulk-edit licence reference to each selected row, then derives the EditFlag by
    ''' the same comparison as the other overload.
    ''' </summary>
    Private Sub SetMultiData(ByVal referData As CReferLicence)

        Dim num As Integer

        For num = 0 To lstDial.SelectedItems.Count - 1
            Dim intObjectIndex As Integer = GetObjectIndex(lstDial.SelectedItems(num))

            Dim objAbbr As CAbbr = m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection(intObjectIndex)

            ' パラメータを設定
            objAbbr.ReferLicence.UseReferLicence = referData.UseReferLicence
            ' The mode is always copied. A group number is written only for "Group"; every other
            ' mode, including the empty mixed case, writes the level. So with mixed Group and
            ' Level rows, each row gets an empty mode and an empty level.
            If referData.UseReferLicence = "Group" Then
                objAbbr.ReferLicence.ReferGroupNo = referData.ReferGroupNo
            Else
                objAbbr.ReferLicence.ReferPossibleLevel = referData.ReferPossibleLevel
            End If

            ' 元の状態を取得して置き換える
            Dim enmEditFlag As CEnumDefine.EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
            ' The same rule as the other overload: equal to the DeviceDataB02VLAN entry gives back
            ' its flag; otherwise Registered becomes Modified and NotRegistered becomes Appended.
            If objAbbr.Equals(GetOriginalInfo(intObjectIndex)) Then
                objAbbr.EditFlag = enmEditFlag
            Else
                Select Case enmEditFlag
                    Case CEnumDefine.EEditFlag.Registered ' 登録の場合、変更データにする
                        objAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                    Case CEnumDefine.EEditFlag.NotRegistered ' 空の場合、追加データにする
                        objAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                End Select
            End If
            DispListViewItem(lstDial.SelectedItems(num))
        Next

        GetDataCount()
    End Sub

    ''' <summary>
    ''' Edits one entry on a copy so that cancelling leaves the collection untouched. An empty slot
    ''' first goes through the send-mode selection dialog, and cancelling there ends the edit. On OK
    ''' the edited object replaces the collection element.
    ''' </summary>
    Private Sub SingleEdit()
        Dim intObjectIndex As Integer = Convert.ToInt32(lstDial.SelectedItems(0).Tag)
        ' The Tag is the collection index set in DispListView, so this finds the entry even when
        ' the filter hides earlier rows.
        Dim objAbbr As CAbbr = GetAbbr(intObjectIndex).Copy

        Dim EntryFlag As Boolean = objAbbr.IsExist

        ' Slots with no entry need a send mode before the single editor can open, so FSelectMode
        ' runs first and returns the prepared copy.
        If EntryFlag = False Then
            Dim frmSelectMode As v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.SpeedDial.FSelectMode = _
                                        New v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.SpeedDial.FSelectMode(m_ParameterInfo, m_DeviceInfo, True)
            Try
                With frmSelectMode
                    .EditAbbr = objAbbr

                    ' Only OK lets the edit continue; on cancel EntryFlag stays False and nothing
                    ' changes.
                    If .ShowDialog = DialogResult.OK Then
                        objAbbr = .EditAbbr
                        EntryFlag = True
                    End If
                End With
            Finally
                frmSelectMode.Dispose()
                frmSelectMode = Nothing
            End Try
        End If

        If EntryFlag Then

            ' 単独編集画面を呼び出し
            Dim frmSingleEdit As v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.SpeedDial.FSingleEdit = _
                New v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.SpeedDial.FSingleEdit(m_ParameterInfo, m_DeviceInfo, True)
            Try

                With frmSingleEdit
                    Dim enmEditFlag As CEnumDefine.EEditFlag
                    .EditAbbr = objAbbr


                    ' The editor gets its own copy of the DeviceDataB02VLAN entry, so it cannot
                    ' change the comparison baseline.
                    .OriginalAbbr = GetOriginalInfo(intObjectIndex).Copy()

                    If .ShowDialog() = DialogResult.OK Then

                        ' The flag is read from the DeviceDataB02VLAN entry, not from the edited
                        ' copy, so repeated edits are always judged against the same baseline.
                        enmEditFlag = GetOriginalInfo(intObjectIndex).EditFlag


                        Dim originalObjAbbr As CAbbr = GetOriginalInfo(intObjectIndex).Copy

                        ' When the licence mode did not change, the field the current mode does
                        ' not use is taken from the baseline. A Group entry keeps its original
                        ' level and a Level entry keeps its original group number, so an unchanged
                        ' entry can still compare equal below.
                        If .EditAbbr.ReferLicence.UseReferLicence.Equals(originalObjAbbr.ReferLicence.UseReferLicence) Then
                            If .EditAbbr.ReferLicence.UseReferLicence = "Group" Then
                                .EditAbbr.ReferLicence.ReferPossibleLevel = originalObjAbbr.ReferLicence.ReferPossibleLevel
                            ElseIf .EditAbbr.ReferLicence.UseReferLicence = "Level" Then
                                .EditAbbr.ReferLicence.ReferGroupNo = originalObjAbbr.ReferLicence.ReferGroupNo
                            End If
                        End If

                        ' Editing an entry back to its original state restores the original flag.
                        ' Otherwise a registered entry becomes Modified and an empty one becomes
                        ' Appended; any other flag stays as it was.
                        If .EditAbbr.Equals(GetOriginalInfo(intObjectIndex)) Then
                            .EditAbbr.EditFlag = enmEditFlag
                        Else
                            Select Case enmEditFlag
                                Case CEnumDefine.EEditFlag.Registered ' 登録の場合、変更データにする
                                    .EditAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                                Case CEnumDefine.EEditFlag.NotRegistered ' 空の場合、追加データにする
                                    .EditAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select
                        End If


                        ' The setter replaces the collection element with the editor's object, so
                        ' later reads of this index see that object.
                        GetAbbr(intObjectIndex) = .EditAbbr

                        ' Counts are refreshed before the row is redrawn, so the label and the row
                        ' both reflect the new flag.
                        GetDataCount()

                        ' リストビューを更新し、選択行を変更
                        DispListViewItem(lstDial.SelectedItems(0))
                    End If

                    ' These run after OK or cancel alike, so the buttons, focus and tree are
                    ' always brought back up to date.
                    SetButtonsEnabled()

                    lstDial.Focus()

                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End With
            Finally
                ' リソースを解放
                frmSingleEdit.Dispose()
                frmSingleEdit = Nothing
            End Try
        End If
    End Sub

    ' 選択されている行を空行と既存データで分離する
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus _
                                     , ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus _
                                     , ByRef objDataExist As CParameterInfo.DataExistStatus _
                                     , ByRef bolAllEdited As Boolean _
                                     , ByRef bolEnableEdit As Boolean)

        ' Works out the button conditions from the selected rows. intExistCount counts IsEntry
        ' rows and decides copy; intEntryCount counts IsExist rows and decides delete and the
        ' empty-slot check. A count of free rows from the first selected row decides paste, and
        ' whether every row's send mode is in arrSendMode decides edit. All results go back
        ' through the ByRef parameters.
        Dim intExistCount As Integer = 0
        Dim intEntryCount As Integer = 0
        Dim intUnderEmptyCount As Integer = 0
        Dim intEntryAddressCount As Integer = 0

        ' These modes are always editable; the modes added below depend on what the device
        ' supports.
        Dim arrSendMode As New ArrayList()
        arrSendMode.Add("Email")
        arrSendMode.Add("Ftp")
        arrSendMode.Add("Smb")
        arrSendMode.Add("Box")
        arrSendMode.Add("None")

        ' With fax support, "Fax" is always allowed, and the network fax type decides whether the
        ' IP address mode or, with a SIP adapter, the SIP mode is allowed too.
        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
            arrSendMode.Add("Fax")
            If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                arrSendMode.Add("IPAddressFax")
            End If
            If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True AndAlso _
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
                arrSendMode.Add("SipFax")
            End If
        ElseIf m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix _
            AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
            ' Without fax support, "Fax" is still allowed when the prefix/suffix connection and
            ' the HDD option are both present.
            arrSendMode.Add("Fax")
        End If

        If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
            arrSendMode.Add("Ifax")
        End If
        arrSendMode.Add("WebDav")

        For Each lvi As System.Windows.Forms.ListViewItem In lstDial.SelectedItems
            Dim objAbbr As CAbbr = GetAbbr(Convert.ToInt32(lvi.Tag))

            ' IsEntry and IsExist are counted separately. bolAllEdited and the copy button use the
            ' IsEntry count, while delete and the empty-slot check use the IsExist count.
            If objAbbr.IsEntry = True Then
                intExistCount = intExistCount + 1
            End If

            If objAbbr.IsExist Then
                intEntryCount = intEntryCount + 1
            End If

            ' A row counts as editable only if its send mode is one of the modes collected above,
            ' compared by exact string.
            If arrSendMode.Contains(objAbbr.SendConfiguration.AddressInfo.SendMode) Then
                intEntryAddressCount = intEntryAddressCount + 1
            End If
        Next lvi

        ' 宛先SPeep数が空きデータより多かったら警告するため空き件数オーバー判定としてとっておく
        If intEntryCount > myEmptyCount Then
            '選択領域の既存データの件数の方が多い場合
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            ' LimitOver is reported when more selected rows hold entries than there are empty
            ' slots in the whole collection. For example, 5 such rows and 3 empty slots give
            ' LimitOver.
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' If no selected row holds an entry, there is nothing to delete, so delete is disabled.
        If intEntryCount = 0 Then
            ' 選択領域から終端まですべて未登録
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            ' 選択領域に既存データあり
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' Copy is allowed only when every selected row is an entry; a single empty row in the
        ' selection turns it off.
        If intExistCount = lstDial.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' 選択終端から先にどれだけ空きがあるか数える
        For idx As Integer = lstDial.SelectedIndices(0) To lstDial.Items.Count - 1
            ' Counts rows without an entry from the first selected row to the end of the displayed
            ' list, so rows hidden by the filter are not counted here.
            Dim objAbbr As CAbbr = GetAbbr(GetObjectIndex(lstDial.Items(idx)))
            If objAbbr.IsExist() = False Then
                intUnderEmptyCount = intUnderEmptyCount + 1
            End If
        Next
        ' 選択終端から空き部分貼り付けオーバー判定としてとっておく
        If m_ParameterInfo.FDeviceView.ClipBoardCountAbbr > intUnderEmptyCount Then
            '選択領域に全て貼り付けすると終端を超えてしまう場合
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            ' Paste is blocked when the clipboard holds more entries than these free rows. For
            ' example, 3 copied entries and 2 free rows from the selection down give LimitOver.
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

        '　選択範囲がすべて編集できない宛先の場合
        If intEntryAddressCount = lstDial.SelectedItems.Count Then
            ' Edit is allowed only when every selected row has an editable send mode. If 2 of 3
            ' selected rows are "Email" and the third has a mode not in the list, edit is
            ' disabled.
            bolEnableEdit = True
        Else
            bolEnableEdit = False
        End If


    End Sub

    ' 既存データの存在判定
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' Turns the existence status into the flag used for the delete button: True only when the
        ' selection contains an entry.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
        End Select
    End Function

    ' 貼り付けの判定
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Paste needs both a non-empty clipboard and room for it. An empty clipboard gives False
    ''' whatever the room status, and otherwise Normal gives True and LimitOver gives False.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' データが存在するか
        If m_ParameterInfo.FDeviceView.ClipBoardCountAbbr = 0 Then
            Return False
        End If

        'データ件数
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function

    ' 各ボタン制御
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each SetEnabled method switches the form button, the context-menu item and the matching
        ' main-window menu item together, so all three stay in step.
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

    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        btnFind_AcsD.Enabled = bEnabled
        ctmSearch.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Switches the actions by the selection, as the first network's page does: edit when every
    ''' selected row can be edited, delete when one is registered, copy when all are, paste when
    ''' the clipboard's entries fit the free rows from the selection on; search with any row.
    ''' </summary>
    Private Sub SetButtonsEnabled()
        Dim objDataEmptyAll, objDataEmptyUnder As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim bolAllEdited, bolEnableEdit As Boolean
        Dim bolSelected As Boolean = lstDial.SelectedItems.Count > 0
        ' With nothing selected, GetSelectedRowStatus is skipped. AndAlso then keeps the unset
        ' status values from being read, so edit, delete, copy and paste are all off.
        If bolSelected Then GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
        SetEnabledEditButton(bolSelected AndAlso bolEnableEdit)
        SetEnabledDeleteButton(bolSelected AndAlso IsExistRegistedData(objDataExist))
        SetEnabledCopyButton(bolSelected AndAlso bolAllEdited)
        SetEnabledPasteButton(bolSelected AndAlso IsExistCopyData(objDataEmptyUnder))
        SetEnabledFindButton(lstDial.Items.Count > 0)
    End Sub

    ' 削除ボタン押下時
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Deletes the selected entries after two possible confirmations. The first question is
        ' always asked. The second, listing linked settings, is asked only when a TSI entry or fax
        ' forwarding would be cleared, or when the group or program-key check finds a link.
        ' Answering No to either leaves everything unchanged.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            Dim bDelGroup As Boolean = False
            Dim bDelProgram As Boolean = False
            Dim bDelLink As Boolean
            Dim bDelAbbrList As New ArrayList()
            Dim Abbr As CAbbr
            Dim bDelForwarding As Boolean = False

            ' The link warning is built up from this header, with one line for each kind of linked
            ' setting found and a closing question.
            Dim msgDeleteLink As String = CResource.GetResource("Message_LinkedAbbr", "", "") + ControlChars.NewLine

            Dim bDelTsi As Boolean = False
            Dim bLinkTsi As Boolean = False


            ' TSI (1)
            If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper.Equals("TRUE") Then
                ' When the first TSI configuration is enabled, a match sets bDelTsi and adds a
                ' warning line. The search stops at the first selected entry found, either by its
                ' number for entry destinations or by its box ID for box destinations.
                With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                    For Each objListViewItem As System.Windows.Forms.ListViewItem In lstDial.SelectedItems
                        Abbr = GetAbbr(Convert.ToInt32(objListViewItem.Tag))
                        For iTsiCount As Integer = 0 To .TsiList.Count - 1
                            If .TsiList(iTsiCount).IsDestinationAbbr AndAlso .TsiList(iTsiCount).AbbrNo.Equals(Abbr.AbbrNo) Then
                                bDelTsi = True
                                msgDeleteLink += (ControlChars.NewLine + CResource.GetResource("LinkAbbrTsi", "", ""))
                                Exit For
                            ElseIf .TsiList(iTsiCount).IsDestinationBox AndAlso .TsiList(iTsiCount).BoxNo.Equals(Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                bDelTsi = True
                                msgDeleteLink += (ControlChars.NewLine + CResource.GetResource("LinkAbbrTsi", "", ""))
                                Exit For
                            End If
                        Next
                        ' Stops after the first linked entry, so the warning line is added once
                        ' however many entries are linked.
                        If bDelTsi = True Then
                            Exit For
                        End If
                    Next
                End With
            Else ' TSI(2)
                ' When the first TSI configuration is disabled, a match only sets bLinkTsi. The
                ' link is still cleared during deletion, but no warning is shown for it.
                With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                    For Each objListViewItem As System.Windows.Forms.ListViewItem In lstDial.SelectedItems
                        Abbr = GetAbbr(Convert.ToInt32(objListViewItem.Tag))
                        For iTsiCount As Integer = 0 To .TsiList.Count - 1
                            If .TsiList(iTsiCount).IsDestinationAbbr AndAlso .TsiList(iTsiCount).AbbrNo.Equals(Abbr.AbbrNo) Then
                                bLinkTsi = True
                                Exit For
                            ElseIf .TsiList(iTsiCount).IsDestinationBox AndAlso .TsiList(iTsiCount).BoxNo.Equals(Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                bLinkTsi = True
                                Exit For
                            End If
                        Next
                        If bLinkTsi = True Then
                            Exit For
                        End If
                    Next
                End With
            End If

            '//TSI(1)
            If bDelTsi = False AndAlso bLinkTsi = False _
                AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.Enable.ToUpper.Equals("ON") Then
                ' The second TSI configuration is checked only if the first found nothing. It
                ' counts as enabled when its Enable value is "ON", while the first configuration
                ' uses "TRUE".
                With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                    For Each objListViewItem As System.Windows.Forms.ListViewItem In lstDial.SelectedItems
                        Abbr = GetAbbr(Convert.ToInt32(objListViewItem.Tag))
                        For iTsiCount As Integer = 0 To .TsiList.Count - 1
                            If .TsiList(iTsiCount).IsDestinationAbbr AndAlso .TsiList(iTsiCount).AbbrNo.Equals(Abbr.AbbrNo) Then
                                bDelTsi = True
                                msgDeleteLink += (ControlChars.NewLine + CResource.GetResource("LinkAbbrTsi", "", ""))
                                Exit For
                            ElseIf .TsiList(iTsiCount).IsDestinationBox AndAlso .TsiList(iTsiCount).BoxNo.Equals(Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                bDelTsi = True
                                msgDeleteLink += (ControlChars.NewLine + CResource.GetResource("LinkAbbrTsi", "", ""))
                                Exit For
                            End If
                        Next
                        If bDelTsi = True Then
                            Exit For
                        End If
                    Next
                End With
            Else ' TSI(2)
                ' As for the first configuration, when the second is not "ON" a match is cleared
                ' later without a warning.
                With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                    For Each objListViewItem As System.Windows.Forms.ListViewItem In lstDial.SelectedItems
                        Abbr = GetAbbr(Convert.ToInt32(objListViewItem.Tag))
                        For iTsiCount As Integer = 0 To .TsiList.Count - 1
                            If .TsiList(iTsiCount).IsDestinationAbbr AndAlso .TsiList(iTsiCount).AbbrNo.Equals(Abbr.AbbrNo) Then
                                bLinkTsi = True
                                Exit For
                            ElseIf .TsiList(iTsiCount).IsDestinationBox AndAlso .TsiList(iTsiCount).BoxNo.Equals(Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                                bLinkTsi = True
                                Exit For
                            End If
                        Next
                        If bLinkTsi = True Then
                            Exit For
                        End If
                    Next
                End With
            End If


            ' 削除対象Abbr番号の取得
            For Each objListViewItem As System.Windows.Forms.ListViewItem In lstDial.SelectedItems
                ' Entry numbers are collected as integers before anything is reset, because
                ' SetDefault and the removal calls below change the entries.
                bDelAbbrList.Add(Convert.ToInt32(GetAbbr(Convert.ToInt32(objListViewItem.Tag)).AbbrNo))

            Next

            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
                ' Forwarding counts as linked only when a condition other than empty or "None" is
                ' set, the kind is "Abbr" and the target is numeric.
                If Not IsNothing(.Condition) AndAlso Not .Condition.Equals("") AndAlso Not .Condition.Equals("None") AndAlso _
                   .Kind.Equals("Abbr") AndAlso IsNumeric(.TargetNo) Then
                    ' The target is compared as an integer, so a target such as "02005" matches
                    ' the deleted entry 2005.
                    Dim iForwardingNO As Integer = Convert.ToInt32(.TargetNo)

                    If bDelAbbrList.Contains(iForwardingNO) Then
                        bDelForwarding = True
                        msgDeleteLink += (ControlChars.NewLine + CResource.GetResource("LinkAbbrForwarding", "", ""))
                    End If
                End If
            End With

            ' リンク確認
            bDelLink = False
            ' Checks the group and program-key lists for references to each selected entry; each
            ' flag stays set once found.
            For Each objListViewItem As System.Windows.Forms.ListViewItem In lstDial.SelectedItems
                Abbr = GetAbbr(Convert.ToInt32(objListViewItem.Tag))
                If bDelGroup = False Then
                    ' グループ短縮リストをチェック
                    bDelGroup = DenebRENNEVOPh10Plugin.Utility.CGroupAbbr.IsFoundLinkAbbrData(m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection, Abbr.AbbrNo)
                End If
                If bDelProgram = False Then
                    ' プログラムキーリストをチェック
                    bDelProgram = DenebRENNEVOPh10Plugin.Utility.CProgramKey.IsFoundLinkAbbrData(m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection _
                                                                  , Abbr.AbbrNo _
                                                                  , m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection)
                End If


                ' Exits early only when both kinds of link are found, because nothing more can
                ' change the warning then.
                If bDelGroup Or bDelProgram Then
                    bDelLink = True
                    If bDelGroup And bDelProgram Then
                        Exit For
                    End If
                End If
            Next

            If bDelGroup Then
                msgDeleteLink += ControlChars.NewLine + CResource.GetResource("SendMode_GroupAbbr", "", "")

            End If

            If bDelProgram Then
                msgDeleteLink += ControlChars.NewLine + CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
            End If
            ' リンクがある場合警告メッセージ出力
            If bDelLink OrElse bDelForwarding OrElse bDelTsi Then
                ' A warning is shown only when a link was found; a plain deletion needs just the
                ' first confirmation.
                msgDeleteLink += ControlChars.NewLine + CResource.GetResource("Message_DoDeleteGroup", "", "")
                If myMessageBox.ShowYesNoMsgNatural(msgDeleteLink) = DialogResult.No Then
                    Exit Sub
                End If
            End If

            Try
                Me.Cursor = Cursors.WaitCursor

                ' Group and program-key links are removed for all collected numbers before the
                ' entries are reset one by one; the TSI settings are passed to this removal too.
                lstDial.BeginUpdate()

                ' 相手先グループ(SMB/FTP)・プログラムキーのリンク情報を削除
                ' 送信モードの変更でリンク情報が削除された場合は、送信モードの変更時に行う
                Call DenebRENNEVOPh10Plugin.Utility.CGroupAbbr.RemoveAbbrData(m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection, _
                                               bDelAbbrList, _
                                               m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection, _
                                               m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi)

                ' 削除
                For Each objListViewItem As System.Windows.Forms.ListViewItem In lstDial.SelectedItems
                    ' Each entry is reset in place and its row redrawn in the same pass, so the
                    ' list shows the new state without a rebuild.
                    Abbr = GetAbbr(Convert.ToInt32(objListViewItem.Tag))
                    ' Modified and Registered become Deleted so the device removes them. Appended,
                    ' OnError and OnErrorDuplicate become NotRegistered, an empty slot with nothing to
                    ' send. Deleted and NotRegistered are left as they are.
                    Select Case Abbr.EditFlag
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                            ' 変更 or 登録 → 削除
                            Abbr.EditFlag = CEnumDefine.EEditFlag.Deleted
                        Case CEnumDefine.EEditFlag.Appended
                            ' 追加 → （空）
                            ' 追加削除の場合実データ削除（クリア）実は登録時にファイルデータ再利用するから問題無いかもしれない
                            Abbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                            Abbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    End Select

                    ' デフォルトセット
                    Abbr.SetDefault(False)
                    ' プログラムキーのリンク情報を削除
                    ' 送信モードの変更でリンク情報が削除された場合は、送信モードの変更時に行う
                    Call DenebRENNEVOPh10Plugin.Utility.CProgramKey.RemoveAbbrData(m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection, Abbr.AbbrNo)

                    ' Abbr.AbbrNo is read after SetDefault(False), both in the program-key call
                    ' above and in the forwarding and TSI steps here. These steps rely on
                    ' SetDefault keeping the entry number.
                    If bDelForwarding Then
                        ' Forwarding is cleared only for the deleted entry it targets, comparing
                        ' numbers. For example, a target of "2005" and a deleted entry 2005 give
                        ' an empty target and the condition "None".
                        If IsNumeric(Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo) AndAlso (CInt(Abbr.AbbrNo) = CInt(Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo)) Then
                            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = ""
                            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition = "None"
                        End If
                    End If

                    ' Either kind of TSI match triggers the clean-up for every deleted entry.
                    If bDelTsi Or bLinkTsi Then
                        RemoveTsiAbbr(Abbr.AbbrNo)
                    End If

                    Abbr = Nothing
                    ' The row is redrawn from the reset entry; the local reference is cleared
                    ' first, so the redraw reads the entry again from the collection.
                    DispListViewItem(objListViewItem)
                Next

                lstDial.EndUpdate()

                ' Counts, buttons, other views showing speed dials and the tree are refreshed once
                ' after all deletions.
                GetDataCount()

                SetButtonsEnabled()

                lstDial.Focus()

                m_ParameterInfo.UpdateListViewByDeleteSpeedDial()

                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

            Catch ex As Exception

            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ' コピーボタン押下時
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click

        ' Copies the selected entries to the shared clipboard. Rows without an entry are skipped,
        ' so the clipboard can hold fewer items than were selected.
        Dim objAbbr As CAbbr
        Dim objCopyData As CAbbrCollection = New CAbbrCollection

        For Each objListViewItem As System.Windows.Forms.ListViewItem In lstDial.SelectedItems
            objAbbr = GetAbbr(Convert.ToInt32(objListViewItem.Tag))
            If objAbbr.IsEntry Then
                If objAbbr.ReferLicence.UseReferLicence = "Group" Then
                    With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
                        ' For "Group" mode the level is looked up in the group list at
                        ' ReferGroupNo - 1, so group "3" reads element 2. The value is written to
                        ' the entry in the collection itself before the copy is taken.
                        objAbbr.ReferLicence.ReferPossibleLevel = .ReferLicenceGroupList(CInt(objAbbr.ReferLicence.ReferGroupNo) - 1).ReferPossibleLevel
                    End With
                End If

                ' A copy goes to the clipboard, so later edits to the list entry do not change the
                ' copied data.
                objCopyData.Add(objAbbr.Copy())
            End If

        Next

        ' The clipboard lives on FDeviceView, so other views can read it and paste from it.
        m_ParameterInfo.FDeviceView.ClipBoardCopyAbbr(objCopyData)

    End Sub

    ' 貼り付けボタン押下時
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

        ' Pastes clipboard entries into free rows, starting at the first selected displayed row
        ' and moving down. Each pasted entry keeps the number of the slot it lands in, is marked
        ' Appended and is validated, and becomes OnError if validation fails.
        Dim objPasteData As CAbbrCollection
        Dim intSelectedIndex As Integer
        Dim intPasteNum As Integer
        Dim intListIndex As Integer
        Dim intOriginalIndex As Integer
        Dim strAbbrNo As String
        Dim strClearErrorMessage As String = ""

        ' Only clipboard entries that GetPasteEnableData accepts for this device are pasted.
        objPasteData = DenebRENNEVOPh10Plugin.Utility.CAbbr.GetPasteEnableData(Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, _
                                                Me.m_ParameterInfo.FDeviceView.ClipBoardPasteAbbr, m_DeviceInfo, Me.m_DeviceManagementInfo, Me.m_ParameterInfo)

        ' If some clipboard entries were rejected, the user chooses whether to paste the rest.
        ' Answering No leaves the list unchanged.
        If objPasteData.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountAbbr Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                Exit Sub
            End If
        End If
        ' Nothing pasteable left means nothing to do, even after the user agreed.
        If objPasteData.Count = 0 Then
            Exit Sub
        End If


        ' Pasting starts at the first selected displayed row; each later entry looks for a free
        ' row after the one just filled.
        intSelectedIndex = lstDial.SelectedIndices.Item(0)

        m_ParameterInfo.FDeviceView.ClipBoardDeviceType()
        ' 上書き貼り付け
        For intPasteNum = 0 To objPasteData.Count - 1
            ' Returns the next free row at or after intSelectedIndex; when no free row remains,
            ' the remaining clipboard entries are dropped.
            intListIndex = SearchPasteItemByList(intSelectedIndex)
            If intListIndex < 0 Then
                Exit For
            End If

            With m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection
                '既存データのabbrNo保存
                intOriginalIndex = GetObjectIndex(lstDial.Items(intListIndex))
                ' The slot's number is saved before the element is replaced, because the pasted
                ' copy carries its source entry's number.
                strAbbrNo = .Item(intOriginalIndex).AbbrNo

                ' A fresh copy is stored for each paste, so pasting the same clipboard again
                ' cannot share objects with this slot.
                .Item(intOriginalIndex) = objPasteData.Item(intPasteNum).Copy()


                With .Item(intOriginalIndex)

                    ' Every pasted entry starts as Appended and keeps the slot number, so pasting
                    ' onto slot 2010 yields entry 2010 whatever number the source had.
                    .EditFlag = CEnumDefine.EEditFlag.Appended
                    ' Abbr番号の復元
                    .AbbrNo = strAbbrNo

                    ' SMIME相手先一覧の確認
                    .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strAbbrNo
                    ' SMIME data is marked "Exist" when the pasted entry carries certificate
                    ' bytes; its address number already follows the new slot number.
                    If Not .SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing _
                        AndAlso .SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                        .SendConfiguration.AddressInfo.SmimeData = "Exist"
                    End If


                    ' The fax line choice is copied from the clipboard entry and then checked
                    ' against this device. A second, third or fourth line is reset to "None" when
                    ' the device lacks that line or uses it for receiving only.
                    If .WhatIsMySendMode = CEnumDefine.SendModeType.Fax Then
                        '■回線同時送信対応
                        'メモリ上限チェック等の関係でポート数違いのパスワードボックス貼り付け対応はSDP単独で行う
                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = objPasteData.Item(intPasteNum).FaxConfiguration.FaxCommonMode.CommLine.CommLine
                        Select Case .FaxConfiguration.FaxCommonMode.CommLine.CommLine
                            Case "Line2" '//2ndLine
                                If Not m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd _
                                        OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting = "ReceiveOnly" Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            Case "Line3" '//3rdLine
                                If Not m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd _
                                        OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting = "ReceiveOnly" Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            Case "Line4" '//4thLine
                                If Not m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th _
                                        OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting = "ReceiveOnly" Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                        End Select
                    End If

                End With

                ' The validation date is the device's configured date when its year is set, and
                ' the PC's current time otherwise.
                Dim nowdate As String = ""
                With Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
                    If (IsNothing(.Year) OrElse .Year.Length = 0) Then
                        nowdate = Now.ToString()
                    Else
                        nowdate = New Date(Convert.ToInt32(.Year), Convert.ToInt32(.Month), Convert.ToInt32(.Day)).ToString
                    End If
                End With
                ' A pasted entry that fails validation is kept but marked OnError, with the reason
                ' written to strClearErrorMessage.
                If DenebRENNEVOPh10Plugin.Utility.CAbbr.Validator(.Item(intOriginalIndex), strClearErrorMessage, "", nowdate _
                                                , m_ParameterInfo.IsSupportPrefixSuffix(Me.m_DeviceInfo)) = False Then
                    ' 検証エラーの場合、エラーデータにする
                    .Item(intOriginalIndex).EditFlag = CEnumDefine.EEditFlag.OnError
                End If

            End With


            ' リストビュー更新
            DispListViewItem(lstDial.Items(intListIndex))

            ' The next search starts after the filled row. With the selection at row 4, rows 4 and
            ' 6 free and row 5 used, the first entry goes to 4 and the second to 6.
            intSelectedIndex = intListIndex + 1
        Next


        GetDataCount()
        SetButtonsEnabled()
        lstDial.Focus()

        ' Counts, buttons, focus and the tree are refreshed once after all pastes.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    ' 貼り付け位置検索
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        ' Returns the first displayed row at or after intFirstListIndex whose entry neither exists
        ' nor is marked Deleted, or -1. Rows pending deletion are skipped, so a paste never
        ' replaces one.
        Dim idx As Integer
        Dim intPasteListIndex As Integer = -1
        Dim objAbbr As CAbbr

        ' 表示アイテム数より貼り付け開始位置が小さい場合
        If intFirstListIndex <= lstDial.Items.Count - 1 Then
            ' The search covers only displayed rows, so free slots hidden by the filter are never
            ' paste targets.
            For idx = intFirstListIndex To lstDial.Items.Count - 1
                objAbbr = GetAbbr(GetObjectIndex(lstDial.Items(idx)))
                If (objAbbr.IsExist = False) And (objAbbr.EditFlag <> CEnumDefine.EEditFlag.Deleted) Then
                    intPasteListIndex = idx
                    Exit For
                End If
                objAbbr = Nothing
            Next idx
        End If
        Return intPasteListIndex
    End Function

#End Region

#Region "リストビューイベント"

    ' リストビューのイベントハンドラを設定する
    Private Sub SetlstDialHandlerEnable(ByVal enable As Boolean)
        ' Attaches or detaches the same three handlers that myInit attaches. Calling it with True
        ' while they are already attached subscribes them a second time, so calls should alternate
        ' False and True.
        If (enable) Then
            AddHandler lstDial.MouseUp, AddressOf lstDial_MouseUp
            AddHandler lstDial.KeyUp, AddressOf lstDial_KeyUp
            AddHandler lstDial.DoubleClick, AddressOf lstDial_DoubleClick
        Else
            RemoveHandler lstDial.MouseUp, AddressOf lstDial_MouseUp
            RemoveHandler lstDial.KeyUp, AddressOf lstDial_KeyUp
            RemoveHandler lstDial.DoubleClick, AddressOf lstDial_DoubleClick
        End If
    End Sub

    ' MouseUp時にもっとも上にある番号を取得
    Private Sub lstDial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Mouse and key releases can change the selection, so the buttons are recomputed each
        ' time.
        SetButtonsEnabled()
    End Sub

    ' KeyUp時にもっとも上にある番号を取得
    Private Sub lstDial_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    ' ダブルクリック時のイベント処理(単独編集画面へ)
    Private Sub lstDial_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Double-click goes through the edit button. PerformClick does nothing while the button is
        ' disabled, so double-click follows the same rule as the button.
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub

#End Region

#Region "共通ボタン、メニュー押下処理"

    'データ件数更新
    Private Sub GetDataCount()
        ' Recounts the entries with CAbbr.DataCount and updates the label. The deleted count is
        ' read but not used here.
        Dim intDeleteCount As Integer

        ' Fills myEntryCount and myEmptyCount, which later button checks and the public count
        ' methods read.
        DenebRENNEVOPh10Plugin.Utility.CAbbr.DataCount(m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection, myEntryCount, myEmptyCount, intDeleteCount)


        DispEntryCount(myEntryCount)

    End Sub

    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' The total is the size of the whole collection, not the number of displayed rows, so the
        ' filter does not change it.
        lblDialItemCount.Text = intEntryCount.ToString + mySpltUnit + CStr(m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection.Count) + myItemUnit

    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        ' Each context-menu item triggers its button, so one handler serves both, and a disabled
        ' button ignores the menu too.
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
#End Region

#Region "フィルターイベント"
    Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' ItemCheck is raised before the check state changes, so the new state is taken from e and
        ' passed to the filter before the list is rebuilt.
        myFilter.SetFilterItem(e)
        DispListView()
    End Sub
#End Region

#Region "データ件数変更イベント"

    Public Function GetAllEmptyCount() As Integer
        ' Returns the value from the last GetDataCount without recounting.
        Return myEmptyCount
    End Function

    Public Function GetLaterEmptyCount() As Integer
        With lstDial
            If .SelectedItems.Count = 0 Then
                ' 選択されていない場合、空き件数を返す
                Return myEmptyCount
            Else
                ' The first selected row's Tag is a collection index, so the count below also
                ' includes entries hidden by the filter.
                Dim editfrom As Integer = GetObjectIndex(.SelectedItems(0))
                Dim laterEmptyCount As Integer = 0
                With m_DeviceInfo.DeviceDataVLAN.Address
                    For intIdx As Integer = editfrom To .AbbrCollection.Count - 1
                        ' Counts entries that are not registered, from the first selected entry
                        ' to the end of the collection.
                        If (Not .AbbrCollection(intIdx).IsEntry) Then
                            laterEmptyCount = laterEmptyCount + 1
                        End If
                    Next
                End With
                Return laterEmptyCount
            End If
        End With
    End Function

#End Region

#Region "フォーカス移動処理"
    Public Function GetSelectRow() As Integer
        If (lstDial.SelectedItems.Count = 0) Then
            ' With no selection this returns row 0, while GetFocusRow returns -1 for the same
            ' case.
            Return 0
        Else
            Return lstDial.SelectedIndices(0)
        End If
    End Function

    Public Function GetFocusRow() As Integer
        If (lstDial.SelectedItems.Count = 0) Then
            Return -1
        Else
            Return lstDial.SelectedIndices(0)
        End If
    End Function

    Public Sub SetFocusRow(ByVal intTargetRow As Integer)
        ' intTargetRow must be a valid displayed row index, or the Items indexer throws.
        lstDial.Items(intTargetRow).Selected = True
    End Sub

    ''' <summary>
    ''' Clears every TSI entry in both configurations that points to the given entry number with
    ''' Destination "Abbr", resetting its destination to "None", its numbers to "1" and its info to
    ''' empty. Entries matched only through a box number are not touched here. Returns False if an
    ''' exception occurs while clearing.
    ''' </summary>
    Private Function RemoveTsiAbbr(ByVal sTargetNo As String) As Boolean
        Dim bRes As Boolean = True
        Try
            'TSI　ディスティネーション　（1）
            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                For iTsiCount As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(iTsiCount).AbbrNo.Equals(sTargetNo) AndAlso .TsiList(iTsiCount).Destination.Equals("Abbr") Then
                        .TsiList(iTsiCount).Destination = "None"
                        .TsiList(iTsiCount).AbbrNo = "1"
                        .TsiList(iTsiCount).BoxNo = "1"
                        .TsiList(iTsiCount).GroupAbbrNo = "1"
                        .TsiList(iTsiCount).TsiInfo = ""
                    End If
                Next
            End With

            'TSI　ディスティネーション　（2）
            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                For iTsiCount As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(iTsiCount).AbbrNo.Equals(sTargetNo) AndAlso .TsiList(iTsiCount).Destination.Equals("Abbr") Then
                        .TsiList(iTsiCount).Destination = "None"
                        .TsiList(iTsiCount).AbbrNo = "1"
                        .TsiList(iTsiCount).BoxNo = "1"
                        .TsiList(iTsiCount).GroupAbbrNo = "1"
                        .TsiList(iTsiCount).TsiInfo = ""
                    End If
                Next
            End With
        Catch ex As Exception
            bRes = False
        End Try
        Return bRes
    End Function

    ''' <summary>
    ''' Moves the selected entry to the number chosen in FAbbrNoChange. The old slot is marked
    ''' Deleted, or reset if it was only Appended, and the target slot receives a copy marked
    ''' Appended. Group, program-key, TSI and forwarding references and the SMIME address number are
    ''' then moved to the new number. A row must be selected, because SelectedItems(0) is read
    ''' directly.
    ''' </summary>
    Private Sub btnChangeNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeNo_AcsD.Click
        Dim frmNumberChange As v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Common.FAbbrNoChange

        ' The dialog gets the whole collection and a copy of the selected entry, so choosing a
        ' number cannot change the live entry.
        frmNumberChange = New v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Common.FAbbrNoChange(Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection _
                                , Me.GetAbbr(Convert.ToInt32(Me.lstDial.SelectedItems(0).Tag)).Copy _
                                , m_DeviceInfo _
                                , m_ParameterInfo _
                                , "data/PSDA_1deviceAbbrSetting.html#changeNo" _
                                , True)

        Try
            With frmNumberChange
                If .ShowDialog() = DialogResult.OK Then
                    Dim originalAbbrNo As String = ""
                    Dim changeAbbrNo As String = .ChangeNo

                    Dim idx As Integer = Convert.ToInt32(Me.lstDial.SelectedItems(0).Tag)

                    Dim objAbbr As DataObjectV71.Device.Address.CAbbr = Me.GetAbbr(idx).Copy()

                    ' OldAbbrNo keeps the first number across repeated moves. Moving 2003 to 2010
                    ' stores "2003", and moving that entry on to 2020 still stores "2003", because
                    ' the 2010 entry already has OldAbbrNo set.
                    If objAbbr.OldAbbrNo.Length = 0 Then
                        originalAbbrNo = objAbbr.AbbrNo
                    Else
                        originalAbbrNo = objAbbr.OldAbbrNo
                    End If

                    ' An entry that exists only as an addition is reset, so the device never hears
                    ' of it; any other entry is marked Deleted so the device removes the old
                    ' number.
                    If Me.GetAbbr(idx).EditFlag <> CEnumDefine.EEditFlag.Appended Then
                        Me.GetAbbr(idx).EditFlag = CEnumDefine.EEditFlag.Deleted
                    ElseIf Me.GetAbbr(idx).EditFlag = CEnumDefine.EEditFlag.Appended Then
                        Me.GetAbbr(idx).SetDefault(False)
                    End If

                    ' 変更後間に対して表示データをセットする
                    Me.GetAbbr(CInt(changeAbbrNo) - 2001) = objAbbr.Copy
                    ' The target index is the new number minus 2001, the same mapping as the row
                    ' Tag. For example, number 2020 lands at index 19 and is then given its
                    ' number, the Appended flag and the original number.
                    Me.GetAbbr(CInt(changeAbbrNo) - 2001).AbbrNo = changeAbbrNo
                    Me.GetAbbr(CInt(changeAbbrNo) - 2001).EditFlag = CEnumDefine.EEditFlag.Appended
                    ' After this, chengeAbbrLink is called with objAbbr.AbbrNo, the number before
                    ' the move, so references are found by their old value.
                    Me.GetAbbr(CInt(changeAbbrNo) - 2001).OldAbbrNo = originalAbbrNo

                    ' Deleteした番号をもってる中継先グループ(smb/Ftp)番号を変更
                    ' プログラムキーが持っている番号を変更
                    ' TSIを持っている番号を変更

                    chengeAbbrLink(objAbbr.AbbrNo, changeAbbrNo, objAbbr.IsSendModeTypeBox)

                    ' 編集メニューのバッファ可否設定、貼り付け可否確認・・ のために全体を更新する。
                    Me.m_ParameterInfo.UpdateListViewByDeleteSpeedDialVLAN()

                    GetDataCount()

                    ' Both the old row and, if the filter shows it, the target row are redrawn;
                    ' other rows keep their text.
                    DispListViewItem(Me.lstDial.SelectedItems(0))
                    For Each objNewItem As ListViewItem In Me.lstDial.Items
                        If GetObjectIndex(objNewItem) = CInt(changeAbbrNo) - 2001 Then DispListViewItem(objNewItem)
                    Next

                    SetButtonsEnabled()

                    lstDial.Focus()

                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

                End If
            End With
        Catch ex As Exception

        Finally
            Call frmNumberChange.Dispose()
            frmNumberChange = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Decides which kinds of settings refer to tgtAbbrNo and rewrites each of them to newAbbrNo.
    ''' It then updates the SMIME address number of the entry now stored at the new slot.
    ''' </summary>
    Private Sub chengeAbbrLink(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String, ByVal isBox As Boolean)
        Dim num As Integer = 0


        Dim Link_Group_Result As Boolean = False
        Dim Link_Program_Result As Boolean = False
        Dim Link_Tsi_Result As Boolean = False
        Dim Link_Forwarding_Result As Boolean = False

        ' グループ短縮をチェック
        Link_Group_Result = DenebRENNEVOPh10Plugin.Utility.CGroupAbbr.IsFoundLinkAbbrData(m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection, tgtAbbrNo)

        ' プログラムキーリストをチェック
        Link_Program_Result = DenebRENNEVOPh10Plugin.Utility.CProgramKey.IsFoundLinkAbbrData(m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection _
                                                          , tgtAbbrNo _
                                                          , m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection)
        ' TSIリストをチェック
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            For num = 0 To .TsiList.Count - 1
                ' For box entries the TSI lists are not searched, so Link_Tsi_Result stays False
                ' for them.
                If Not isBox Then
                    If .TsiList(num).AbbrNo.Equals(tgtAbbrNo) Then
                        ' あったらもたせる
                        Link_Tsi_Result = True
                        Exit For
                    End If
                Else
                    '現状TSI-BOXは存在しない
                End If
            Next
        End With
        ' The second TSI configuration is searched only when the first has no match;
        ' changeAbbrLink_Tsi rewrites both anyway.
        If Not Link_Tsi_Result Then
            '1がダメなら2mo
            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                For num = 0 To .TsiList.Count - 1
                    If Not isBox Then
                        If .TsiList(num).AbbrNo.Equals(tgtAbbrNo) Then
                            ' あったらもたせる
                            Link_Tsi_Result = True
                            Exit For
                        End If
                    Else
                        '現状TSI-BOXは存在しない
                    End If
                Next
            End With
        End If

        ' Forwarding
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
            ' Forwarding matches only when a condition other than "None" is set, the kind is
            ' "Abbr" and the target string equals the old number exactly.
            If Not IsNothing(.Condition) AndAlso Not .Condition.Equals("None") AndAlso _
               .Kind.Equals("Abbr") AndAlso .TargetNo.Equals(tgtAbbrNo) Then
                Link_Forwarding_Result = True
            End If
        End With

        ' あったら変更(宛先/Forwarding同時処理)
        If Link_Group_Result Then
            changeAbbrLink_Group(tgtAbbrNo, newAbbrNo)
        End If
        If Link_Program_Result Then
            changeAbbrLink_Program(tgtAbbrNo, newAbbrNo)
        End If
        If Link_Tsi_Result Then
            Me.changeAbbrLink_Tsi(tgtAbbrNo, newAbbrNo)
        End If

        If Link_Forwarding_Result Then
            ' The target is checked again before writing, so only a forwarding that still points
            ' to the old number is moved.
            If tgtAbbrNo = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo Then
                Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = newAbbrNo
            End If
        End If

        ' 新しい番号のSMIMEアドレス(Abbr番号)を変更する
        With Me.GetAbbr(CInt(newAbbrNo) - 2001).SendConfiguration.AddressInfo
            ' The new slot's SMIME address number is updated only when SMIME data is marked
            ' "Exist".
            If .SmimeData = "Exist" Then
                .SmimeSetting.AddressNo = newAbbrNo
            End If
        End With
    End Sub

    ''' <summary>
    ''' Replaces every occurrence of tgtAbbrNo in the number lists of groups that hold an entry,
    ''' marking each changed group Modified regardless of its previous flag.
    ''' </summary>
    Private Sub changeAbbrLink_Group(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String)
        Dim Flg As Boolean = False
        ' データの存在するグループに限定(LINK判定してる時間のほうがもったいない)
        For num As Integer = 0 To Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection.Count - 1
            Flg = False

            Dim objGroup As DataObjectV71.Device.Address.CGroupAbbr = Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection.Item(num)

            ' Groups without an entry are skipped, so their number lists are never changed.
            If objGroup.IsEntry Then
                For idx As Integer = 0 To objGroup.AbbrNoList.Count - 1
                    ' リンクが見つかったら上書き
                    If objGroup.AbbrNoList(idx) = tgtAbbrNo Then
                        objGroup.AbbrNoList(idx) = newAbbrNo
                        Flg = True
                    End If
                Next
                ' 変更フラグを立てる(1フラグでもあったらたてる)
                If Flg Then
                    ' Program keys that send to a changed group are also flagged, because their
                    ' group's members changed even though their own data did not.
                    objGroup.EditFlag = CEnumDefine.EEditFlag.Modified

                    ' プログラムキーのフラグも立てる
                    If DenebRENNEVOPh10Plugin.Utility.CProgramKey.IsFoundLinkGroupAbbrData(m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection _
                                                            , objGroup.GroupAbbrNo) Then
                        changeAbbrLink_ProgramByGroup(objGroup.GroupAbbrNo)
                    End If

                End If
            End If
            objGroup = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Rewrites the target number of every program key that holds an entry and sends to tgtAbbrNo
    ''' in "Abbr" mode, and marks each changed key Modified.
    ''' </summary>
    Private Sub changeAbbrLink_Program(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String)
        Dim Flg As Boolean = False
        ' データの存在するプログラムキーに限定(LINK判定してる時間のほうがもったいない)
        For num As Integer = 0 To Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection.Count - 1
            Flg = False

            Dim objProgramkey As DataObjectV71.Device.Address.CProgramKey = Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection.Item(num)

            If objProgramkey.IsEntry Then
                Dim objSend As DataObjectV71.Device.Address.Parameter.CAddressInfo = objProgramkey.SendConfiguration.AddressInfo
                ' Only the "Abbr" send mode is matched; keys that reach the entry through a group
                ' are handled by changeAbbrLink_ProgramByGroup.
                If objSend.SendMode = "Abbr" AndAlso objSend.AbbrNo = tgtAbbrNo Then
                    objSend.AbbrNo = newAbbrNo
                    Flg = True
                End If
                objSend = Nothing

                ' 変更フラグを立てる(1フラグでもあったらたてる)
                If Flg Then
                    objProgramkey.EditFlag = CEnumDefine.EEditFlag.Modified
                End If
            End If
            objProgramkey = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Marks Modified every program key that holds an entry and sends to the given group, without
    ''' changing its data.
    ''' </summary>
    Private Sub changeAbbrLink_ProgramByGroup(ByVal tgtAbbrNo As String)
        Dim Flg As Boolean = False
        ' データの存在するプログラムキーに限定(LINK判定してる時間のほうがもったいない)
        For num As Integer = 0 To Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection.Count - 1
            Flg = False

            Dim objProgramkey As DataObjectV71.Device.Address.CProgramKey = Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection.Item(num)

            If objProgramkey.IsEntry Then
                Dim objSend As DataObjectV71.Device.Address.Parameter.CAddressInfo = objProgramkey.SendConfiguration.AddressInfo
                ' The parameter holds a group number. Matching keys only get the Modified flag.
                If objSend.SendMode = "GroupAbbr" AndAlso objSend.GroupAbbrNo = tgtAbbrNo Then
                    Flg = True
                End If
                objSend = Nothing

                ' 変更フラグを立てる(1フラグでもあったらたてる)
                If Flg Then
                    objProgramkey.EditFlag = CEnumDefine.EEditFlag.Modified
                End If
            End If
            objProgramkey = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Rewrites the number of every TSI entry in both configurations whose Destination is "Abbr"
    ''' and whose AbbrNo equals tgtAbbrNo. Returns False if an exception occurs.
    ''' </summary>
    Private Function changeAbbrLink_Tsi(ByVal tgtAbbrNo As String, ByVal newAbbrNo As String) As Boolean
        Dim bRes As Boolean = True
        Try
            'TSI　ディスティネーション　（1）
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                For iTsiCount As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(iTsiCount).AbbrNo.Equals(tgtAbbrNo) AndAlso .TsiList(iTsiCount).Destination.Equals("Abbr") Then
                        .TsiList(iTsiCount).AbbrNo = newAbbrNo
                    End If
                Next
            End With

            'TSI　ディスティネーション　（2）
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                For iTsiCount As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(iTsiCount).AbbrNo.Equals(tgtAbbrNo) AndAlso .TsiList(iTsiCount).Destination.Equals("Abbr") Then
                        .TsiList(iTsiCount).AbbrNo = newAbbrNo
                    End If
                Next
            End With
        Catch ex As Exception
            bRes = False
        End Try
        Return bRes
    End Function

#End Region


    ''' <summary>
    ''' Counts empty entries afresh with CAbbr.EmptyDataCount instead of returning the cached
    ''' myEmptyCount.
    ''' </summary>
    Public Function GetAllEmptyCount4Imports() As Integer
        Return DenebRENNEVOPh10Plugin.Utility.CAbbr.EmptyDataCount(m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection)
    End Function


    Public Function GetLaterEmptyCount4Imports() As Integer
        With lstDial
            ' With no selection the cached myEmptyCount is returned, so this result can differ
            ' from the flag-based count used when a row is selected.
            If .SelectedItems.Count = 0 Then
                ' 選択されていない場合、空き件数を返す
                Return myEmptyCount
            Else
                Dim editfrom As Integer = GetObjectIndex(.SelectedItems(0))
                Dim laterEmptyCount As Integer = 0
                With m_DeviceInfo.DeviceDataVLAN.Address
                    For intIdx As Integer = editfrom To .AbbrCollection.Count - 1
                        ' Here an entry counts as free unless it is Modified, Appended, Deleted or
                        ' Registered, so NotRegistered, OnError and OnErrorDuplicate entries count.
                        Select Case .AbbrCollection(intIdx).EditFlag
                            Case CEnumDefine.EEditFlag.Modified _
                                , CEnumDefine.EEditFlag.Appended _
                                , CEnumDefine.EEditFlag.Deleted _
                                , CEnumDefine.EEditFlag.Registered

                            Case Else

                                laterEmptyCount = laterEmptyCount + 1

                        End Select

                    Next
                End With
                Return laterEmptyCount
            End If
        End With
    End Function


    ''' <summary>
    ''' Returns True only when the clipboard has at least one pasteable entry and every pasteable
    ''' entry's send mode is "Email" or "Smb". For example, one "Ftp" entry among them gives False.
    ''' </summary>
    Public Function CheckPasteDataVLAN() As Boolean

        Dim addr As CAbbrCollection = DenebRENNEVOPh10Plugin.Utility.CAbbr.GetPasteEnableData(Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, _
                                                Me.m_ParameterInfo.FDeviceView.ClipBoardPasteAbbr, m_DeviceInfo, Me.m_DeviceManagementInfo, Me.m_ParameterInfo)

        If (addr.Count = 0) Then
            Return False

        Else
            Dim i As Integer
            For i = 0 To addr.Count - 1
                ' The first entry with another send mode ends the check with False.
                If (Not addr(i).SendConfiguration.AddressInfo.SendMode.Equals("Email") AndAlso _
                    Not addr(i).SendConfiguration.AddressInfo.SendMode.Equals("Smb")) Then
                    Return False
                End If
            Next
        End If
        Return True
    End Function

End Class
End Namespace
