' Lists the device's group entries (the collection at
' m_DeviceInfo.DeviceData.Address.GroupAbbrCollection) in a list view and lets the user edit,
' delete, copy, paste and search them. Each list row stores a collection index in its Tag, and
' every handler maps rows back to entries through GetObjectIndex and GetObject. A change to an
' entry sets its EditFlag by comparing it with the matching entry in DeviceDataB02. After a change
' the code redraws the affected rows, recounts entries with GetDataCount and re-evaluates the
' buttons with SetButtonsEnabled. Copy and paste share one buffer field. Deleting an entry also
' clears references to it in the program keys, the fax forwarding target and both TSI lists.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Common

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' The view holds no entry data of its own. It reads and writes the device's group collection
''' directly, so changes made here appear at once to anything else that reads m_DeviceInfo.
''' </summary>
Public Class MfpGroupSetting
    Inherits AbstractMfpView

    ''' <summary>登録件数</summary>
    Private myEmptyCount As Integer

    ''' <summary>設定可能件数</summary>
    Private myEntryCount As Integer

    ''' <summary>コピーされたデータを格納するコレクションオブジェクト</summary>
    Private myGroupAbbrCopyCollection As CGroupAbbrCollection

    ''' <summary>メッセージボックスオブジェクト</summary>
    Private myMessageBox As CMessageBox

    ''' <summary>項目の単位</summary>
    Private myItemUnit As String

    ''' <summary>区切り文字</summary>
    Private mySpltUnit As String


#Region "メソッド - コンストラクタ"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DataObjectV62.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)

        ' The base constructor runs first because myInit reads m_ParameterInfo and m_DeviceInfo,
        ' which the base class keeps.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub
#End Region

#Region "メソッド - 初期化処理"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub myInit()
        ' Every confirmation and error dialog on this view uses the title taken from the parameter
        ' info.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        ' The Load handler replaces this buffer again, so each time the view loads, the copy
        ' buffer starts empty.
        myGroupAbbrCopyCollection = New CGroupAbbrCollection

        ' This call and the next one work on the controls that InitializeComponent created, so
        ' they must stay after that call.
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' The columns have to exist before DispListView adds rows, because rows get sub-items only
        ' for columns marked visible.
        Call InitListView()

        ' This captures the label's designer text as the unit suffix before DispEntryCount first
        ' overwrites the label. If this line ran later, the unit would be lost.
        myItemUnit = Space(1) & lblGroupItemCount.Text

        ' Separator between the entry count and the total count, for example " / ".
        mySpltUnit = Space(1) & "/" & Space(1)

        ' These handlers re-evaluate the buttons after a mouse or key selection change, and open
        ' the edit dialog on a double-click.
        AddHandler lstGroup.MouseUp, AddressOf lstGroup_MouseUp
        AddHandler lstGroup.KeyUp, AddressOf lstGroup_KeyUp
        AddHandler lstGroup.DoubleClick, AddressOf lstGroup_DoubleClick

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ListViewを初期化する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub InitListView()

        ' The shared icon list supplies the per-row images that UCtlIconListAddress.GetImageIndex
        ' later picks for each entry.
        CFormUtility.SetListViewStyle(lstGroup, EditContextMenu, ctlIconList.Items, True)

        ' The column set and each column's visibility come from GroupAbbrListColumn. The same list
        ' drives how sub-items are filled below, so the two must stay in step.
        Utility.CGroupAbbr.ResetListColumns(m_ParameterInfo.GroupAbbrListColumn, lstGroup)
    End Sub

    ''' <summary>
    ''' Returns True for every entry, so DispListView shows the whole collection.
    ''' </summary>
    Private Function IsView(ByVal objGroupAbbr As CGroupAbbr) As Boolean
        ' 表示用ファンクション（Group Abbr用）
        Return True
    End Function

    ''' <summary>
    ''' Maps a column item number to its display text. Item numbers come from
    ''' GroupAbbrListColumn(...).ItemNo, and any number not handled here shows an empty cell.
    ''' </summary>
    Private Function GetItemData(ByVal objGroupAbbr As CGroupAbbr, ByVal intItemNo As Integer) As String
        ' 項目内容取得（Group Abbr用）

        Select Case intItemNo
            ' Column 0 is always the status text, taken from the entry's EditFlag.
            Case 0
                ' Status
                Return m_ParameterInfo.GetStatusMessage(objGroupAbbr.EditFlag)
            Case 1
                ' No.
                Return objGroupAbbr.DispGroupAbbrNo
            Case 2
                ' Name
                Return objGroupAbbr.Name
            Case 3
                ' Members
                Dim intLoop As Integer
                Dim strMembers As String = ""

                ' Builds a comma-separated member list. For example, an AbbrNoList of {"3", "12"}
                ' shows as "0003, 0012", and an empty list shows an empty cell.
                If objGroupAbbr.AbbrNoList.Count > 0 Then
                    For intLoop = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If strMembers <> "" Then
                            strMembers = strMembers & ", "
                        End If
                        ' PadLeft pads to four digits but does not shorten longer values.
                        strMembers = strMembers & objGroupAbbr.AbbrNoList(intLoop).PadLeft(4, "0"c)
                    Next
                End If
                Return strMembers
            Case 4
                ' WellUse
                Return m_ParameterInfo.GetWellUse(objGroupAbbr.IsWellUse)
            Case 5
                ' SearchKey
                If objGroupAbbr.IsExist Then
                    Return m_ParameterInfo.GetSearchKey(objGroupAbbr.SearchKey)
                Else
                    Return ""
                End If
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Rebuilds every row from the collection, then refreshes the buttons and counts. Prefer
    ''' ReDispListView when only the cell contents have changed.
    ''' </summary>
    Public Sub DispListView()
        Dim intItemLoop As Integer
        Dim objListViewItem As ListViewItem
        Dim objGroupAbbr As CGroupAbbr

        ' The wait cursor covers the rebuild and is reset at the end of the method.
        Cursor = Cursors.WaitCursor

        With lstGroup
            ' 再表示（Abbr(Group)用） 
            .BeginUpdate()

            ' Clearing the items also clears the selection, so SetButtonsEnabled below sees no
            ' selected rows.
            .Items.Clear()
            ' Removing the sorter keeps rows in collection order. SetButtonsEnabled,
            ' SearchPasteItemByList and paste all work in list order.
            .ListViewItemSorter = Nothing

            For Each objGroupAbbr In m_DeviceInfo.DeviceData.Address.GroupAbbrCollection
                If Me.IsView(objGroupAbbr) Then
                    ' 表示するデータの場合

                    ' Status項目設定
                    objListViewItem = .Items.Add(GetItemData(objGroupAbbr, 0), UCtlIconListAddress.GetImageIndex(objGroupAbbr))

                    With objListViewItem
                        ' その他、各列の内容を設定する
                        For intItemLoop = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                            If m_ParameterInfo.GroupAbbrListColumn(intItemLoop).ColumnVisible Then
                                .SubItems.Add(Me.GetItemData(objGroupAbbr, m_ParameterInfo.GroupAbbrListColumn(intItemLoop).ItemNo))
                            End If
                        Next

                        ' UniqueKeyを記録
                        .Tag = CInt(objGroupAbbr.GroupAbbrNo) - 1

                    End With
                End If
            Next
            .EndUpdate()
        End With

        ' Button states are set before the counts here. That works because Load and the other
        ' callers have already refreshed myEntryCount, which the Find button rule reads.
        Call SetButtonsEnabled()

        Call GetDataCount()

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Redraws one row in place from its entry, using the same column walk as DispListViewItem.
    ''' </summary>
    Public Sub DispAbbrListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objGroupAbbr As CGroupAbbr
        Dim intItemLoop As Integer
        Dim intSubItemLoop As Integer

        ' 選択中のデータの取得
        objGroupAbbr = Me.GetObject(GetObjectIndex(objListViewItem))

        ' The row keeps its position and selection, and only the image and text change.
        With objListViewItem
            .ImageIndex = UCtlIconListAddress.GetImageIndex(objGroupAbbr)

            With .SubItems

                intSubItemLoop = 0

                ' Status項目設定
                .Item(intSubItemLoop).Text = GetItemData(objGroupAbbr, 0)

                For intItemLoop = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                    If m_ParameterInfo.GroupAbbrListColumn(intItemLoop).ColumnVisible Then
                        ' 表示されている項目を表示
                        intSubItemLoop += 1
                        .Item(intSubItemLoop).Text = GetItemData(objGroupAbbr, m_ParameterInfo.GroupAbbrListColumn(intItemLoop).ItemNo)
                    End If
                Next

            End With
        End With
    End Sub
#End Region

#Region "プロパティ - GroupAbbr取得"

    ''' <summary>
    ''' Get reads and Set replaces the entry at a collection index. The Set form is how edit results
    ''' are written back into the device data.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CGroupAbbr
        Get
            Return (m_DeviceInfo.DeviceData.Address.GroupAbbrCollection(intObjectIndex))
        End Get
        Set(ByVal Value As CGroupAbbr)
            m_DeviceInfo.DeviceData.Address.GroupAbbrCollection(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the collection index that DispListView stored in the row's Tag.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns the entry behind the n-th selected row, or Nothing when no row is selected.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CGroupAbbr
        Dim _intObjectIndex As Integer

        _intObjectIndex = Me.SelectedObjectIndex(intSelectedIndex)

        If _intObjectIndex < 0 Then Return Nothing

        Return Me.GetObject(_intObjectIndex)

    End Function

    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        ' Returns -1 when nothing is selected. When something is selected, intSelectedIndex must
        ' be below the selected count.
        If lstGroup.SelectedItems.Count = 0 Then Return -1

        ' Positions within SelectedItems follow list order, not the order in which rows were
        ' clicked.
        Return Me.GetObjectIndex(lstGroup.SelectedItems.Item(intSelectedIndex))

    End Function
#End Region

#Region "Private及びDebug用のProcedureのみ"

    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub
#End Region

#Region "画面イベント - load"

    ''' <summary>
    ''' The buffer is reset on each load. The counts are taken before the display so that
    ''' SetButtonsEnabled, called inside DispListView, sees a current myEntryCount.
    ''' </summary>
    Private Sub MfpGroupSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        myGroupAbbrCopyCollection = New CGroupAbbrCollection

        Call GetDataCount()
        Call Me.DispListView()
    End Sub
#End Region

#Region "ボタンイベント - 検索"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 検索ボタンのストローククリックイベント
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click

        ' The search dialog works directly on lstGroup. The two column arguments are picked from
        ' the group column list by GetFindColumn with 0 and 2.
        With New FFindKeyWord(m_ParameterInfo.MessageBoxTitle, m_ParameterInfo.HelpFolderPath, lstGroup, _
                              m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.GroupAbbrListColumn), _
                              m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.GroupAbbrListColumn), "")
            ' The last keyword is kept in the parameter info, so it is pre-filled the next time
            ' the dialog opens.
            .FindWord = m_ParameterInfo.FindKeyWord
            .ShowDialog()
            m_ParameterInfo.FindKeyWord = .FindWord
            .Dispose()
        End With

        ' The dialog may change the selection in lstGroup, so the buttons are re-evaluated
        ' afterwards.
        Call SetButtonsEnabled()

    End Sub
#End Region


#Region "メソッド - 再設定情報取り出し"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 再設定処理用に振り分け情報の元データを取り出します。
    ''' </summary>
    ''' <param name="intIndex">インデックス</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CGroupAbbr
        ' Returns the entry at the same index in DeviceDataB02. The edit and bulk-edit paths
        ' compare against it to decide whether the entry has changed and which EditFlag it gets.
        Return m_DeviceInfo.DeviceDataB02.Address.GroupAbbrCollection(intIndex)
    End Function
#End Region

#Region "ボタンイベント - 編集"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 編集ボタンクリックイベント
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' グループ短縮編集
        Dim intIndex As Integer

        ' Index of the first selected row, or -1 when none is selected.
        intIndex = Me.SelectedObjectIndex(0)

        Dim blnTargetFlag As Boolean
        blnTargetFlag = True

        If blnTargetFlag Then

            ' With exactly one row selected, the full single-entry dialog opens. With more than
            ' one, only the refer settings are edited in bulk.
            If lstGroup.SelectedItems.Count = 1 Then
                ' 短縮個別編集

                Dim stEditFlag As EEditFlag

                With New Setting.Address.Group.FSingleEdit(m_ParameterInfo, m_DeviceInfo)

                    ' The dialog gets copies, so Cancel leaves the collection unchanged. Only the
                    ' OK path writes the edited copy back through GetObject.
                    .AbbrCollection = m_DeviceInfo.DeviceData.Address.AbbrCollection.Copy

                    .EditGroupAbbr = Me.GetObject(intIndex).Copy

                    ' The original is passed as well, presumably so the dialog can compare against
                    ' it. This file uses it itself only for the EditFlag decision below.
                    .OriginalGroupAbbr = Me.GetOriginalInfo(intIndex).Copy

                    ' EditFlag rule: if the result equals the original, the entry keeps the
                    ' original's flag. If it differs, Registered becomes Modified and
                    ' NotRegistered becomes Appended. Any other original flag leaves whatever flag
                    ' the edited copy already had.
                    If .ShowDialog() = DialogResult.OK Then

                        ' グループ短縮の場合
                        ' EditFlagを取得
                        stEditFlag = GetOriginalInfo(intIndex).EditFlag

                        ' 項目の変更の有り無し確認
                        If .EditGroupAbbr.Equals(GetOriginalInfo(intIndex)) Then
                            .EditGroupAbbr.EditFlag = stEditFlag
                        Else
                            ' OLD/NEW判定
                            Select Case stEditFlag
                                Case EEditFlag.Registered
                                    ' OLDの場合
                                    .EditGroupAbbr.EditFlag = EEditFlag.Modified
                                Case EEditFlag.NotRegistered
                                    ' NEWの場合
                                    .EditGroupAbbr.EditFlag = EEditFlag.Appended
                            End Select
                        End If

                        ' 編集結果を反映
                        Me.GetObject(intIndex) = .EditGroupAbbr

                        ' データ数の表示
                        Call Me.GetDataCount()

                        ' 選択行の再表示
                        Call Me.DispListViewItem(lstGroup.SelectedItems.Item(0))

                    Else
                        ' キャンセルボタンをクリックしたとき

                        If Not Me.GetObject(intIndex).IsExist Then
                            ' 新規変更が出来ないのでDeleteに戻す 

                            Me.GetObject(intIndex).SetDefault(False)

                        End If
                    End If

                    Call Me.SetButtonsEnabled()

                    .Dispose()
                End With
            Else
                Dim strReferGroupNo As String

                ' The common refer mode of all selected rows, or an empty string when they differ
                ' or the first row has none set. This pre-fills the bulk dialog.
                strReferGroupNo = GetRefer()

                Dim ReferPossibleLevel() As Integer
                ReferPossibleLevel = New Integer(lstGroup.SelectedItems.Count - 1) {}

                Dim strReferPossibleLevel As String
                ' The shared level or group number for that mode, or an empty string when the rows
                ' disagree.
                strReferPossibleLevel = GetReferPossibleLevel(strReferGroupNo)

                ' グループ短縮一括編集
                Dim _FSelectReferMulti As FSelectReferMulti = Nothing
                ' The flag set next tells the dialog it is being used for group entries.
                _FSelectReferMulti = New FSelectReferMulti(m_DeviceInfo, strReferGroupNo, strReferPossibleLevel, m_ParameterInfo)

                ' メニューフラグを立てる
                _FSelectReferMulti.IsGroupEdit = True

                With _FSelectReferMulti
                    If _FSelectReferMulti.ShowDialog() = DialogResult.OK Then

                        Dim _intIndex As Integer
                        Dim objGroupAbbr As CGroupAbbr
                        Dim objOrgGroupAbbr As CGroupAbbr
                        Dim stEditFlag As EEditFlag

                        ' Bulk edits change the live entries directly, not copies. The original is
                        ' copied only for the comparison.
                        For _intIndex = 0 To lstGroup.SelectedItems.Count - 1

                            objGroupAbbr = Me.SelectedObject(_intIndex)

                            intIndex = Me.SelectedObjectIndex(_intIndex)

                            objOrgGroupAbbr = Me.GetOriginalInfo(intIndex).Copy

                            With objGroupAbbr
                                ' Referの設定を行う
                                .ReferLicence.UseReferLicence = _FSelectReferMulti.UseReferLicence

                                ' Levelの場合
                                If .ReferLicence.UseReferLicence = "Level" Then
                                    .ReferLicence.ReferPossibleLevel = _FSelectReferMulti.ReferPossibleLevel
                                ElseIf .ReferLicence.UseReferLicence = "Group" Then
                                    ' Groupの場合
                                    .ReferLicence.ReferGroupNo = _FSelectReferMulti.ReferGroupNo
                                End If
                            End With

                            ' The same EditFlag rule as the single-entry path, applied to each
                            ' selected entry in turn.
                            stEditFlag = objOrgGroupAbbr.EditFlag

                            ' 項目の変更の有り無し確認
                            If objGroupAbbr.Equals(objOrgGroupAbbr) Then
                                objGroupAbbr.EditFlag = stEditFlag
                            Else
                                ' OLD/NEW判定
                                Select Case stEditFlag
                                    Case EEditFlag.Registered
                                        ' OLDの場合
                                        objGroupAbbr.EditFlag = EEditFlag.Modified
                                    Case EEditFlag.NotRegistered
                                        ' NEWの場合
                                        objGroupAbbr.EditFlag = EEditFlag.Appended
                                End Select
                            End If

                            ' 編集結果を反映
                            GetObject(intIndex) = objGroupAbbr

                            ' Each row is redrawn as soon as it is updated. The counts are
                            ' refreshed once after the loop.
                            Call DispListViewItem(lstGroup.SelectedItems.Item(_intIndex))

                        Next

                        Call GetDataCount()

                    End If

                    Call SetButtonsEnabled()

                    .Dispose()

                End With

                ' The bulk dialog is disposed inside the With block, and this line drops the local
                ' reference to it.
                _FSelectReferMulti = Nothing

            End If
        End If

        ' フォーカスを設定する
        lstGroup.Focus()

        ' ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

#End Region

#Region "ボタンおよびメニュー - 使用可不能設定"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 状態に合った、ボタンおよびメニューの使用不能設定する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub SetButtonsEnabled()

        Dim blnAllEdited As Boolean
        Dim enmDataEmptyAll As CParameterInfo.DataEmptyStatus
        Dim enmDataEmptyUnder As CParameterInfo.DataEmptyStatus
        Dim enmDataExist As CParameterInfo.DataExistStatus

        ' The button rules depend on how many rows are selected: none, exactly one, or several.
        Select Case lstGroup.SelectedItems.Count
            Case 0
                ' 選択なしの場合
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledCopyButton(False)
                SetEnabledPasteButton(False)

            Case 1
                ' 選択状態を取得
                Call GetSelectedRowStatus(enmDataEmptyAll, enmDataEmptyUnder, enmDataExist, blnAllEdited)

                Dim objGroupAbbr As CGroupAbbr
                objGroupAbbr = Me.SelectedObject(0)

                ' An existing entry can be edited, deleted and copied, but a paste into it is
                ' refused.
                If objGroupAbbr.IsExist Then
                    ' 選択が編集可能の場合
                    SetEnabledEditButton(True)
                    SetEnabledDeleteButton(True)
                    ' Copy is allowed only when the selection holds existing entries and their
                    ' number does not exceed myEmptyCount.
                    SetEnabledCopyButton(IsExistRegistedData(enmDataExist) And IsEmptyPastedData(enmDataEmptyAll))
                    SetEnabledPasteButton(False)
                Else
                    ' 選択が未設定の場合
                    If Me.SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                        ' A slot marked Deleted cannot be edited or pasted into. Another unset
                        ' slot can be edited, which is how a new entry is added.
                        SetEnabledEditButton(False)
                    Else
                        SetEnabledEditButton(True)
                    End If
                    SetEnabledDeleteButton(False)
                    SetEnabledCopyButton(False)
                    If Me.SelectedObject(0).EditFlag = EEditFlag.Deleted Then
                        SetEnabledPasteButton(False)
                    Else
                        ' Paste needs a non-empty buffer and no more copied entries than there are
                        ' free rows from the selection downwards.
                        SetEnabledPasteButton(IsExistCopyData(enmDataEmptyUnder))
                    End If
                End If


            Case Else
                ' 選択状態を取得
                Call GetSelectedRowStatus(enmDataEmptyAll, enmDataEmptyUnder, enmDataExist, blnAllEdited)

                ' With several rows selected, Edit (the bulk refer edit) is enabled only when
                ' every selected entry is IsEntry.
                SetEnabledEditButton(blnAllEdited)
                SetEnabledDeleteButton(IsExistRegistedData(enmDataExist))
                SetEnabledCopyButton(IsExistRegistedData(enmDataExist) And IsEmptyPastedData(enmDataEmptyAll))
                SetEnabledPasteButton(False)
        End Select

        ' Find is disabled when there are no entries, based on the last GetDataCount result.
        If myEntryCount = 0 Then
            SetEnabledFindButton(False)
        Else
            SetEnabledFindButton(True)
        End If


    End Sub

    ''' <summary>
    ''' Returns four results by reference, all taken from the current selection. These are whether
    ''' the selected existing entries exceed myEmptyCount, whether the copy buffer fits in the free
    ''' rows below, whether any selected entry exists, and whether every selected entry is IsEntry.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean)
        Dim intIndex As Integer
        Dim intEditedCount As Integer
        Dim intEntryCount As Integer
        Dim intEmptyUnderCount As Integer

        intEditedCount = 0
        intEntryCount = 0
        intEmptyUnderCount = 0

        Dim objGroupAbbr As CGroupAbbr

        For intIndex = 0 To lstGroup.SelectedItems.Count - 1
            objGroupAbbr = Me.SelectedObject(intIndex)

            ' IsEntry and IsExist are counted separately. IsEntry feeds the "all edited" result,
            ' and IsExist feeds both the existence result and the limit check.
            If objGroupAbbr.IsEntry Then
                intEditedCount += 1
            End If

            If objGroupAbbr.IsExist Then
                intEntryCount += 1
            End If

        Next

        '================================================================================
        ' 選択データと編集データのオーバーを判定（Add/Editに対して、選択数で判定）
        '================================================================================
        ' 下へコピーは選択データより多いか判定しないが、再設定に関る用に用意する
        If intEntryCount > myEmptyCount Then
            ' For example, 3 existing entries selected with myEmptyCount at 2 gives LimitOver,
            ' which disables copy.
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' 登録済み確認
        If intEntryCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' アクティブかどうか
        If intEditedCount = lstGroup.SelectedItems.Count Then
            ' True only when every selected row is IsEntry. This gates bulk edit when several rows
            ' are selected.
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        '================================================================================
        ' 下へコピーは選択データ以降で編集データより多いか判定
        '================================================================================
        Dim intStartIndex As Integer

        ' Counting starts at the first selected row in list order and runs to the end of the list,
        ' matching where paste starts.
        intStartIndex = lstGroup.SelectedIndices(0)

        For intIndex = intStartIndex To lstGroup.Items.Count - 1
            If Not Me.GetObject(GetObjectIndex(lstGroup.Items(intIndex))).IsExist Then
                intEmptyUnderCount += 1
            End If
        Next
        ' For example, a buffer of 3 with only 2 free rows below gives LimitOver, which disables
        ' paste.
        If myGroupAbbrCopyCollection.Count > intEmptyUnderCount Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

    End Sub

    ''' <summary>
    ''' Converts the existence status to a Boolean. Any value other than the two listed falls
    ''' through and returns False.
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
    ''' Normal returns True and LimitOver returns False. Any other value also returns False, because
    ''' the function then ends without a Return.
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
    ''' An empty copy buffer makes paste unavailable whatever the status is.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        If myGroupAbbrCopyCollection.Count = 0 Then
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
    ''' Each of these setters keeps the toolbar button, the context menu item and the main window's
    ''' Edit menu item in the same state.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmRemove.Enabled = bEnabled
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

#End Region

#Region "ボタンイベント - 削除"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 削除ボタンクリックイベント
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' The first confirmation is always shown. A second one follows only when the selection is
        ' linked elsewhere.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes Then
            Exit Sub
        End If

        Dim intIndex As Integer
        Dim objGroupAbbr As CGroupAbbr
        Dim strResource As String
        Dim bIsTsi As Boolean
        Dim bIsForwarding As Boolean
        Dim bPKTsi As Boolean
        ' The linked-items message is built up from this heading, with one line added for each
        ' kind of link found.
        strResource = Library.CResource.GetResource("Message_LinkedAbbr", "", "") & vbCrLf
        bIsTsi = False
        bPKTsi = False
        bIsForwarding = False

        ' When either TSI setting is enabled, a TSI link is reported to the user. When neither is,
        ' a link is only recorded in bPKTsi, and the deletion still clears it later.
        If (m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper().Equals("TRUE")) _
            OrElse (m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.Enable.ToUpper().Equals("ON")) Then
            For intIndex = 0 To lstGroup.SelectedItems.Count - 1
                If Utility.CGroupAbbr.IsLinkToTsi(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi, _
                                                 Me.SelectedObject(intIndex), False) Then
                    strResource = strResource & vbCrLf & Library.CResource.GetResource("LinkAbbrTsi", "", "")
                    bIsTsi = True
                End If
                ' The loop stops at the first linked entry, so the TSI line is added to the
                ' message only once.
                If bIsTsi Then
                    Exit For
                End If
            Next
        Else
            For intIndex = 0 To lstGroup.SelectedItems.Count - 1
                If Utility.CGroupAbbr.IsLinkToTsi(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi, _
                                                 Me.SelectedObject(intIndex), False) Then
                    bPKTsi = True
                End If
                If bPKTsi Then
                    Exit For
                End If
            Next

        End If

        ' The forwarding check runs on every delete, whatever the TSI settings are. It also stops
        ' at the first match.
        For intIndex = 0 To lstGroup.SelectedItems.Count - 1
            If Utility.CGroupAbbr.IsLinkToFaxForwarding(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding, Me.SelectedObject(intIndex), False) Then
                strResource = strResource & vbCrLf & Library.CResource.GetResource("LinkAbbrForwarding", "", "")
                bIsForwarding = True
            End If
            If bIsForwarding Then
                Exit For
            End If
        Next

        Dim bLinkPk As Boolean = False
        For intIndex = 0 To lstGroup.SelectedItems.Count - 1
            objGroupAbbr = Me.SelectedObject(intIndex)
            ' Checks whether any program key refers to this entry's number.
            bLinkPk = Utility.CProgramKey.IsFoundLinkGroupAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, objGroupAbbr.GroupAbbrNo)

            If bLinkPk Then
                strResource = strResource & vbCrLf & Library.CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
                Exit For
            End If
        Next

        '番号登録、転送、PKがあれば消しますよメッセージを表示
        If bIsTsi OrElse bIsForwarding OrElse bLinkPk Then

            ' Declining here cancels the whole delete, and no selected entry is changed.
            strResource = strResource & vbCrLf & Library.CResource.GetResource("Message_DoDeleteGroup", "", "")
            If myMessageBox.ShowYesNoMsgNatural(strResource) = DialogResult.No Then
                Exit Sub
            End If
        End If

        Dim _intIndex As Integer

        For _intIndex = 0 To lstGroup.SelectedItems.Count - 1

            objGroupAbbr = Me.SelectedObject(_intIndex)

            ' Flag transitions: Registered or Modified becomes Deleted, while Appended, OnError
            ' and OnErrorDuplicate become NotRegistered. Any other flag is kept.
            Select Case objGroupAbbr.EditFlag
                Case EEditFlag.Modified, EEditFlag.Registered
                    objGroupAbbr.EditFlag = EEditFlag.Deleted
                Case EEditFlag.Appended
                    objGroupAbbr.EditFlag = EEditFlag.NotRegistered
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    objGroupAbbr.EditFlag = EEditFlag.NotRegistered
            End Select

            ' Resets the entry to its default values. This clears it on the device side while
            ' GroupAbbrNo keeps it in its slot, because the next lines still use that number.
            objGroupAbbr.SetDefault(False)

            ' グループ短縮削除後にプログラムキーのデータを削除する
            Utility.CProgramKey.RemoveGroupAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, objGroupAbbr.GroupAbbrNo)

            ' Forwarding is cleared only when it targets this exact entry, even if another
            ' selected entry set bIsForwarding.
            If bIsForwarding AndAlso objGroupAbbr.GroupAbbrNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo Then
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = ""
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition = "None"
            End If

            ' The TSI lists are cleaned whether the link was reported (bIsTsi) or only recorded
            ' (bPKTsi).
            If bIsTsi Or bPKTsi Then
                RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo)
            End If


            ' Each row is redrawn in place, so the selection survives for the button refresh
            ' below.
            Call DispListViewItem(lstGroup.SelectedItems.Item(_intIndex))

        Next

        ' データ数の表示
        Call GetDataCount()

        ' ボタン状態の見直し
        Call SetButtonsEnabled()

        ' 電話帳のリストを更新する
        m_ParameterInfo.UpdateListViewByDeleteGroupAbbr()

        ' フォーカスを設定する
        lstGroup.Focus()

        ' ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)


    End Sub

#End Region

#Region "ダブルクリック使用可不能設定"
    Private Sub lstGroup_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)

        ' Routes a double-click through the Edit button, so the same handler and enablement rules
        ' apply.
        btnEdit_AcsD.PerformClick()

        ' ボタンダブルクリック後、ボタンのクリック状態を戻す
        Call SetButtonsEnabled()

    End Sub
#End Region

#Region "ボタンイベント - コピー"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コピーボタンクリックイベント
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click

        Dim intIndex As Integer

        ' Each copy replaces the buffer, so only the most recent copy can be pasted.
        myGroupAbbrCopyCollection = New CGroupAbbrCollection

        For intIndex = 0 To lstGroup.SelectedItems.Count - 1
            Dim objGroupAbbr As CGroupAbbr
            ' Copies are stored, so later edits to the source entries do not affect the buffer.
            objGroupAbbr = Me.SelectedObject(intIndex).Copy
            ' グループ短縮としてReferのグループが0だったら1に置き換える
            If objGroupAbbr.ReferLicence.ReferGroupNo = "0" Then
                ' A ReferGroupNo of "0" is stored as "1" in the copy. The source entry is not
                ' changed.
                objGroupAbbr.ReferLicence.ReferGroupNo = "1"
            End If
            ' Only IsEntry entries go into the buffer. Selected unset slots are skipped, so the
            ' buffer can be smaller than the selection.
            If objGroupAbbr.IsEntry Then

                myGroupAbbrCopyCollection.Add(objGroupAbbr)
            End If
        Next

    End Sub
#End Region

#Region "ボタンイベント - 貼付け"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 貼り付けボタンクリックイベント
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

        Dim intPasteIndex As Integer
        Dim intFirstListIndex As Integer
        Dim intCopyIndex As Integer
        Dim strOrgGroupAbbrNo As String

        ' Guard for calls that bypass the disabled button, for example through the context menu.
        If myGroupAbbrCopyCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Exit Sub
        End If

        ' Pasting starts at the first selected row in list order.
        intFirstListIndex = lstGroup.SelectedIndices(0)

        ' Each buffered entry goes into the next non-IsEntry row at or after the current position.
        ' For example, starting at row 2 with row 3 filled, two entries go into rows 2 and 4.
        For intCopyIndex = 0 To myGroupAbbrCopyCollection.Count - 1
            ' 空きデータにコピー可能かどうか調べる
            intPasteIndex = SearchPasteItemByList(intFirstListIndex)
            ' When no free row is left, the remaining buffered entries are silently dropped.
            If intPasteIndex < 0 Then
                ' コピーオーバーした場合は、処理中止
                Exit For
            End If

            With m_DeviceInfo.DeviceData.Address.GroupAbbrCollection

                Dim intRealIndex As Integer
                intRealIndex = GetObjectIndex(lstGroup.Items(intPasteIndex))

                ' The slot's own number is kept and restored after the copy overwrites the entry,
                ' so the number stays tied to its position.
                strOrgGroupAbbrNo = .Item(intRealIndex).GroupAbbrNo

                ' A fresh copy is stored, so the buffer can be pasted again without the two
                ' sharing state.
                .Item(intRealIndex) = myGroupAbbrCopyCollection.Item(intCopyIndex).Copy

                With .Item(intRealIndex)
                    ' Pasted entries are always flagged Appended, whatever flag the slot had before.
                    .EditFlag = EEditFlag.Appended

                    ' Without this line, the pasted entry would carry the source's number and no
                    ' longer match its row Tag.
                    .GroupAbbrNo = strOrgGroupAbbrNo
                End With
            End With

            Call DispListViewItem(lstGroup.Items(intPasteIndex))

            ' The next search starts after the slot just filled, so the same slot is never used
            ' twice.
            intFirstListIndex = intPasteIndex + 1

        Next

        ' データ数の表示
        Call GetDataCount()

        ' ボタン状態の見直し
        Call SetButtonsEnabled()

        ' フォーカスを設定する
        lstGroup.Focus()

        ' ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub
#End Region

#Region "メソッド - リスト表示"

    ''' <summary>
    ''' Redraws one row in place. Sub-items are found by counting visible columns, so this depends
    ''' on the row having been built by DispListView with the same column visibility.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objGroupAbbr As CGroupAbbr
        Dim intItemLoop As Integer
        Dim intSubItemLoop As Integer

        ' 選択中のデータの取得
        objGroupAbbr = Me.GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = UCtlIconListAddress.GetImageIndex(objGroupAbbr)

            With .SubItems
                intSubItemLoop = 0

                ' Status項目設定
                .Item(intSubItemLoop).Text = GetItemData(objGroupAbbr, 0)

                For intItemLoop = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                    If m_ParameterInfo.GroupAbbrListColumn(intItemLoop).ColumnVisible Then
                        ' 表示されている項目を表示
                        intSubItemLoop += 1
                        ' intSubItemLoop moves forward only for visible columns, keeping it
                        ' aligned with the sub-items that DispListView added.
                        .Item(intSubItemLoop).Text = GetItemData(objGroupAbbr, m_ParameterInfo.GroupAbbrListColumn(intItemLoop).ItemNo)
                    End If
                Next

            End With
        End With
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 該当するデータを画面に再表示する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub ReDispListView()
        ' Refreshes every row's text and image without rebuilding the list, so the order and
        ' selection are kept.
        Dim intIndex As Integer

        With lstGroup
            If .Items.Count > 0 Then
                For intIndex = 0 To .Items.Count - 1
                    DispListViewItem(.Items(intIndex))
                Next intIndex
            End If
        End With
    End Sub

#End Region

#Region "メソッド - 貼付け空き場所検索"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 短縮番号貼り付け時の空きの場所を探す
    ''' </summary>
    ''' <param name="intFirstListIndex">検索開始位置</param>
    ''' <returns>ListIndex</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer

        ' Returns the list index of the first row at or after intFirstListIndex whose entry is not
        ' IsEntry, or -1 if there is none.
        Dim intListIndex As Integer
        Dim intPasteListIndex As Integer

        intPasteListIndex = -1

        ' A start position past the last row returns -1 at once. This happens after the last row
        ' has been filled.
        If intFirstListIndex > lstGroup.Items.Count - 1 Then Return intPasteListIndex

        For intListIndex = intFirstListIndex To lstGroup.Items.Count - 1
            If Not Me.GetObject(GetObjectIndex(lstGroup.Items.Item(intListIndex))).IsEntry Then
                intPasteListIndex = intListIndex
                Exit For
            End If
        Next

        Return intPasteListIndex

    End Function

#End Region

#Region "リストビュークリックイベント"
    ''' <summary>
    ''' マウスからのリストビュークリックイベント
    ''' </summary>
    ''' <param name="sender">イベント発生元オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub lstGroup_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        ' Selection changes are not handled by an event here, so the buttons are re-evaluated
        ' after each mouse or key release.
        Call SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' キーからのリストビュークリックイベント
    ''' </summary>
    ''' <param name="sender">イベント発生元オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub lstGroup_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)

        Call SetButtonsEnabled()

    End Sub
#End Region

#Region "メソッド - プロパティ更新"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 必要なプロパティを更新する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub GetDataCount()
        Dim intDeleteCount As Integer

        ' The counting helper receives the two fields and a local for deleted entries. The field
        ' values it leaves behind feed the label and the button rules.
        Utility.CGroupAbbr.DataCount(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, _
                      myEntryCount, myEmptyCount, intDeleteCount)

        ' Only the entry count is shown. The empty count is used by GetSelectedRowStatus.
        DispEntryCount(myEntryCount)
    End Sub
#End Region

    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' For example, 5 entries in a collection of 100 show as "5 / 100" followed by the unit
        ' text captured in myInit.
        lblGroupItemCount.Text = intEntryCount.ToString & mySpltUnit & m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Count & myItemUnit
    End Sub
#Region "操作中のコンテキストメニュー"
    ''' <summary>
    ''' Each context menu item triggers its matching button, so both share one handler and its
    ''' enablement.
    ''' </summary>
    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        btnCopy_Acs.PerformClick()
    End Sub

    Private Sub ctmRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        btnPaste_Acs.PerformClick()
    End Sub

    Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        btnFind_AcsD.PerformClick()
    End Sub
#End Region


#Region "選択した行に設定されているReferの状態を返す"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 選択した行に設定されているReferの状態を返す
    ''' </summary>
    ''' <returns>選択した行に設定されているReferの状態</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function GetRefer() As String

        Dim intIndex As Integer
        Dim objGroupAbbr As CGroupAbbr
        Dim strRefer As String

        strRefer = String.Empty
        intIndex = 0
        ' The first selected row sets the candidate value. The callers reach this only with two or
        ' more rows selected.
        objGroupAbbr = SelectedObject(intIndex) '0行目のReferを取得
        strRefer = objGroupAbbr.ReferLicence.UseReferLicence

        '未設定の場合
        If strRefer = "" Then
            Return strRefer
        Else
            '1行目以降を判定（同じかどうか）
            For intIndex = 1 To lstGroup.SelectedItems.Count - 1
                objGroupAbbr = SelectedObject(intIndex)
                ' Any selected row with a different refer mode makes the result empty, which the
                ' bulk dialog receives as "no common mode".
                If strRefer <> objGroupAbbr.ReferLicence.UseReferLicence Then
                    strRefer = ""
                    Exit For
                End If

            Next
        End If

        Return strRefer
    End Function

    ''' <summary>
    ''' Returns the ReferPossibleLevel (for "Level") or ReferGroupNo (for any other mode) shared by
    ''' all selected rows. It returns an empty string when they differ or when the mode is empty.
    ''' </summary>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
        Dim intIndex As Integer
        Dim objGroupAbbr As CGroupAbbr
        Dim strReferPossibleLevel As String
        strReferPossibleLevel = String.Empty

        If strTargetRefer Is "" Then
            Return strReferPossibleLevel
        End If

        intIndex = 0
        objGroupAbbr = SelectedObject(intIndex)
        ' Any mode other than "Level", such as "Group", compares the group number instead.
        If strTargetRefer = "Level" Then
            strReferPossibleLevel = (objGroupAbbr.ReferLicence.ReferPossibleLevel)
        Else
            strReferPossibleLevel = (objGroupAbbr.ReferLicence.ReferGroupNo)
        End If

        ' The first mismatch makes the result empty. For example, levels "2", "2" and "3" give an
        ' empty string.
        For intIndex = 1 To lstGroup.SelectedItems.Count - 1
            objGroupAbbr = SelectedObject(intIndex)
            If strTargetRefer = "Level" Then
                If strReferPossibleLevel <> objGroupAbbr.ReferLicence.ReferPossibleLevel Then
                    strReferPossibleLevel = ""
                    Exit For
                End If
            Else
                If strReferPossibleLevel <> objGroupAbbr.ReferLicence.ReferGroupNo Then
                    strReferPossibleLevel = ""
                    Exit For
                End If
            End If
        Next
        Return strReferPossibleLevel
    End Function

#End Region

#Region "グループ短縮削除時、短縮登録のデータを削除するメソッド"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' グループ短縮削除時、短縮登録のデータを削除するメソッド
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Function RemoveTsiGroupAbbr(ByVal sTargetNo As String) As Boolean
        Dim bRet As Boolean = True
        Try
            ' The reset is applied to both the TSI list and the TsiConfiguration2 list, with the
            ' same matching rule for each.
            Dim cTSI As CTsi = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi

            For iLoop As Integer = 0 To cTSI.TsiList.Count - 1
                ' Only rows that point at this entry number and whose Destination is "GroupAbbr"
                ' are reset. Rows with the same number but another Destination are left alone.
                If cTSI.TsiList(iLoop).GroupAbbrNo.Equals(sTargetNo) _
                    AndAlso cTSI.TsiList(iLoop).Destination.Equals("GroupAbbr") Then
                    ' A matched row gets Destination "None", its number fields set to "1" and its
                    ' TsiInfo cleared.
                    cTSI.TsiList(iLoop).Destination = "None"
                    cTSI.TsiList(iLoop).AbbrNo = "1"
                    cTSI.TsiList(iLoop).BoxNo = "1"
                    cTSI.TsiList(iLoop).GroupAbbrNo = "1"
                    cTSI.TsiList(iLoop).TsiInfo = ""
                End If
            Next

            Dim cTsiC2 As Parameter.CTsiConfiguration2 = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
            For iLoop As Integer = 0 To cTsiC2.TsiList.Count - 1
                If cTsiC2.TsiList(iLoop).GroupAbbrNo.Equals(sTargetNo) _
                    AndAlso cTsiC2.TsiList(iLoop).Destination.Equals("GroupAbbr") Then
                    cTsiC2.TsiList(iLoop).Destination = "None"
                    cTsiC2.TsiList(iLoop).AbbrNo = "1"
                    cTsiC2.TsiList(iLoop).BoxNo = "1"
                    cTsiC2.TsiList(iLoop).GroupAbbrNo = "1"
                    cTsiC2.TsiList(iLoop).TsiInfo = ""
                End If
            Next

        Catch ex As Exception
            ' Any exception makes the function return False. Rows already reset before the failure
            ' stay reset.
            bRet = False
        End Try

        Return bRet
    End Function
#End Region

End Class
End Namespace
