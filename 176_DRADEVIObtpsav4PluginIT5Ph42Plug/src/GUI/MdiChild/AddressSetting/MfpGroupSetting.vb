' Shows every group entry of the device's address data in a list view and lets the user edit,
' delete, copy, paste and search those entries. DispListView builds one row per entry and stores
' each entry's collection position in the row's Tag. Every handler maps the selected rows back to
' entries through that Tag, changes the entries in m_DeviceInfo.DeviceData, and then redraws the
' affected rows. Each handler then refreshes the entry counts through GetDataCount and sets the
' button states through SetButtonsEnabled. Copied entries wait in a private buffer until a paste
' puts them into empty slots further down the list.
Option Strict Off
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports CDevice = DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.UserControl

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting

Namespace GUI.MdiChild.AddressSetting
Partial Public Class MfpGroupSetting
    Inherits Plugin.IT5Ph42Plugin.GUI.MdiChild.AbstractMfpView
    ''' <summary>
    ''' Number of empty group entries, filled by GetDataCount. GetSelectedRowStatus compares the
    ''' number of selected existing entries against it to decide whether copying is offered.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Number of registered entries, filled by GetDataCount. It is shown in the count label, and
    ''' when it is zero the find button is disabled.
    ''' </summary>
    Private myEntryCount As Integer

    ''' <summary>
    ''' Copy buffer that holds copies of registered entries taken by the copy button. Load and every
    ''' copy replace it, so a paste only ever sees the most recent copy.
    ''' </summary>
    Private myGroupAbbrCopyCollection As CGroupAbbrCollection

    ''' <summary>
    ''' Message box helper built in myInit with the title from the parameter info; used for the
    ''' delete confirmations and the paste error.
    ''' </summary>
    Private myMessageBox As CMessageBox

    ''' <summary>
    ''' A space followed by the label's original text. It is captured once in myInit, before
    ''' DispEntryCount overwrites the label, and is appended to every count shown afterwards.
    ''' </summary>
    Private myItemUnit As String


    Private mySpltUnit As String  ' 区切り文字

    '------------------------------------------------------------------------------
    ' 機能     : 初期表示
    '
    ' 返り値   : なし
    '
    ' 機能説明 : 
    '
    ' 備考     : 
    '------------------------------------------------------------------------------
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                    ByVal _DeviceInfo As CDevice, _
                    ByVal _ParameterInfo As GUI.CParameterInfo)

        ' The base constructor runs first so that m_ParameterInfo and m_DeviceInfo are set before
        ' myInit reads them; myInit also needs the controls that InitializeComponent creates.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        '
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        '
        InitializeComponent()

        '
        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        '
        Call myInit()

    End Sub
#Region " Windows フォーム デザイナで生成されたコード "

    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

#End Region
#Region "Init"
    '------------------------------------------------------------------------------
    ' 機能     : 初期処理
    '
    ' 返り値   : なし
    '
    ' 機能説明 : 各種変数等の初期処理を行います。
    '
    ' 備考     : 
    '------------------------------------------------------------------------------
    Private Sub myInit()


        'メッセージボックス用パラメータの設定
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        ' コピー用オブジェクトの生成
        myGroupAbbrCopyCollection = New CGroupAbbrCollection


        '---------------------------------------------------------------------------
        ' ヘルプテキスト設定
        '---------------------------------------------------------------------------
        ' コントロールスタイルの設定
        Call CFormUtility.SetControlStyle(Me, ToolTip1)

        ' ポップアップメニューのテキスト設定
        Call CFormUtility.SetResourceContext(Me, EditContextMenu)


        '---------------------------------------------------------------------------
        ' リストビューの初期設定を行います。
        '---------------------------------------------------------------------------
        Call InitListView()

        ' 件数の設定
        myItemUnit = Space(1) & lblGroupItemCount.Text
        ' スペース + "/" + スペース
        mySpltUnit = Space(1) & "/" & Space(1)

        '---------------------------------------------------------------------------
        ' AddHandler
        '---------------------------------------------------------------------------
        AddHandler lstGroup.MouseUp, AddressOf lstGroup_MouseUp
        ' These list view handlers have no Handles clause, so these AddHandler calls are their
        ' only hookup. MouseUp and KeyUp refresh the button states after the selection changes,
        ' and DoubleClick forwards to the edit button.
        AddHandler lstGroup.KeyUp, AddressOf lstGroup_KeyUp
        AddHandler lstGroup.DoubleClick, AddressOf lstGroup_DoubleClick

    End Sub
    '------------------------------------------------------------------------------
    ' 機能     : 
    '
    ' 返り値   : なし
    '
    ' 機能説明 : 通信リストビューの初期設定を行います。
    '
    ' 備考     : 
    '------------------------------------------------------------------------------
    Private Sub InitListView()

        ' リストビューの設定
        Call CFormUtility.SetListViewStyle(lstGroup, EditContextMenu, ctlIconList.Items, True)
        ' Builds the columns from GroupAbbrListColumn. DispListView and DispListViewItem later add
        ' or rewrite sub-items only for the visible columns of this same list, so the sub-item
        ' indexes follow this layout.
        Call Plugin.IT5Ph42Plugin.Utility.CGroupAbbr.ResetListColumns(m_ParameterInfo.GroupAbbrListColumn, lstGroup)

    End Sub
#End Region

    ''' <summary>
    ''' Returns True for every entry, so each entry of GroupAbbrCollection gets exactly one row, in
    ''' collection order.
    ''' </summary>
    Private Function IsView(ByVal objGroupAbbr As CGroupAbbr) As Boolean

        Return (True)

    End Function

    ''' <summary>
    ''' Maps an item number, taken from a column's ItemNo, to the text for that cell: 0 status, 1
    ''' display number, 2 name, 3 member abbreviation numbers, 4 usage frequency, 5 search key. Any
    ''' other number gives an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objGroupAbbr As CGroupAbbr, ByVal intItemNo As Integer) As String
        ' リストビューに、表示する文字列を返す。
        Dim strReturn As String
        Dim strWork As String

        'ステータスアイコン対策
        Select Case intItemNo
            Case 0
                'ステータスのタイトル
                strReturn = m_ParameterInfo.GetStatusMessage(objGroupAbbr.EditFlag)
            Case 1
                'グループ
                strReturn = objGroupAbbr.DispGroupAbbrNo
            Case 2
                strReturn = objGroupAbbr.Name
            Case 3
                strWork = ""
                If objGroupAbbr.AbbrNoList.Count > 0 Then

                    ' Each member number is padded to four digits with '0' and joined with ", ".
                    ' For example, the numbers "12" and "305" become "0012, 0305". An empty list
                    ' gives "".
                    For i As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        ' 表示用 　", " セパレータ設定
                        If strWork <> "" Then
                            strWork = strWork & ", "
                        End If
                        ' 番号は4桁0詰めで格納
                        strWork = strWork & objGroupAbbr.AbbrNoList(i).PadLeft(4, Chr(48))

                    Next
                End If
                strReturn = strWork
            Case 4
                ' 利用頻度
                strReturn = m_ParameterInfo.GetWellUse(objGroupAbbr.IsWellUse)
            ' The search key is shown only for entries that exist; empty slots show an empty cell.
            Case 5
                ' 検索キー/登録データの時だけキーを取得
                If objGroupAbbr.IsExist() = True Then
                    ' 検索キー
                    strReturn = m_ParameterInfo.GetSearchKey(objGroupAbbr.SearchKey)
                Else
                    strReturn = ""
                End If
            Case Else
                strReturn = ""
        End Select

        GetItemData = strReturn

    End Function


    ''' <summary>
    ''' Rebuilds the whole list from the collection. Each row's Tag is set to GroupAbbrNo minus one;
    ''' for example, number "5" gives Tag 4. GetObject later uses that Tag as the index into the
    ''' collection.
    ''' </summary>
    Public Sub DispListView()
        Dim i As Integer
        With lstGroup


            Me.Cursor = Cursors.WaitCursor
            ' BeginUpdate and EndUpdate bracket the rebuild so the list view redraws once rather
            ' than once for each added row.
            .BeginUpdate()
            .Items.Clear()
            ' ソート条件をクリア
            .ListViewItemSorter = Nothing
            ' アップデート
            For Each objGroupAbbr As CGroupAbbr In m_DeviceInfo.DeviceData.Address.GroupAbbrCollection

                '画面に表示するかどうか
                If IsView(objGroupAbbr) = True Then
                    ' リストビューにアイテム追加
                    Dim objLvi As ListViewItem = .Items.Add(GetItemData(objGroupAbbr, 0), _
                                                              UCtlIconListAddress.GetImageIndex(objGroupAbbr))
                    ' The loop starts at 1 because column 0 is the item's own text. A sub-item is
                    ' added only for a visible column, so the sub-item index counts visible
                    ' columns only.
                    For i = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1

                        If m_ParameterInfo.GroupAbbrListColumn(i).ColumnVisible Then

                            objLvi.SubItems.Add(GetItemData(objGroupAbbr, _
                                                CType(m_ParameterInfo.GroupAbbrListColumn(i).ItemNo, Integer)))
                        End If

                    Next
                    ' TAG値に登録済グループデータ位置を設定
                    objLvi.Tag = CInt(objGroupAbbr.GroupAbbrNo) - 1
                    objLvi = Nothing

                End If
            Next

            ' 表示のアップデート
            .EndUpdate()
        End With

        ' ボタンの使用可or不可の状態を設定
        SetButtonsEnabled()

        ' 現在のデータ数と空データ数を取得する
        Me.GetDataCount()

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rewrites the icon and texts of an existing row from the entry its Tag points to, without
    ''' adding or removing sub-items. It does the same work as the private DispListViewItem.
    ''' </summary>
    Public Sub DispAbbrListViewItem(ByVal objListViewItem As ListViewItem)
        With objListViewItem
            Dim objAbbr As CGroupAbbr = GetObject(GetObjectIndex(objListViewItem))
            .ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)
            .SubItems(0).Text = GetItemData(objAbbr, 0)
            Dim intItemCount As Integer = 0

            For i As Integer = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                If m_ParameterInfo.GroupAbbrListColumn(i).ColumnVisible Then
                    intItemCount = intItemCount + 1
                    ' The sub-item index advances only on visible columns, matching the layout
                    ' DispListView built. If column visibility changes without a rebuild, the
                    ' texts land in the wrong cells.
                    .SubItems(intItemCount).Text = GetItemData(objAbbr, CType(m_ParameterInfo.GroupAbbrListColumn(i).ItemNo, Integer))
                End If
            Next

        End With
    End Sub

    ''' <summary>
    ''' Reads or replaces the entry at a collection position. Replacing is how the edit dialog's
    ''' result and multi-edit results are stored back into the device data.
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
    ''' Turns a row into its collection position through the Tag set in DispListView. Entry number N
    ''' is therefore expected at position N-1 of GroupAbbrCollection.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return (CInt(intListViewItem.Tag))
    End Function
    ''' <summary>
    ''' Returns Nothing when no row is selected; otherwise returns the entry held in the collection
    ''' for that selection.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CGroupAbbr
        Dim intObjectIndex As Integer
        intObjectIndex = Me.SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return (Nothing)
        Else
            Return (Me.GetObject(intObjectIndex))
        End If
    End Function
    ''' <summary>
    ''' intSelectedIndex counts among the selected rows, not among all rows. Returns -1 when nothing
    ''' is selected; an index at or beyond the selection count makes the SelectedItems indexer
    ''' throw.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        If lstGroup.SelectedItems.Count = 0 Then
            Return (-1)
        Else
            Return (Me.GetObjectIndex(lstGroup.SelectedItems(intSelectedIndex)))
        End If

    End Function

    ''' <summary>
    ''' The buffer is recreated so a freshly loaded view starts with nothing to paste. Counts are
    ''' taken before DispListView so the SetButtonsEnabled call inside it sees current counts.
    ''' </summary>
    Private Sub MfpGroupSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myGroupAbbrCopyCollection = New CGroupAbbrCollection()

        ' 現在のデータ数と空データ数を取得する
        Me.GetDataCount()

        Call Me.DispListView()

    End Sub

    ''' <summary>
    ''' The find dialog receives the list view itself along with the column positions from
    ''' GetFindColumn for item numbers 0 and 2.
    ''' </summary>
    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
        Dim objfind As New GUI.Common.FFindKeyWord( _
                                    m_ParameterInfo.MessageBoxTitle, _
                                    m_ParameterInfo.HelpFolderPath, _
                                    Me.lstGroup, _
                                    m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.GroupAbbrListColumn), _
                                    m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.GroupAbbrListColumn), _
                                    "")

        ' The last search word is carried in the shared parameter info, so the dialog opens with
        ' the word used last time and saves back whatever the user typed.
        objfind.FindWord = m_ParameterInfo.FindKeyWord

        objfind.ShowDialog()

        m_ParameterInfo.FindKeyWord = objfind.FindWord

        objfind.Dispose()
        objfind = Nothing

        ' Button states are refreshed after the dialog because the dialog was handed lstGroup.
        Me.SetButtonsEnabled()

    End Sub
    ''' <summary>
    ''' Returns the entry at the same position in DeviceDataB02's group collection. The edit
    ''' handlers compare edited entries against it to choose the edit flag.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CGroupAbbr
        Return (m_DeviceInfo.DeviceDataB02.Address.GroupAbbrCollection(intIndex))
    End Function
    ''' <summary>
    ''' A single selected row opens the full edit dialog for that entry. Two or more selected rows
    ''' open a dialog that sets only the reference-licence settings on all of them. The tree is
    ''' updated afterwards in both cases.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' Read before the selection count is checked; it is -1 with no selection, but it is only
        ' used in the single-row branch.
        Dim intIndex As Integer = SelectedObjectIndex(0)
        Dim EditFlag As CEnumDefine.EEditFlag

        If lstGroup.SelectedItems.Count = 1 Then

            Dim objFSingleEdit As Setting.Address.Group.FSingleEdit = New Setting.Address.Group.FSingleEdit(m_ParameterInfo, m_DeviceInfo, False)

            With objFSingleEdit

                ' The dialog works on copies, so cancelling leaves the device data unchanged; only
                ' OK stores the edited copy back.
                .AbbrCollection = Me.m_DeviceInfo.DeviceData.Address.AbbrCollection.Copy

                .EditGroupAbbr = Me.GetObject(intIndex).Copy
                .OriginalGroupAbbr = Me.GetOriginalInfo(intIndex).Copy
                If .ShowDialog = DialogResult.OK Then

                    ' フラグ設定
                    EditFlag = Me.GetOriginalInfo(intIndex).EditFlag

                    ' If the edit matches the baseline, the entry gets the baseline's flag back,
                    ' so an edit that is undone shows as unchanged. Otherwise Registered becomes
                    ' Modified and NotRegistered becomes Appended. Any other baseline flag keeps the flag the
                    ' dialog returned.
                    If .EditGroupAbbr.Equals(Me.GetOriginalInfo(intIndex)) Then

                        .EditGroupAbbr.EditFlag = EditFlag
                    Else

                        Select Case EditFlag
                            Case CEnumDefine.EEditFlag.Registered
                                .EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                            Case CEnumDefine.EEditFlag.NotRegistered
                                .EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                        End Select
                    End If

                    ' Storing back replaces the collection entry, so the list row is then redrawn
                    ' from the new object.
                    Me.GetObject(intIndex) = .EditGroupAbbr
                    ' 現在のデータ数と空データ数を取得する
                    Me.GetDataCount()

                    ' リストビューを更新する
                    Me.DispListViewItem(lstGroup.SelectedItems.Item(0))
                Else
                    ' On cancel, an entry that does not exist is reset to its default values.
                    If Me.GetObject(intIndex).IsExist() = False Then
                        Me.GetObject(intIndex).SetDefault(False)
                    End If
                End If
            End With

            ' ボタンのイネーブル/ディスエーブルの状態を設定する
            Me.SetButtonsEnabled()

            objFSingleEdit.Dispose()
            objFSingleEdit = Nothing

        Else
            '一括登録                        
            Dim strTargetRefer As String = GetRefer()
            Dim strPossibleLevel As String
            Dim intIndexList() As Integer
            ReDim intIndexList(lstGroup.SelectedItems.Count - 1)

            strPossibleLevel = GetReferPossibleLevel(strTargetRefer)

            Dim FSelectReferMulti As Setting.Address.UserControl.FSelectReferMulti = Nothing

            FSelectReferMulti = New Setting.Address.UserControl.FSelectReferMulti(m_DeviceInfo, strTargetRefer, strPossibleLevel, m_ParameterInfo)

            FSelectReferMulti.IsGroupEdit = True

            If FSelectReferMulti.ShowDialog() = DialogResult.OK Then
                Dim cc As Integer
                ' Each selected entry is changed in place. Its flag is then set by the same
                ' comparison with the baseline as in the single edit, and the entry is stored back
                ' and its row redrawn.
                For cc = 0 To lstGroup.SelectedItems.Count - 1
                    Dim objGroupAbbrClone As CGroupAbbr = SelectedObject(cc)

                    Dim intGroupAbbrNoIndex As Integer = SelectedObjectIndex(cc)

                    Dim objOrg As CGroupAbbr = Me.GetOriginalInfo(intGroupAbbrNoIndex).Copy

                    With objGroupAbbrClone

                        .ReferLicence.UseReferLicence = FSelectReferMulti.UseReferLicence
                        ' Only the field that matches the chosen mode is written. For any mode
                        ' other than "Level" or "Group", only UseReferLicence changes.
                        If .ReferLicence.UseReferLicence = "Level" Then
                            .ReferLicence.ReferPossibleLevel = FSelectReferMulti.ReferPossibleLevel
                        ElseIf .ReferLicence.UseReferLicence = "Group" Then
                            .ReferLicence.ReferGroupNo = FSelectReferMulti.ReferGroupNo
                        End If

                    End With
                    ' フラグ設定
                    EditFlag = objOrg.EditFlag
                    If objGroupAbbrClone.Equals(objOrg) Then

                        objGroupAbbrClone.EditFlag = EditFlag
                    Else

                        Select Case EditFlag
                            Case CEnumDefine.EEditFlag.Registered
                                objGroupAbbrClone.EditFlag = CEnumDefine.EEditFlag.Modified
                            Case CEnumDefine.EEditFlag.NotRegistered
                                objGroupAbbrClone.EditFlag = CEnumDefine.EEditFlag.Appended
                        End Select
                    End If
                    Me.GetObject(intGroupAbbrNoIndex) = objGroupAbbrClone

                    ' リストビューを更新

                    Me.DispListViewItem(lstGroup.SelectedItems.Item(cc))

                Next
                ' 現在のデータ数と空データ数を取得する
                Me.GetDataCount()

            End If

            Me.SetButtonsEnabled()

            FSelectReferMulti.Dispose()
            FSelectReferMulti = Nothing
        End If

        lstGroup.Focus()

        ' The tree is updated after either branch, including when a dialog was cancelled.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub
    ''' <summary>
    ''' Sets the edit, delete, copy, paste and find commands from the current selection.
    ''' GetSelectedRowStatus needs at least one selected row, so it is called only in the one-row
    ''' and many-row cases.
    ''' </summary>
    Public Sub SetButtonsEnabled()

        Select Case lstGroup.SelectedItems.Count
            Case 0
                ' 未選択なら、すべてのボタンをディセーブルにする
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
                Me.SetEnabledCopyButton(False)
                Me.SetEnabledPasteButton(False)

            ' With one row selected, an existing entry can be edited, deleted and copied but not
            ' pasted onto. An empty slot can be pasted onto but not deleted or copied. An empty
            ' slot whose flag is Deleted can be neither edited nor pasted onto.
            Case 1
                ' 単一行を選択した時点で未入力ならボタンをディセーブルにする
                Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
                Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
                Dim objDataExist As CParameterInfo.DataExistStatus
                Dim bolAllEdited As Boolean
                Call GetSelectedRowStatus(objDataEmptyAll, _
                                            objDataEmptyUnder, _
                                            objDataExist, _
                                            bolAllEdited)
                If SelectedObject(0).IsExist() Then

                    ' 編集・削除は可
                    Me.SetEnabledEditButton(True)
                    Me.SetEnabledDeleteButton(True)

                    ' コピーは選択行以降に空が在り、登録済みであれば可
                    Me.SetEnabledCopyButton(Me.IsExistRegistedData(objDataExist) And Me.IsEmptyPastedData(objDataEmptyAll))

                    ' 貼り付けは不可
                    Me.SetEnabledPasteButton(False)

                Else
                    ' 即時削除可能なデータの編集は不可
                    If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        Me.SetEnabledEditButton(False)
                    Else
                        Me.SetEnabledEditButton(True)
                    End If
                    Me.SetEnabledDeleteButton(False)
                    Me.SetEnabledCopyButton(False)
                    ' Paste onto an empty slot needs a non-empty copy buffer that fits into the
                    ' empty slots from this row down; IsExistCopyData checks both.
                    If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        Me.SetEnabledPasteButton(False)
                    Else
                        Me.SetEnabledPasteButton(Me.IsExistCopyData(objDataEmptyUnder))
                    End If


                End If

            ' With several rows selected, edit is offered only when every selected entry is
            ' registered. Delete is offered when at least one selected entry exists. Copy is
            ' offered when that holds and the existing entries fit into the empty slots. Paste is
            ' never offered.
            Case Else
                Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
                Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
                Dim objDataExist As CParameterInfo.DataExistStatus
                Dim bolAllEdited As Boolean

                Call GetSelectedRowStatus(objDataEmptyAll, _
                                            objDataEmptyUnder, _
                                            objDataExist, _
                                            bolAllEdited)

                Me.SetEnabledEditButton(bolAllEdited)
                Me.SetEnabledDeleteButton(Me.IsExistRegistedData(objDataExist))
                ' コピーは選択行以降に空が在り、登録済みであれば可
                Me.SetEnabledCopyButton(Me.IsExistRegistedData(objDataExist) And Me.IsEmptyPastedData(objDataEmptyAll))

                ' 貼り付けは不可
                Me.SetEnabledPasteButton(False)
        End Select

        ' 検索可能なデータの時だけ検索を可能とする
        If myEntryCount = 0 Then
            Me.SetEnabledFindButton(False)
        Else
            Me.SetEnabledFindButton(True)
        End If
    End Sub
    ''' <summary>
    ''' Computes the selection status in one pass over the selected rows. IsEntry results feed the
    ''' all-registered flag, and IsExist results feed the existence and copy-fit checks. A second
    ''' pass counts the empty slots from the first selected row to the end of the list, for the
    ''' paste check.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean)

        Dim i As Integer

        Dim intEditedCount As Integer = 0
        Dim intEntryCount As Integer = 0


        For i = 0 To lstGroup.SelectedItems.Count - 1
            Dim objGroupAbbr As CGroupAbbr = Me.SelectedObject(i)
            ' 登録済みデータか
            If objGroupAbbr.IsEntry() Then
                intEditedCount = intEditedCount + 1
            End If

            ' 存在するデータか
            If objGroupAbbr.IsExist() Then
                intEntryCount = intEntryCount + 1
            End If

        Next

        ' 既存データを選択した場合、さらに下に貼り付く件数があるか
        If intEntryCount > Me.myEmptyCount Then
            ' For example, selecting 3 existing entries while only 2 slots are empty gives
            ' LimitOver, so copying is disabled.
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        If intEntryCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If


        If intEditedCount = lstGroup.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If


        ' 選択行以降の空データ数をチェックする
        Dim intFirstIndex As Integer = lstGroup.SelectedIndices(0)

        ' Counts every row at or below the first selected row whose entry does not exist,
        ' including rows that are themselves selected.
        Dim intCount As Integer = 0
        For i = intFirstIndex To lstGroup.Items.Count - 1
            If Me.GetObject(GetObjectIndex(lstGroup.Items(i))).IsExist() = False Then

                intCount = intCount + 1
            End If

        Next
        ' For example, 4 buffered entries but only 3 empty slots from the first selected row down
        ' gives LimitOver, and paste is disabled.
        If myGroupAbbrCopyCollection.Count > intCount Then
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver
        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal
        End If


    End Sub
    ''' <summary>
    ''' Any status other than the two listed falls out of the Select and returns the default False.
    ''' </summary>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return (True)

            Case CParameterInfo.DataExistStatus.NoEntryData
                Return (False)
        End Select
    End Function

    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' 貼付け先指定フェーズ
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Paste needs a non-empty buffer first; after that, the result follows the fit status in the
    ''' same way as IsEmptyPastedData.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        If myGroupAbbrCopyCollection.Count = 0 Then
            Return False
        End If

        ' 貼付け先指定フェーズ
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True

            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Each of these setters switches the toolbar button, the context menu item and the main view's
    ''' Edit menu item together, so all three stay in step.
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

    ''' <summary>
    ''' After the first confirmation, the handler checks whether any selected entry is used by TSI
    ''' routing, fax forwarding or a program key. If one is, it asks a second time with the uses
    ''' listed. It then clears the entries and removes their links.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click


        ' メッセージ表示
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

            ' The warning text starts with a header line; each kind of link found adds one line,
            ' because each scan stops at its first hit.
            Dim strMsg As String = CResource.GetResource("Message_LinkedAbbr", "", "") + ControlChars.CrLf

            ' 既に登録済みで使用されているか否か
            Dim isLinkToTsi As Boolean = False
            Dim isLinkToTsi_Manual As Boolean = False
            Dim isLinkToFax As Boolean = False

            ' Both enable values are upper-cased before comparing, so "true" or "on" in any letter
            ' case counts as enabled.
            If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper().Equals("TRUE") _
            OrElse Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.Enable.ToUpper().Equals("ON") Then

                For i As Integer = 0 To Me.lstGroup.SelectedItems.Count - 1
                    If (Plugin.IT5Ph42Plugin.Utility.CGroupAbbr.IsLinkToTsi(Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi _
                                                , Me.SelectedObject(i), False)) Then

                        strMsg &= ControlChars.CrLf _
                            & CResource.GetResource("LinkAbbrTsi", "", "")
                        isLinkToTsi = True

                    End If
                    If isLinkToTsi Then
                        Exit For
                    End If
                Next
            Else

                ' When TSI is disabled, a link still sets isLinkToTsi_Manual but adds no warning
                ' line and causes no second prompt; the TSI reset further down still runs.
                For i As Integer = 0 To Me.lstGroup.SelectedItems.Count - 1
                    If (Plugin.IT5Ph42Plugin.Utility.CGroupAbbr.IsLinkToTsi(Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi _
                                                        , Me.SelectedObject(i), False)) Then
                        isLinkToTsi_Manual = True

                    End If
                    If isLinkToTsi_Manual Then
                        Exit For
                    End If
                Next
            End If

            ' Fax forwarding is checked regardless of the TSI state.
            For i As Integer = 0 To Me.lstGroup.SelectedItems.Count - 1
                If (Plugin.IT5Ph42Plugin.Utility.CGroupAbbr.IsLinkToFaxForwarding(Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding _
                                                   , Me.SelectedObject(i), False)) Then

                    strMsg &= ControlChars.CrLf _
                        & CResource.GetResource("LinkAbbrForwarding", "", "")
                    isLinkToFax = True

                End If
                If isLinkToFax Then
                    Exit For
                End If
            Next

            ' プログラムキー確認
            Dim isProgramKey As Boolean = False
            For i As Integer = 0 To Me.lstGroup.SelectedItems.Count - 1
                Dim objCheck As CGroupAbbr = Me.SelectedObject(i)
                isProgramKey = Plugin.IT5Ph42Plugin.Utility.CProgramKey.IsFoundLinkGroupAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection _
                                                              , objCheck.GroupAbbrNo)
                objCheck = Nothing
                If isProgramKey Then

                    strMsg &= ControlChars.CrLf _
                        & CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
                    Exit For
                End If
            Next

            ' 警告を表示する
            If ((isProgramKey) OrElse (isLinkToTsi) OrElse (isLinkToFax)) Then

                ' The second prompt appears only for program key, enabled TSI or fax forwarding
                ' links; answering No leaves every selected entry untouched.
                strMsg &= ControlChars.CrLf & CResource.GetResource("Message_DoDeleteGroup", "", "")
                Dim msgResult As System.Windows.Forms.DialogResult = Me.myMessageBox.ShowYesNoMsgNatural(strMsg)

                If msgResult = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            Dim objGroupAbbr As CGroupAbbr
            For i As Integer = 0 To Me.lstGroup.SelectedItems.Count - 1

                ' 初期値へ戻す
                objGroupAbbr = Me.SelectedObject(i)
                ' フラグが既存データであれば変更
                Select Case objGroupAbbr.EditFlag
                    ' Entries already on the device become Deleted. Appended entries and entries
                    ' in an error state go back to NotRegistered. Any other flag is left as it is.
                    Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                        objGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted
                    Case CEnumDefine.EEditFlag.Appended
                        objGroupAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    Case CEnumDefine.EEditFlag.OnErrorDuplicate, CEnumDefine.EEditFlag.OnError
                        objGroupAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                End Select

                ' The flag is set before SetDefault(False) and the rows are redrawn after it, so
                ' each row shows the new status.
                objGroupAbbr.SetDefault(False)

                ' プログラムキーに使われていれば削除
                Plugin.IT5Ph42Plugin.Utility.CProgramKey.RemoveGroupAbbrData(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection _
                                       , objGroupAbbr.GroupAbbrNo)

                ' fax転送が使われていれば削除
                If isLinkToFax AndAlso (objGroupAbbr.GroupAbbrNo = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo) Then

                    ' The forwarding target is cleared and the condition set to "None" only for
                    ' the entry whose number is the forwarding target.
                    Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = ""
                    Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition = "None"
                End If

                ' tsiに設定されているかを確認し、設定値をリセットする
                If isLinkToTsi Or isLinkToTsi_Manual Then

                    ' Resets the TSI rows that point at this group number.
                    Call Me.RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo)
                End If

                ' The selection is still intact at this point, so SelectedItems(i) is the row of
                ' the entry just cleared.
                Call Me.DispListViewItem(lstGroup.SelectedItems.Item(i))
            Next
            ' 現在のデータ数と空データ数を取得する
            Me.GetDataCount()

            ' ボタンのイネーブル/ディスエーブルの状態を設定する
            Me.SetButtonsEnabled()

            ' The parameter info is told about the deletion before focus returns and the tree is
            ' updated.
            Call m_ParameterInfo.UpdateListViewByDeleteGroupAbbr()

            Me.lstGroup.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End If

    End Sub

    ''' <summary>
    ''' PerformClick raises Click only while the edit button is enabled, so a double click opens the
    ''' editor only when editing is currently allowed.
    ''' </summary>
    Private Sub lstGroup_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Rebuilds the buffer from copies of the selected entries, skipping any entry that is not
    ''' registered.
    ''' </summary>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click


        myGroupAbbrCopyCollection = New CGroupAbbrCollection()

        For i As Integer = 0 To Me.lstGroup.SelectedItems.Count - 1

            Dim objAbbr As CGroupAbbr = Me.SelectedObject(i).Copy()
            ' A reference group number of "0" is stored as "1" in the copy; the entry in the list
            ' keeps its own value.
            If (objAbbr.ReferLicence.ReferGroupNo = "0") Then
                objAbbr.ReferLicence.ReferGroupNo = "1"
            End If
            If objAbbr.IsEntry Then
                myGroupAbbrCopyCollection.Add(objAbbr)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Pastes the buffered entries, in order, into the next slots that hold no registered entry,
    ''' starting at the first selected row. Entries that find no free slot are dropped without a
    ''' message.
    ''' </summary>
    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

        If myGroupAbbrCopyCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Exit Sub
        End If

        ' The paste button is enabled only with a selection, so SelectedIndices(0) exists here.
        Dim intFirstListIndex As Integer = lstGroup.SelectedIndices(0)
        Dim i As Integer
        Dim intNextIndex As Integer
        ' 貼り付け先インデックス
        Dim objIndex As Integer
        Dim strSaveKey As String

        For i = 0 To myGroupAbbrCopyCollection.Count - 1

            intNextIndex = SearchPasteItemByList(intFirstListIndex)
            If intNextIndex < 0 Then '貼り付け先なし
                Exit For
            End If

            ' The search returns a list row, which is turned into a collection position through
            ' its Tag.
            objIndex = GetObjectIndex(lstGroup.Items(intNextIndex))

            ' 貼付先のグループ番号を保存し、コピーデータをセットする
            strSaveKey = m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(objIndex).GroupAbbrNo

            ' A fresh copy is stored each time, so pasting the same buffer again does not share
            ' objects with earlier pastes.
            m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(objIndex) = myGroupAbbrCopyCollection.Item(i).Copy

            ' Every pasted slot is marked Appended, whatever flag the slot had before.
            m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(objIndex).EditFlag = CEnumDefine.EEditFlag.Appended
            ' The slot keeps its own group number. For example, pasting the entry numbered 3 into
            ' the empty slot numbered 7 gives an entry numbered 7 with entry 3's contents.
            m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Item(objIndex).GroupAbbrNo = strSaveKey
            Call Me.DispListViewItem(lstGroup.Items(intNextIndex))

            ' The next search starts one row below the slot just filled. For example, with free
            ' slots at rows 4 and 6 and a paste starting at row 3, two buffered entries land in
            ' rows 4 and 6.
            intFirstListIndex = intNextIndex + 1

        Next

        ' 現在のデータ数と空データ数を取得する
        Me.GetDataCount()
        Me.SetButtonsEnabled()
        lstGroup.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' Refreshes one row in place from the entry its Tag points to; the sub-item indexes rely on
    ''' the column layout built by DispListView.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        With objListViewItem
            Dim objAbbr As CGroupAbbr = GetObject(GetObjectIndex(objListViewItem))
            .ImageIndex = UCtlIconListAddress.GetImageIndex(objAbbr)
            .SubItems(0).Text = GetItemData(objAbbr, 0)
            Dim intItemCount As Integer = 0

            For i As Integer = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                If m_ParameterInfo.GroupAbbrListColumn(i).ColumnVisible Then
                    intItemCount = intItemCount + 1
                    .SubItems(intItemCount).Text = GetItemData(objAbbr, CType(m_ParameterInfo.GroupAbbrListColumn(i).ItemNo, Integer))
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Redraws every existing row without rebuilding the list, so the rows, their Tags and the
    ''' selection are kept.
    ''' </summary>
    Public Sub ReDispListView()

        With lstGroup

            ' アップデート
            If .Items.Count > 0 Then
                For i As Integer = 0 To .Items.Count - 1
                    Call Me.DispListViewItem(.Items.Item(i))
                Next
            End If

        End With

    End Sub
    ''' <summary>
    ''' Returns the first row at or after intFirstListIndex whose entry is not registered (IsEntry
    ''' is False). Returns -1 when the start is past the last row or no such row follows.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer

        Dim intReturn As Integer = -1
        Dim intCount As Integer
        If intFirstListIndex > lstGroup.Items.Count - 1 Then
            Return intReturn
        End If

        For intCount = intFirstListIndex To lstGroup.Items.Count - 1
            Dim objGroupAbbr As CGroupAbbr = GetObject(GetObjectIndex(lstGroup.Items.Item(intCount)))

            If objGroupAbbr.IsEntry() = False Then

                intReturn = intCount
                Exit For
            End If
        Next

        Return intReturn

    End Function
    Private Sub lstGroup_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstGroup_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.SetButtonsEnabled()
    End Sub
    ''' <summary>
    ''' Recounts the collection into myEntryCount and myEmptyCount, which SetButtonsEnabled and
    ''' GetSelectedRowStatus read. The third count is not used in this view.
    ''' </summary>
    Public Sub GetDataCount()
        Dim intRefrectCount As Integer
        Plugin.IT5Ph42Plugin.Utility.CGroupAbbr.DataCount(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, myEntryCount, myEmptyCount, intRefrectCount)

        Call DispEntryCount(myEntryCount)
    End Sub
    ''' <summary>
    ''' For example, with 3 entries and a collection of 100, the label reads "3 / 100" followed by
    ''' the unit text saved in myItemUnit.
    ''' </summary>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)

        lblGroupItemCount.Text = (intEntryCount.ToString() + mySpltUnit + CStr(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Count)) + myItemUnit

    End Sub


    ''' <summary>
    ''' The context menu items forward to the matching buttons, so each command runs through one
    ''' handler and is ignored while its button is disabled.
    ''' </summary>
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click

        btnCopy_Acs.PerformClick()

    End Sub

    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click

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
    ''' Returns the reference mode of the first selected entry if every other selected entry has the
    ''' same mode, otherwise "". It needs at least one selected row, because SelectedObject(0) is
    ''' dereferenced directly. For example, "Level", "Level", "Group" gives "".
    ''' </summary>
    Private Function GetRefer() As String

        Dim strRefer As String = ""
        Dim i As Integer
        Dim objGroupAbbr As CGroupAbbr

        i = 0
        objGroupAbbr = Me.SelectedObject(i)


        strRefer = objGroupAbbr.ReferLicence.UseReferLicence
        If strRefer = "" Then
            Return strRefer
        End If

        ''選択されているアイテムすべてがstrTargetReferであれば
        For i = 1 To lstGroup.SelectedItems.Count - 1
            objGroupAbbr = Me.SelectedObject(i)
            If strRefer <> objGroupAbbr.ReferLicence.UseReferLicence Then
                strRefer = ""
                Exit For
            End If
        Next

        Return strRefer

    End Function
    ''' <summary>
    ''' Returns the shared ReferPossibleLevel when the mode is "Level", or the shared ReferGroupNo
    ''' for any other non-empty mode. It returns "" when the mode is empty or any selected entry
    ''' differs from the first. For example, levels "2", "2", "3" give "".
    ''' </summary>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String

        Dim strLevelRet As String = ""

        Dim i As Integer
        Dim objGroupAbbr As CGroupAbbr
        If (strTargetRefer = "") Then
            Return strLevelRet
        End If

        i = 0
        objGroupAbbr = Me.SelectedObject(i)

        ''選択されているアイテムすべてがstrTargetReferであれば
        If strTargetRefer = "Level" Then

            strLevelRet = objGroupAbbr.ReferLicence.ReferPossibleLevel
        Else
            strLevelRet = objGroupAbbr.ReferLicence.ReferGroupNo
        End If

        For i = 1 To lstGroup.SelectedItems.Count - 1
            objGroupAbbr = Me.SelectedObject(i)

            If strTargetRefer = "Level" Then

                If strLevelRet = objGroupAbbr.ReferLicence.ReferPossibleLevel Then
                    Continue For
                Else
                    strLevelRet = ""
                    Exit For
                End If
            Else
                If strLevelRet <> objGroupAbbr.ReferLicence.ReferGroupNo Then
                    strLevelRet = ""
                    Exit For
                End If
            End If

        Next

        Return strLevelRet
    End Function


    ''' <summary>
    ''' Resets every TSI row, in both the main TSI list and the TsiConfiguration2 list, whose
    ''' destination is "GroupAbbr" and whose group number equals sTargetNo. Each such row gets
    ''' destination "None", numbers "1" and an empty TsiInfo.
    ''' </summary>
    Private Function RemoveTsiGroupAbbr(ByVal sTargetNo As String) As Boolean

        Dim bRet As Boolean = True

        Try
            Dim tsi As Permanent.CTsi = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            For iTsiList As Integer = 0 To tsi.TsiList.Count - 1
                ' Both conditions must match, so a row pointing elsewhere keeps its settings even
                ' if its stored group number equals sTargetNo.
                If (tsi.TsiList.Item(iTsiList).GroupAbbrNo.Equals(sTargetNo) AndAlso tsi.TsiList.Item(iTsiList).Destination.Equals("GroupAbbr")) Then
                    ' 値を初期化する
                    tsi.TsiList.Item(iTsiList).Destination = "None"
                    tsi.TsiList.Item(iTsiList).AbbrNo = "1"
                    tsi.TsiList.Item(iTsiList).BoxNo = "1"
                    tsi.TsiList.Item(iTsiList).GroupAbbrNo = "1"
                    tsi.TsiList.Item(iTsiList).TsiInfo = ""
                End If
            Next
            tsi = Nothing

            ' tsiconfig2に設定されているかを確認し、設定値をリセットする

            Dim tsiCon2 As Parameter.CTsiConfiguration2 = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2

            ' tsi.tsilistに所定のデータが存在すれば該当のデータを初期化をする
            For iTsiList As Integer = 0 To tsiCon2.TsiList.Count - 1

                ' Same reset rule as the main TSI list, applied to the TsiConfiguration2 list.
                If (tsiCon2.TsiList.Item(iTsiList).GroupAbbrNo.Equals(sTargetNo) AndAlso tsiCon2.TsiList.Item(iTsiList).Destination.Equals("GroupAbbr")) Then

                    ' 値を初期化する
                    tsiCon2.TsiList.Item(iTsiList).Destination = "None"
                    tsiCon2.TsiList.Item(iTsiList).AbbrNo = "1"
                    tsiCon2.TsiList.Item(iTsiList).BoxNo = "1"
                    tsiCon2.TsiList.Item(iTsiList).GroupAbbrNo = "1"
                    tsiCon2.TsiList.Item(iTsiList).TsiInfo = ""

                End If
            Next
            tsiCon2 = Nothing

        Catch ex As Exception
            ' An exception stops the reset partway; rows already reset stay reset, and the method
            ' returns False.
            bRet = False
        End Try

        Return bRet

    End Function


End Class
End Namespace
