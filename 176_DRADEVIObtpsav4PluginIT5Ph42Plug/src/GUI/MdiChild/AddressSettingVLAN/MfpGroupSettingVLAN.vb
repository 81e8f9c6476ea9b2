' Shows the group abbreviation entries of the VLAN device data in a list view and lets the user
' edit, delete, copy, paste and search them, writing every change straight into
' m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection. Each list row's Tag holds a collection
' index, so every handler goes from a row through GetObjectIndex and GetObject to reach its data,
' and DispListViewItem redraws a row after its object changes. Edits compare the result with the
' item at the same index in DeviceDataB02VLAN to choose an edit flag. Deletes change flags and
' clear links held in the TSI, fax forwarding and program key settings. The copy collection, the
' counts from GetDataCount and the current selection feed SetButtonsEnabled, which is called after
' each change so the buttons, the context menu and the main menu stay in step.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace GUI.MdiChild.AddressSettingVLAN
''' <summary>
''' Holds per-form state: myEntryCount and myEmptyCount as last filled by GetDataCount, the copy
''' collection that copy fills and that paste and the button checks read, and two suffix strings for
''' the count label. myItemUnit is built from the designer text of lblGroupItemCount in myInit,
''' before DispEntryCount first overwrites that label.
''' </summary>
Public Class MfpGroupSettingVLAN
    Inherits AbstractMfpView
    ' 空データ数
    Private myEmptyCount As Integer
    ' データ数
    Private myEntryCount As Integer
    ' コピーコレクション
    Private myGroupAbbrCopyCollection As CGroupAbbrCollection
    ' メッセージボックス
    Private myMessageBox As CMessageBox
    ' アイテム単位
    Private myItemUnit As String
    ' 分割単位
    Private mySpltUnit As String

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_DeviceInfo"></param>
    ''' <param name="_ParameterInfo"></param>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' myInit reads m_ParameterInfo, a base member, as well as designer controls, so it runs
        ' only after both MyBase.New and InitializeComponent.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化
        myInit()
    End Sub


    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        'メッセージボックス
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        'グループ短縮コレクション
        myGroupAbbrCopyCollection = New CGroupAbbrCollection

        'ツールチップ
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        'リソース
        CFormUtility.SetResourceContext(Me, Me.EditContextMenu)
        'リストビューの初期化
        InitListView()
        'グループキーデータ数単位
        myItemUnit = Space(1) & Me.lblGroupItemCount.Text
        'グループキーデータ数分割単位
        mySpltUnit = Space(1) & "/" & Space(1)
        'イベントハンドラ
        AddHandler lstGroup.MouseUp, AddressOf lstGroup_MouseUp
        ' MouseUp and KeyUp only re-run SetButtonsEnabled, so the button states follow any
        ' selection change made by mouse or keyboard. DoubleClick leads into the edit path; these
        ' handlers are attached here instead of with Handles.
        AddHandler lstGroup.KeyUp, AddressOf lstGroup_KeyUp
        AddHandler lstGroup.DoubleClick, AddressOf lstGroup_DoubleClick

    End Sub

    ''' <summary>
    ''' リストビューの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        'リストビューの初期設定
        CFormUtility.SetListViewStyle(lstGroup, Me.EditContextMenu, Me.ctlIconList.Items, True)
        'リストコラムの設定
        Utility.CGroupAbbr.ResetListColumns(m_ParameterInfo.GroupAbbrListColumn, Me.lstGroup)
    End Sub

    ''' <summary>
    ''' 表示判定
    ''' </summary>
    ''' <param name="objGroupAbbr">ユーザー設定２短縮オブジェクト</param>
    ''' <returns>判定結果</returns>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objGroupAbbr As CGroupAbbr) As Boolean
        ' Returns True for every entry, so DispListView adds one row for each object in the
        ' collection.
        Return True
    End Function

    ''' <summary>
    ''' アイテムデータの取得
    ''' </summary>
    ''' <param name="objGroupAbbr">ユーザー設定２短縮オブジェクト</param>
    ''' <param name="intItemNo">アイテムＮｏ</param>
    ''' <returns>アイテムデータ</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objGroupAbbr As CGroupAbbr, ByVal intItemNo As Integer) As String
        ' Maps a column's ItemNo to display text. Numbers 0 to 5 have cases; any other number
        ' yields an empty string, so an unknown column shows a blank cell.
        Select Case intItemNo
            Case 0 : Return m_ParameterInfo.GetStatusMessage(objGroupAbbr.EditFlag) ' 編集フラグ（1）
            Case 1 : Return objGroupAbbr.DispGroupAbbrNo   ' グループ短縮番号(表示用）（2）
            Case 2 : Return objGroupAbbr.Name              ' グループ短縮名（3）
            Case 3 ' 短縮先（4）
                ' Joins every abbreviation number with ", ", each left-padded with zeros to four
                ' characters. For AbbrNoList {"5", "120"} the result is "0005, 0120". An empty
                ' list gives an empty string, and a value already four or more characters long is
                ' kept as it is.
                Dim sbAbbrNo As String = ""
                If objGroupAbbr.AbbrNoList.Count > 0 Then
                    Dim i As Integer
                    For i = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If sbAbbrNo <> "" Then
                            sbAbbrNo &= ", "
                        End If
                        sbAbbrNo &= objGroupAbbr.AbbrNoList(i).PadLeft(4, "0"c)
                    Next i
                End If
                Return sbAbbrNo

            Case 4 : Return m_ParameterInfo.GetWellUse(objGroupAbbr.IsWellUse) ' よく使う短縮（5）

            Case 5                                         ' 検索キー（6）
                ' The search key is shown only for entries that exist; an empty slot gets an empty
                ' cell.
                If objGroupAbbr.IsExist Then
                    Return m_ParameterInfo.GetSearchKey(objGroupAbbr.SearchKey)
                Else
                    Return ""
                End If

            Case Else : Return ""
        End Select

    End Function

    ''' <summary>
    ''' グループ短縮リストビューの表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()
        Me.Cursor = Cursors.WaitCursor

        With Me.lstGroup
            Dim i As Integer
            ' BeginUpdate and EndUpdate bracket the full rebuild. The sorter is cleared before
            ' rows are added so they keep collection order, which SearchPasteItemByList and
            ' GetSelectedRowStatus rely on when they walk rows downward from an index.
            .BeginUpdate()
            .Items.Clear()
            '並び順をデータ順にする
            .ListViewItemSorter = Nothing

            For Each objGroupAbbr As CGroupAbbr In Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection
                If Me.IsView(objGroupAbbr) Then
                    Dim objListViewItem As ListViewItem
                    ' Column 0 always gets the edit status text, and the icon is chosen from the
                    ' object itself.
                    objListViewItem = .Items.Add(Me.GetItemData(objGroupAbbr, 0), DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objGroupAbbr))
                    ' Only visible columns add a subitem, so subitems are packed together. With
                    ' column entries 1 and 3 visible and entry 2 hidden, subitem 1 shows entry 1's
                    ' ItemNo and subitem 2 shows entry 3's. DispListViewItem walks the columns in
                    ' the same order to find the same slots.
                    For i = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                        If m_ParameterInfo.GroupAbbrListColumn(i).ColumnVisible Then
                            objListViewItem.SubItems.Add(Me.GetItemData(objGroupAbbr, m_ParameterInfo.GroupAbbrListColumn(i).ItemNo))
                        End If
                    Next
                    ' The Tag stores the collection index, derived as GroupAbbrNo minus 101, and
                    ' GetObjectIndex reads it back, so a row for GroupAbbrNo "103" points at
                    ' collection item 2. Paste restores the target's GroupAbbrNo, so a later full
                    ' rebuild gives the same Tag.
                    objListViewItem.Tag = CInt(objGroupAbbr.GroupAbbrNo) - 101
                    objListViewItem = Nothing
                End If
            Next
            .EndUpdate()
        End With

        ' Clear dropped the selection, so the button states and the count label are refreshed
        ' after the rebuild.
        Me.SetButtonsEnabled()

        Me.GetDataCount()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' 短縮情報のアイテム部分を表示
    ''' </summary>
    ''' <param name="objListViewItem">リストアイテム情報オブジェクト</param>
    ''' <remarks></remarks>
    Public Sub DispAbbrListViewItem(ByVal objListViewItem As System.Windows.Forms.ListViewItem)
        ' Finds the object through the row's Tag, then rewrites the icon and each cell text in
        ' place. It expects the row to already have one subitem per visible column, as
        ' DispListView built it.
        Dim objTargetAbbr As CGroupAbbr = Me.GetObject(Me.GetObjectIndex(objListViewItem))

        objListViewItem.ImageIndex = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objTargetAbbr)
        With objListViewItem.SubItems
            Dim i As Integer
            Dim intSubItemIndex As Integer
            ' 編集フラグ(2)
            intSubItemIndex = 0
            .Item(intSubItemIndex).Text = Me.GetItemData(objTargetAbbr, 0)

            For i = 1 To Me.m_ParameterInfo.GroupAbbrListColumn.Count - 1
                If Me.m_ParameterInfo.GroupAbbrListColumn(i).ColumnVisible Then
                    intSubItemIndex = intSubItemIndex + 1
                    .Item(intSubItemIndex).Text = Me.GetItemData(objTargetAbbr, Me.m_ParameterInfo.GroupAbbrListColumn(i).ItemNo)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' 短縮情報の取得
    ''' </summary>
    ''' <param name="intObjectIndex"></param>
    ''' <value></value>
    ''' <remarks></remarks>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CGroupAbbr
        Get
            ' Indexes the live VLAN collection directly. The setter replaces the object at that
            ' index, which is how edit results and pasted copies take effect.
            Return Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection.Item(intObjectIndex)
        End Get
        Set(ByVal Value As CGroupAbbr)
            Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection.Item(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' 短縮情報の取得（リストビューアイテムの選択位置）
    ''' </summary>
    ''' <param name="intListViewItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' The row's Tag, set in DispListView, is taken as the collection index.
        Return CInt(intListViewItem.Tag)
    End Function


    ''' <summary>
    ''' 選択されている短縮情報の取得（リストビューアイテムの選択位置）
    ''' </summary>
    ''' <param name="intSelectedIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CGroupAbbr
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)
        ' An empty selection gives -1 from SelectedObjectIndex, and Nothing is returned instead of
        ' indexing the collection with -1.
        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return Me.GetObject(intObjectIndex)
        End If
    End Function

    ''' <summary>
    ''' 選択されている短縮情報の位置の取得（リストビューアイテムの選択位置）
    ''' </summary>
    ''' <param name="intSelectedIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' intSelectedIndex counts within SelectedItems, not within the whole list: with rows 4 and
        ' 9 selected, index 1 gives row 9's Tag.
        If Me.lstGroup.SelectedItems.Count = 0 Then
            Return -1
        Else
            Return Me.GetObjectIndex(Me.lstGroup.SelectedItems.Item(intSelectedIndex))
        End If
    End Function

    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' 初期表示・更新
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpGroupSettingVLAN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' コピーコレクションの初期化
        Me.myGroupAbbrCopyCollection = New CGroupAbbrCollection

        ' データ数表示
        Me.GetDataCount()


        ' リストビュー更新
        Me.DispListView()
    End Sub

    ''' <summary>
    ''' 検索ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        ' The find dialog works on lstGroup itself, using find columns 0 and 2 of the group column
        ' set. The keyword goes in and comes back through m_ParameterInfo.FindKeyWord, so the last
        ' search term is kept across openings of the dialog.
        Dim frmFind As New Common.FFindKeyWord(m_ParameterInfo.MessageBoxTitle, m_ParameterInfo.HelpFolderPath, Me.lstGroup, _
            m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.GroupAbbrListColumn), _
            m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.GroupAbbrListColumn), "")

        frmFind.FindWord = m_ParameterInfo.FindKeyWord
        frmFind.ShowDialog()
        m_ParameterInfo.FindKeyWord = frmFind.FindWord
        frmFind.Dispose()
        frmFind = Nothing

        ' Button states are recomputed once the dialog closes, since the dialog was handed
        ' lstGroup and the selection can differ afterwards.
        Me.SetButtonsEnabled()
        Exit Sub
    End Sub

    ''' <summary>
    ''' オリジナル情報の取得
    ''' </summary>
    ''' <param name="intIndex">位置</param>
    ''' <returns>オブジェクト</returns>
    ''' <remarks></remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CGroupAbbr
        ' Reads the DeviceDataB02VLAN collection at the same index as the live one, so the two
        ' collections are treated as parallel lists. The edit handlers compare against this item
        ' to choose an edit flag.
        Return Me.m_DeviceInfo.DeviceDataB02VLAN.Address.GroupAbbrCollection.Item(intIndex)
    End Function

    ''' <summary>
    ''' 編集ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' Read from the first selected row. The multi-select branch looks up each row's own index
        ' inside its loop instead.
        Dim intSelectIndex As Integer = Me.SelectedObjectIndex(0)       '選択されている位置
        Dim eEditFlag As CEnumDefine.EEditFlag
        ' Exactly one selected row opens the full single edit form. Two or more rows open the
        ' reference licence dialog, which only changes access settings across all of them.
        If Me.lstGroup.SelectedItems.Count = 1 Then
            ' 単一選択の場合'

            '単一編集フォームの利用
            Dim fSingleEdit As New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.Group.FSingleEdit(Me.m_ParameterInfo, Me.m_DeviceInfo, True)
            With fSingleEdit
                ' The form gets copies of the abbreviation collection, the current object and the
                ' original object, so device data changes only when the user confirms with OK.
                .AbbrCollection = Me.m_DeviceInfo.DeviceDataVLAN.Address.AbbrCollection.Copy
                .EditGroupAbbr = Me.GetObject(intSelectIndex).Copy()
                .OriginalGroupAbbr = Me.GetOriginalInfo(intSelectIndex).Copy
                If .ShowDialog() = DialogResult.OK Then
                    'データの置き換え if alter data , call this. or it is same data, not call.
                    eEditFlag = Me.GetOriginalInfo(intSelectIndex).EditFlag
                    ' Flag rule: if the edited object equals the original, the original's flag is
                    ' restored, which undoes an earlier Add or Update. Otherwise New becomes Add
                    ' and None becomes Update, and any other flag stays as the edited copy carries
                    ' it. A None entry whose edit differs becomes Update; if a later edit makes it
                    ' equal to the original again, it returns to None.
                    If .EditGroupAbbr.Equals(Me.GetOriginalInfo(intSelectIndex)) Then
                        .EditGroupAbbr.EditFlag = eEditFlag
                    Else
                        Select Case eEditFlag
                            Case CEnumDefine.EEditFlag.[New]
                                .EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Add
                            Case CEnumDefine.EEditFlag.None
                                .EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Update
                        End Select
                    End If

                    ' The edited copy replaces the object in the live collection, and then the
                    ' count and only the selected row are redrawn.
                    Me.GetObject(intSelectIndex) = .EditGroupAbbr
                    'オブジェクト数標示
                    Me.GetDataCount()
                    Me.DispListViewItem(Me.lstGroup.SelectedItems.Item(0))
                Else
                    ' On cancel, an entry that does not exist is put back to its defaults with
                    ' SetDefault(False). Existing entries are left alone because the form only
                    ' edited a copy.
                    If Not Me.GetObject(intSelectIndex).IsExist Then
                        Me.GetObject(intSelectIndex).SetDefault(False)
                    End If
                End If
            End With
            Me.SetButtonsEnabled()
            fSingleEdit.Dispose()
            fSingleEdit = Nothing
        Else
            ' 複数編集の場合'
            Dim strRefer As String
            ' GetRefer and GetReferPossibleLevel return the value shared by every selected row, or
            ' an empty string when the rows differ. The dialog therefore opens preset only with
            ' settings that are common to the whole selection.
            strRefer = GetRefer()
            Dim intReferPossibleLevel() As Integer
            ReDim intReferPossibleLevel(Me.lstGroup.SelectedItems.Count - 1)

            Dim strReferPossibleLevel As String = GetReferPossibleLevel(strRefer)
            Dim i As Integer
            Dim fSelectRefer As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.UserControl.FSelectReferMulti = Nothing
            fSelectRefer = New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.UserControl.FSelectReferMulti(Me.m_DeviceInfo, strRefer, strReferPossibleLevel, m_ParameterInfo)
            'グループ短縮単一登録フォルダのReferだけを共用する時に、FSelectReferMultiに使うためグループ編集をTrue。
            fSelectRefer.IsGroupEdit = True
            ' After OK, the chosen licence is written into each selected object itself, not into a
            ' copy.
            If fSelectRefer.ShowDialog() = DialogResult.OK Then
                Dim objGroupAbbr As CGroupAbbr
                For i = 0 To Me.lstGroup.SelectedItems.Count - 1
                    objGroupAbbr = Me.SelectedObject(i)
                    Dim intSelectIndexevery As Integer = Me.SelectedObjectIndex(i)
                    ' A copy of the original, taken before this row's object is changed, is used
                    ' for the flag rule below.
                    Dim OrgGroupAbbr As CGroupAbbr = Me.GetOriginalInfo(intSelectIndexevery).Copy

                    With objGroupAbbr
                        .ReferLicence.UseReferLicence = fSelectRefer.UseReferLicence
                        ' Only "Level" and "Group" carry a second value. For any other choice only
                        ' UseReferLicence changes, and the stored level and group number stay as
                        ' they were.
                        If .ReferLicence.UseReferLicence = "Level" Then
                            .ReferLicence.ReferPossibleLevel = fSelectRefer.ReferPossibleLevel
                        ElseIf .ReferLicence.UseReferLicence = "Group" Then
                            .ReferLicence.ReferGroupNo = fSelectRefer.ReferGroupNo
                        End If
                    End With

                    'データの置き換え if alter data , call this. or it is same data, not call.
                    eEditFlag = OrgGroupAbbr.EditFlag
                    ' This is the same flag rule as the single edit: an object equal to the
                    ' original gets back the original's flag; otherwise New becomes Add and None
                    ' becomes Update.
                    If objGroupAbbr.Equals(OrgGroupAbbr) Then
                        objGroupAbbr.EditFlag = eEditFlag
                    Else
                        Select Case eEditFlag
                            Case CEnumDefine.EEditFlag.[New]
                                objGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Add
                            Case CEnumDefine.EEditFlag.None
                                objGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Update
                        End Select
                    End If
                    ' Writes the object back at its own index, then redraws the row at position i
                    ' of SelectedItems.
                    Me.GetObject(intSelectIndexevery) = objGroupAbbr
                    Me.DispListViewItem(Me.lstGroup.SelectedItems.Item(i))
                Next

                Me.GetDataCount()
            End If
            Me.SetButtonsEnabled()
            fSelectRefer.Dispose()
            fSelectRefer = Nothing
        End If
        ' Focus returns to the list and the tree is refreshed whether or not the dialog ended with
        ' OK.
        Me.lstGroup.Focus()
        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub


    ''' <summary>
    ''' ボタンの使用判定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()
        ' Derives each action's enabled state from the selection, the copy collection and the
        ' counts last set by GetDataCount, so GetDataCount has to run before this after any data
        ' change.
        Dim eDataEmptyAll As CParameterInfo.DataEmptyStatus
        Dim eDataEmptyUnder As CParameterInfo.DataEmptyStatus
        Dim eDataExist As CParameterInfo.DataExistStatus
        Dim bAllEdited As Boolean

        ' No selection disables everything except search. One selected row decides by whether that
        ' entry exists. Several selected rows use the combined status from GetSelectedRowStatus.
        Select Case Me.lstGroup.SelectedItems.Count
            Case 0
                ' 選択がない場合
                ' 操作ボタン - 使用不可
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
                Me.SetEnabledCopyButton(False)
                Me.SetEnabledPasteButton(False)
            Case 1
                '単一選択の場合'
                Me.GetSelectedRowStatus(eDataEmptyAll, eDataEmptyUnder, eDataExist, bAllEdited)

                ' 単一選択の場合
                If Me.SelectedObject(0).IsExist() Then
                    ' データが存在する場合
                    ' 操作ボタン - 編集/削除/コピー - 使用可能、貼付 - 使用不可
                    Me.SetEnabledEditButton(True)
                    Me.SetEnabledDeleteButton(True)
                    ' A single existing entry can be copied only if the selection's registered
                    ' count does not exceed myEmptyCount; with one row, at least one empty slot
                    ' must remain.
                    Me.SetEnabledCopyButton(Me.IsExistRegistedData(eDataExist) And _
                                            Me.IsEmptyPastedData(eDataEmptyAll))
                    Me.SetEnabledPasteButton(False)
                Else
                    ' データが存在しない場合
                    ' 操作ボタン - 編集 - 使用可能/使用不可、削除/コピー - 使用不可、貼付 - 使用可能/使用不可
                    If Me.SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Delete Then
                        Me.SetEnabledEditButton(False)
                    Else
                        Me.SetEnabledEditButton(True)
                    End If
                    Me.SetEnabledDeleteButton(False)
                    Me.SetEnabledCopyButton(False)
                    If Me.SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Delete Then
                        Me.SetEnabledPasteButton(False)
                    Else
                        Me.SetEnabledPasteButton(Me.IsExistCopyData(eDataEmptyUnder))
                    End If
                End If
            Case Else
                '複数選択の場合'
                Me.GetSelectedRowStatus(eDataEmptyAll, eDataEmptyUnder, eDataExist, bAllEdited)

                ' 複数選択の場合 操作ボタン - 編集/削除/コピー - 使用可能、貼付 - 使用不可
                Me.SetEnabledEditButton(bAllEdited)
                Me.SetEnabledDeleteButton(Me.IsExistRegistedData(eDataExist))
                Me.SetEnabledCopyButton(Me.IsExistRegistedData(eDataExist) And _
                                        Me.IsEmptyPastedData(eDataEmptyAll))
                Me.SetEnabledPasteButton(False)
        End Select

        ' 登録有無 - ない場合
        If myEntryCount = 0 Then
            ' Search is offered only when at least one entry is registered.
            Me.SetEnabledFindButton(False)
        Else
            Me.SetEnabledFindButton(True)
        End If
    End Sub

    ''' <summary>
    ''' 選択状態の取得
    ''' </summary>
    '''<param name="objDataEmptyAll">
    ''' 空データ数 - OK (参照渡し)
    ''' 空データ数 - NG：未登録データ数 &lt; 選択データ数
    ''' </param>
    ''' <param name="objDataEmptyUnder">
    ''' 下の空データ数 - OK (参照渡し)
    ''' 下の空データ数 - NG：下の未登録データ数 &lt; 選択データ数
    ''' </param>
    '''<param name="objDataExist">
    ''' 登録有無 - 有り (参照渡し)
    ''' 登録有無 - 無し
    ''' </param>
    ''' <param name="bolAllEdited">
    ''' 全て編集済み (参照渡し)
    ''' 全て編集済み無し
    ''' </param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
        ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
        ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean)

        ' Fills four results from the current selection. It needs at least one selected row
        ' because it reads SelectedIndices.Item(0) below.
        Dim i As Integer
        Dim intEditedItemCount As Integer = 0
        Dim intExistItemCount As Integer = 0
        Dim intEmptyItemCountUnder As Integer = 0

        For i = 0 To Me.lstGroup.SelectedItems.Count - 1
            Dim objGroupAbbr As CGroupAbbr = Me.SelectedObject(i)

            ' IsEntry and IsExist are counted separately: the first drives bolAllEdited, the
            ' second drives the exist and empty-limit checks.
            If objGroupAbbr.IsEntry Then ' 編集済み判定
                intEditedItemCount += 1
            End If

            If objGroupAbbr.IsExist Then ' 登録有無判定
                intExistItemCount += 1
            End If


        Next

        ' 選択アイテムが空き数をオーバーしている場合
        If intExistItemCount > Me.myEmptyCount Then
            ' LimitOver applies when more of the selected rows exist than there are empty slots
            ' overall. With 3 existing rows selected and myEmptyCount at 2, copy is disabled.
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        ' 登録アイテムが庫に存在しない場合
        If intExistItemCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' 編集済みの数と選択されている数が一致ている場合
        If intEditedItemCount = Me.lstGroup.SelectedItems.Count Then
            ' True only when every selected row is an entry; one selected row that is not an entry
            ' makes it False.
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' 一番最後の空き位置から、下の空き位置を求める。
        For i = Me.lstGroup.SelectedIndices.Item(0) To Me.lstGroup.Items.Count - 1
            ' Counts rows that do not exist, from the first selected row to the bottom of the
            ' list, which is the region paste fills. If rows 5 to 9 remain and rows 6 and 8 are
            ' empty, the count is 2, so a copy collection of 3 gives LimitOver and paste is
            ' disabled.
            If Not Me.GetObject(Me.GetObjectIndex(Me.lstGroup.Items.Item(i))).IsExist Then
                intEmptyItemCountUnder = intEmptyItemCountUnder + 1
            End If
        Next

        If Me.myGroupAbbrCopyCollection.Count > intEmptyItemCountUnder Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If

    End Sub

    ''' <summary>
    ''' 登録済みの可能
    ''' </summary>
    ''' <param name="objDataExist">登録有無</param>
    ''' <returns>可能</returns>
    ''' <remarks></remarks>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' Maps the exist status to a Boolean. A value outside the two cases falls through and
        ' returns False, the default for a Boolean function.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.ExistEntryData
                 Return True
            Case CParameterInfo.DataExistStatus.NoEntryData
                 Return False
        End Select
    End Function


    ''' <summary>
    ''' 空き数が十分であるかの判定
    ''' </summary>
    ''' <param name="objDataEmpty">空きデータ数</param>
    ''' <returns>判定</returns>
    ''' <remarks></remarks>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' Normal means the selection fits and gives True. LimitOver gives False, and so does any
        ' other value by falling through.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                 Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                 Return False
        End Select
    End Function

    ''' <summary>
    ''' コピー可能
    ''' </summary>
    ''' <param name="objDataEmpty">空データ数</param>
    ''' <returns>可能</returns>
    ''' <remarks></remarks>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' An empty copy collection disables paste, however many empty slots lie below.
        If Me.myGroupAbbrCopyCollection.Count = 0 Then
            Return False
        End If

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                 Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                 Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集可否設定
    ''' </summary>
    ''' <param name="blnEnabled">設定値</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each of these setters keeps three controls in step: the form button, its context menu
        ' item and the matching item in the device view's menu.
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' 削除可否設定
    ''' </summary>
    ''' <param name="bEnabled">設定値</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmRemove.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' コピー可否設定
    ''' </summary>
    ''' <param name="bEnabled">設定値</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        Me.btnCopy_Acs.Enabled = bEnabled
        Me.ctmCopy.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' ペースト可否設定
    ''' </summary>
    ''' <param name="bEnabled">設定値</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        Me.btnPaste_Acs.Enabled = bEnabled
        Me.ctmPaste.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 検索可否設定
    ''' </summary>
    ''' <param name="bEnabled">設定値</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        Me.btnFind_AcsD.Enabled = bEnabled
        Me.ctmSearch.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 削除ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' This first confirmation is the general delete question. A second one follows only when a
        ' selected entry is linked elsewhere.
        If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Dim intIndex As Integer             'ユーザー設定２短縮リストビュー位置
        Dim isLinkProgramKey As Boolean
        ' sbLinkTsi starts with a header line and gains one line for each kind of link found. It
        ' is shown only if at least one link is found.
        Dim sbLinkTsi As String = Library.CResource.GetResource("Message_LinkedAbbr", "", "") & ControlChars.NewLine
        Dim sbMsg As String
        Dim isLinkTsi As Boolean = False
        Dim isLinkTsiDisable As Boolean = False
        Dim isLinkForwarding As Boolean = False

        ' TSI counts as active when Tsi.Enable is "TRUE" or TsiConfiguration2.Enable is "ON",
        ' compared without regard to case through ToUpper. When TSI is active, a link is reported
        ' to the user. When it is inactive, isLinkTsiDisable records the link silently, so the TSI
        ' entries are still cleared below without a prompt.
        If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper.Equals("TRUE") OrElse _
           Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.Enable.ToUpper.Equals("ON") Then
            For intIndex = 0 To Me.lstGroup.SelectedItems.Count - 1
                If Utility.CGroupAbbr.IsLinkToTsi(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi, Me.SelectedObject(intIndex), False) = True Then
                    sbLinkTsi = sbLinkTsi & ControlChars.NewLine & _
                                Library.CResource.GetResource("LinkAbbrTsi", "", "")
                    isLinkTsi = True
                End If
                ' The loop stops at the first linked entry, so the message names TSI once, however
                ' many selected rows are linked.
                If isLinkTsi Then
                    Exit For
                End If
            Next
        Else
            For intIndex = 0 To Me.lstGroup.SelectedItems.Count - 1
                If Utility.CGroupAbbr.IsLinkToTsi(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi, Me.SelectedObject(intIndex), False) = True Then
                    isLinkTsiDisable = True
                End If
                If isLinkTsiDisable Then
                    Exit For
                End If
            Next
        End If

        ' Fax forwarding links add their line to the message, and the loop ends at the first
        ' match.
        For intIndex = 0 To Me.lstGroup.SelectedItems.Count - 1
            If Utility.CGroupAbbr.IsLinkToFaxForwarding(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding, Me.SelectedObject(intIndex), False) = True Then
                sbLinkTsi = sbLinkTsi & ControlChars.NewLine & _
                            Library.CResource.GetResource("LinkAbbrForwarding", "", "")
                isLinkForwarding = True
            End If
            If isLinkForwarding Then
                Exit For
            End If
        Next

        isLinkProgramKey = False
        ' Program key links are checked against the VLAN program key collection. The first match
        ' adds one message line and stops the search.
        For intIndex = 0 To Me.lstGroup.SelectedItems.Count - 1
            Dim objGroupAbbr As CGroupAbbr = Me.SelectedObject(intIndex)
            isLinkProgramKey = Utility.CProgramKey.IsFoundLinkGroupAbbrData(Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection, objGroupAbbr.GroupAbbrNo)
            objGroupAbbr = Nothing
            If isLinkProgramKey Then
                sbLinkTsi = sbLinkTsi & ControlChars.NewLine & _
                        Library.CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
                Exit For
            End If
        Next
        ' Answering No to the linked-items prompt cancels the whole delete before anything has
        ' changed.
        If isLinkProgramKey = True OrElse isLinkTsi = True OrElse isLinkForwarding = True Then
            sbMsg = sbLinkTsi & ControlChars.NewLine & _
                    Library.CResource.GetResource("Message_DoDeleteGroup", "", "")
            If Me.myMessageBox.ShowYesNoMsgNatural(sbMsg) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Delete flag rule: saved entries (Update or None) become Delete, and entries flagged Add,
        ' NoError or Error go back to New. Entries already flagged New or Delete keep their flag.
        ' SetDefault(False) then resets the object.
        For intIndex = 0 To Me.lstGroup.SelectedItems.Count - 1
            Dim objGroupAbbr As CGroupAbbr = Me.SelectedObject(intIndex)
            Select Case objGroupAbbr.EditFlag
                Case CEnumDefine.EEditFlag.Update, CEnumDefine.EEditFlag.None
                    objGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.Add
                    objGroupAbbr.EditFlag = CEnumDefine.EEditFlag.[New]
                Case CEnumDefine.EEditFlag.NoError, CEnumDefine.EEditFlag.Error
                    objGroupAbbr.EditFlag = CEnumDefine.EEditFlag.[New]
            End Select
            objGroupAbbr.SetDefault(False)

            'プログラムキー登録データに存在したら削除する
            Utility.CProgramKey.RemoveGroupAbbrData(Me.m_DeviceInfo.DeviceDataVLAN.Address.ProgramKeyCollection, objGroupAbbr.GroupAbbrNo)

            ' Forwarding is cleared only when a link was found and this entry's GroupAbbrNo equals
            ' the forwarding TargetNo. The target then becomes empty and Condition becomes "None".
            If isLinkForwarding AndAlso (objGroupAbbr.GroupAbbrNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo) Then
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = ""
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition = "None"
            End If

            ' TSI entries that point at this group are reset in both TSI lists, whether TSI is
            ' active or not.
            If isLinkTsi Or isLinkTsiDisable Then
                RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo)
            End If

            objGroupAbbr = Nothing
            ' Rows are redrawn in place and the selection itself does not change, so SelectedItems
            ' indexed by intIndex still names the same rows throughout the loop.
            Me.DispListViewItem(Me.lstGroup.SelectedItems.Item(intIndex))
        Next
        ' Counts, buttons and the other views that depend on group data are refreshed only after
        ' all selected rows are processed.
        Me.GetDataCount()

        Me.SetButtonsEnabled()
        Me.m_ParameterInfo.UpdateListViewByDeleteGroupAbbrVLAN()

        Me.lstGroup.Focus()
        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' ダブルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PerformClick raises Click only when the button can be selected, so a double click does
        ' nothing while editing is disabled. SetButtonsEnabled then reflects any change the edit
        ' made.
        Me.btnEdit_AcsD.PerformClick()
        Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' コピーボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCopy_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click

        ' コピーコレクションのインスタンス生成、データ設定
        Dim intIndex As Integer         'ユーザー設定２短縮リストビュー位置
        Dim objGroupAbbr As CGroupAbbr  'ユーザー設定２短縮オブジェクト
        ' Each copy starts a fresh collection, replacing whatever was copied before. Only rows
        ' that are entries are kept, so the collection can be smaller than the selection.
        Me.myGroupAbbrCopyCollection = New CGroupAbbrCollection
        For intIndex = 0 To Me.lstGroup.SelectedItems.Count - 1
            objGroupAbbr = Me.SelectedObject(intIndex).Copy
            ' On the copied object, a ReferGroupNo of "0" is set to "1" before the object is
            ' stored.
            If objGroupAbbr.ReferLicence.ReferGroupNo = "0" Then
                objGroupAbbr.ReferLicence.ReferGroupNo = "1"
            End If
            If objGroupAbbr.IsEntry Then
                Me.myGroupAbbrCopyCollection.Add(objGroupAbbr)
            End If

        Next intIndex
    End Sub

    ''' <summary>
    ''' ペーストボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPaste_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
        ' With no copied data an error message is shown and nothing is pasted.
        If Me.myGroupAbbrCopyCollection.Count = 0 Then
            Me.myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Exit Sub
        End If

        Dim intPasteFirstListIndex As Integer       'ユーザー設定２短縮リストビュー位置
        ' Pasting starts from the first selected row. SetButtonsEnabled enables paste only when
        ' exactly one row is selected.
        intPasteFirstListIndex = Me.lstGroup.SelectedIndices.Item(0)

        Dim intIndex As Integer                     'ユーザー設定２短縮リストビュー位置
        Dim intPasteListIndex As Integer            'ユーザー設定２短縮リストビュー位置
        Dim intObjectIndex As Integer               'ユーザー設定２短縮オブジェクト位置
        Dim strAutoControl As String

        For intIndex = 0 To Me.myGroupAbbrCopyCollection.Count - 1
            ' Each copied item goes into the next row at or below intPasteFirstListIndex whose
            ' object is not an entry; once no such row is left, the remaining items are not
            ' pasted. With two copied items, row 5 selected and rows 5 and 7 free, the items land
            ' in rows 5 and 7.
            intPasteListIndex = Me.SearchPasteItemByList(intPasteFirstListIndex)
            If intPasteListIndex < 0 Then
                Exit For
            End If

            With Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection
                intObjectIndex = Me.GetObjectIndex(Me.lstGroup.Items(intPasteListIndex))
                ' The target's GroupAbbrNo is saved and then restored after the copy is stored, so
                ' the slot keeps its own number. The pasted item is flagged Add.
                strAutoControl = .Item(intObjectIndex).GroupAbbrNo
                .Item(intObjectIndex) = Me.myGroupAbbrCopyCollection.Item(intIndex).Copy
                With .Item(intObjectIndex)
                    .EditFlag = CEnumDefine.EEditFlag.Add
                    .GroupAbbrNo = strAutoControl
                End With

            End With

            Me.DispListViewItem(Me.lstGroup.Items(intPasteListIndex))
            ' The next search starts one row past the row just filled.
            intPasteFirstListIndex = intPasteListIndex + 1
        Next

        ' データ数表示
        Me.GetDataCount()
        Me.SetButtonsEnabled()
        Me.lstGroup.Focus()
        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' リストビューアイテムの表示
    ''' </summary>
    ''' <param name="objListViewItem"> リストビューアイテム</param>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As System.Windows.Forms.ListViewItem)

        ' Looks up the row's object through its Tag and rewrites the icon and every cell. It walks
        ' the visible columns in the same order DispListView used, so each value lands in its own
        ' subitem.
        Dim objTargetAbbr As CGroupAbbr = Me.GetObject(Me.GetObjectIndex(objListViewItem))
        objListViewItem.ImageIndex = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.UserControl.UCtlIconListAddress.GetImageIndex(objTargetAbbr)


        With objListViewItem.SubItems
            Dim i As Integer
            Dim intSubItemIndex As Integer
            ' 編集フラグ(2)
            intSubItemIndex = 0
            .Item(intSubItemIndex).Text = Me.GetItemData(objTargetAbbr, 0)

            For i = 1 To Me.m_ParameterInfo.GroupAbbrListColumn.Count - 1
                If Me.m_ParameterInfo.GroupAbbrListColumn(i).ColumnVisible Then
                    intSubItemIndex = intSubItemIndex + 1
                    .Item(intSubItemIndex).Text = Me.GetItemData(objTargetAbbr, Me.m_ParameterInfo.GroupAbbrListColumn(i).ItemNo)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' 短縮リストビューの再表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReDispListView()
        ' Redraws every existing row in place without rebuilding the list, so the current
        ' selection is kept.
        With Me.lstGroup
            If .Items.Count > 0 Then
                Dim i As Integer
                For i = 0 To .Items.Count - 1
                    Me.DispListViewItem(.Items.Item(i))
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' ペースト位置の検索
    ''' </summary>
    ''' <param name="intFirstListIndex">最初のリストビュー位置</param>
    ''' <returns>位置</returns>
    ''' <remarks></remarks>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        ' Returns -1 when the start index is past the last row or when no row from there on is
        ' free. Otherwise it returns the list index of the first row whose object is not an entry.
        SearchPasteItemByList = -1
        Dim i As Integer
        If intFirstListIndex <= Me.lstGroup.Items.Count - 1 Then
            For i = intFirstListIndex To Me.lstGroup.Items.Count - 1
                If Not Me.GetObject(Me.GetObjectIndex(Me.lstGroup.Items(i))).IsEntry Then
                    Return i
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' リストビュー上のマウスアップ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstGroup_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' リストビュー上のキーアップ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstGroup_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' データ数の取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetDataCount()
        Dim intIgnoreCount As Integer
        ' myEntryCount and myEmptyCount, as left by DataCount, feed the label and the copy and
        ' search checks in SetButtonsEnabled. The label reads the entry count, " / ", the
        ' collection size and myItemUnit: 12 entries out of 100 shows "12 / 100" followed by the
        ' unit text.
        Utility.CGroupAbbr.DataCount(Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection, myEntryCount, myEmptyCount, intIgnoreCount)
        DispEntryCount(myEntryCount)
    End Sub

    ''' <summary>
    ''' データ数の表示
    ''' </summary>
    ''' <param name="intEntryCount">データ数</param>
    ''' <remarks></remarks>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        'データ数
        Me.lblGroupItemCount.Text = intEntryCount.ToString & mySpltUnit & _
                                    Me.m_DeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection.Count & myItemUnit
    End Sub

    ''' <summary>
    ''' コピーボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        ' Context menu items go through PerformClick on the matching button, so they obey that
        ' button's enabled state and share its handler.
        Me.btnCopy_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' 削除ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' 編集ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' ペーストボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        Me.btnPaste_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' 検索ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        Me.btnFind_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' Refer使用権限取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRefer() As String
        Dim strRefer As String = ""

        Dim i As Integer = 0
        ' Starts from the first selected object's UseReferLicence; an empty value is returned at
        ' once.
        Dim objGroupAbbr As CGroupAbbr = SelectedObject(i)
        strRefer = objGroupAbbr.ReferLicence.UseReferLicence

        If strRefer = "" Then
            Return strRefer
        End If

        ' Any row with a different licence type makes the result empty, so rows with "Level",
        ' "Level" and "Group" give an empty string.
        For i = 1 To Me.lstGroup.SelectedItems.Count - 1
            objGroupAbbr = SelectedObject(i)

            If strRefer <> objGroupAbbr.ReferLicence.UseReferLicence Then
                strRefer = ""
                Exit For
            End If
        Next i
        Return strRefer
    End Function

    ''' <summary>
    ''' ReferPossibleLevelを取得する
    ''' </summary>
    ''' <param name="strTargetRefer">strTargetRefer</param>
    ''' <returns>ReferPossibleLevel</returns>
    ''' <remarks></remarks>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String

        Dim strReferPossibleLevel As String = ""
        If strTargetRefer = "" Then
            Return strReferPossibleLevel
        End If
        Dim i As Integer
        i = 0
        Dim objGroupAbbr As CGroupAbbr = SelectedObject(i)
        ' For "Level" the shared value is ReferPossibleLevel; for any other non-empty type it is
        ' ReferGroupNo.
        If strTargetRefer = "Level" Then
            strReferPossibleLevel = objGroupAbbr.ReferLicence.ReferPossibleLevel
        Else
            strReferPossibleLevel = objGroupAbbr.ReferLicence.ReferGroupNo
        End If

        ' A single mismatch empties the result, so the dialog shows a value only when all selected
        ' rows agree.
        For i = 1 To Me.lstGroup.SelectedItems.Count - 1
            objGroupAbbr = SelectedObject(i)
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
    ''' <summary>
    ''' Tsi利用権限の排除
    ''' </summary>
    ''' <param name="sTargetNo">グループ識別No</param>
    ''' <returns>判定結果</returns>
    ''' <remarks></remarks>
    Private Function RemoveTsiGroupAbbr(ByVal sTargetNo As String) As Boolean
        ' Returns True unless an exception occurs while walking the lists. In that case False is
        ' returned, and any entries already reset stay reset.
        Dim bReturn As Boolean = True
        Try
            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                Dim i As Integer
                For i = 0 To .TsiList.Count - 1
                    ' An entry is reset only when its destination is "GroupAbbr" and its
                    ' GroupAbbrNo matches. Its destination then becomes "None", its abbreviation,
                    ' box and group numbers are set to "1", and TsiInfo is emptied.
                    If .TsiList.Item(i).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList.Item(i).Destination.Equals("GroupAbbr") Then
                        .TsiList.Item(i).Destination = "None"
                        .TsiList.Item(i).AbbrNo = "1"
                        .TsiList.Item(i).BoxNo = "1"
                        .TsiList.Item(i).GroupAbbrNo = "1"
                        .TsiList.Item(i).TsiInfo = ""
                    End If
                Next
            End With
            ' The second TSI configuration holds its own list, which gets the same reset.
            With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2
                Dim i As Integer
                For i = 0 To .TsiList.Count - 1
                    If .TsiList.Item(i).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList.Item(i).Destination.Equals("GroupAbbr") Then
                        .TsiList.Item(i).Destination = "None"
                        .TsiList.Item(i).AbbrNo = "1"
                        .TsiList.Item(i).BoxNo = "1"
                        .TsiList.Item(i).GroupAbbrNo = "1"
                        .TsiList.Item(i).TsiInfo = ""
                    End If
                Next
            End With
        Catch ex As Exception
            bReturn = False
        End Try
        Return bReturn
    End Function
End Class
End Namespace
