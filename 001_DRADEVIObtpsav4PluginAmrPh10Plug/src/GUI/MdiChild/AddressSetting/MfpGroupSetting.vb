' Shows the device's group abbreviation entries in a list view and lets the user edit, delete,
' copy, paste and search them, writing each change back into
' m_DeviceInfo.DeviceData.Address.GroupAbbrCollection. Each row's Tag holds the collection index
' of its entry, and the selection helpers turn selected rows back into entries through it. The
' edit paths compare an edited entry with the entry at the same index in DeviceDataB02 to choose
' its EditFlag. After a change the handlers redraw the touched rows, recount through GetDataCount
' and refresh buttons with SetButtonsEnabled, which reads those counts and the copy buffer.
' Deletion also unlinks the entry from program keys and, where linked, from fax forwarding and TSI
' settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.Group
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' グループ短縮リスト
''' </summary>
''' <remarks></remarks>
Partial Public Class MfpGroupSetting
    Inherits DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AbstractMfpView

#Region "メンバ変数"
    ''' <summary>
    ''' Second count filled by Utility.CGroupAbbr.DataCount in GetDataCount; GetSelectedRowStatus
    ''' compares the number of selected existing entries against it to decide whether copying is
    ''' allowed.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' First count from GetDataCount; shown in the count label, and a value of 0 disables the find
    ''' button in SetButtonsEnabled.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' Copy buffer: filled by btnCopy_Acs_Click, read by the paste handler, and emptied on Load and
    ''' at the start of every copy; its Count gates the paste button through GetSelectedRowStatus
    ''' and IsExistCopyData.
    ''' </summary>
    Private myGroupAbbrCopyCollection As CGroupAbbrCollection
    ''' <summary>
    ''' Shows the confirmation and error messages under the title taken from m_ParameterInfo in
    ''' myInit.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' A space plus the designer text of lblGroupItemCount, read once in myInit before
    ''' DispEntryCount first overwrites that label, so the unit text survives every later redraw of
    ''' the count.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator " / " placed between the entry count and the collection size in the count label.
    ''' </summary>
    Private mySpltUnit As String
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_DeviceInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                           ByVal _DeviceInfo As v4.DataObjectV41.CDevice, _
                           ByVal _ParameterInfo As CParameterInfo)
        ' InitializeComponent has to run before myInit, because myInit styles lstGroup and the
        ' context menu and reads lblGroupItemCount.Text.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期処理
        myInit()
    End Sub

#End Region

#Region "初期処理"
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ' メッセージボックスオブジェクトの生成
        ' MessageBoxで使用するタイトルを設定する
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        ' The buffer starts empty, so no paste is offered until a copy has been made.
        myGroupAbbrCopyCollection = New CGroupAbbrCollection

        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        'リストビュー初期化
        InitListView()

        ' テキスト取得
        myItemUnit = Space(1) + lblGroupItemCount.Text
        ' DispEntryCount joins these parts: with 3 entries in a collection of 100 the label reads
        ' "3 / 100" followed by myItemUnit.
        mySpltUnit = Space(1) & "/" & Space(1)

        ' Handlers are attached here instead of with Handles; mouse and key release refresh the
        ' button states, and double-click runs the edit action.
        AddHandler lstGroup.MouseUp, AddressOf lstGroup_MouseUp
        AddHandler lstGroup.KeyUp, AddressOf lstGroup_KeyUp
        AddHandler lstGroup.DoubleClick, AddressOf lstGroup_DoubleClick
    End Sub

    ''' <summary>
    ''' リストビュー初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()

        ' Applies the list style with the edit context menu and icons, then rebuilds the columns
        ' from GroupAbbrListColumn. That same column list drives which sub-items DispListView and
        ' DispListViewItem fill.
        CFormUtility.SetListViewStyle(lstGroup, Me.EditContextMenu, ctlIconList.Items, True)

        'カラムのリセット
        Utility.CGroupAbbr.ResetListColumns(Me.m_ParameterInfo.GroupAbbrListColumn, lstGroup)

    End Sub

#End Region

#Region "一覧表示共通処理"

    ''' <summary>
    ''' 表示可否
    ''' </summary>
    Private Function IsView(ByVal objGroupAbbr As CGroupAbbr) As Boolean

        ' Every entry passes, so DispListView adds one row for each entry in the collection.
        Return True

    End Function
    ''' <summary>
    ''' 表示項目セット
    ''' </summary>
    Private Function GetItemData(ByVal objGroupAbbr As CGroupAbbr, _
                                 ByVal intItemNo As Integer) As String

        ' intItemNo is the ItemNo of a column definition: 0 gives the status text for the
        ' EditFlag, 1 the display number, 2 the name, and 3 the member abbreviation numbers joined
        ' into one string.
        Select Case intItemNo

                ' 状態
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objGroupAbbr.EditFlag)

                ' グループ短縮番号
            Case 1
                Return objGroupAbbr.DispGroupAbbrNo

                ' 名前
            Case 2
                Return objGroupAbbr.Name

                ' 短縮番号
            Case 3
                ' Each member number is padded to four digits and the numbers are joined with ",
                ' ". The list {"5", "123"} gives "0005, 0123", and an empty list gives "". PadLeft
                ' does not shorten numbers that already have four or more digits.
                Dim strAbbrNo As String = ""

                If objGroupAbbr.AbbrNoList.Count > 0 Then

                    For i As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If strAbbrNo <> "" Then
                            strAbbrNo = strAbbrNo + ", "
                        End If
                        strAbbrNo = strAbbrNo + objGroupAbbr.AbbrNoList(i).PadLeft(4, "0"c)
                    Next
                End If

                Return strAbbrNo

            ' Unknown item numbers render as an empty cell.
            Case Else
                Return ""
        End Select

    End Function


#End Region

#Region "リストビュー表示処理"
    ''' <summary>
    ''' リストビュー全項目表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()

        ' Shows the wait cursor while the list is rebuilt; it is reset at the end of the method.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        With lstGroup

            ' BeginUpdate holds back redrawing until EndUpdate while every row is cleared and
            ' re-added. Clearing ListViewItemSorter removes any custom comparer before the rows
            ' are added.
            .BeginUpdate()
            .Items.Clear()
            .ListViewItemSorter = Nothing

            Dim objListItem As ListViewItem
            Dim objGroupAbbr As CGroupAbbr
            For Each objGroupAbbr In m_DeviceInfo.DeviceData.Address.GroupAbbrCollection

                If IsView(objGroupAbbr) Then

                    'イメージと項目データの設定
                    objListItem = .Items.Add(GetItemData(objGroupAbbr, 0), UCtlIconListAddress.GetImageIndex(objGroupAbbr))

                    ' The first cell always shows item 0 (status). The loop starts at definition 1
                    ' and adds a sub-item only for visible columns, so sub-items are packed and
                    ' hidden columns take no slot.
                    With objListItem

                        'サブアイテムの表示
                        For i As Integer = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1

                            If m_ParameterInfo.GroupAbbrListColumn(i).ColumnVisible Then
                                .SubItems.Add(GetItemData(objGroupAbbr, m_ParameterInfo.GroupAbbrListColumn(i).ItemNo))
                            End If
                        Next

                        ' The Tag is GroupAbbrNo minus one, so "1" gives 0 and "12" gives 11.
                        ' GetObjectIndex reads it back as the collection index, so the mapping
                        ' from row to entry depends on entry number n sitting at index n-1.
                        .Tag = CInt(objGroupAbbr.GroupAbbrNo) - 1
                    End With

                End If
            Next
            .EndUpdate()

        End With

        ' SetButtonsEnabled runs before GetDataCount here, so its find check uses myEntryCount
        ' from the previous recount. Load recounts first, which keeps the two in step there.
        SetButtonsEnabled()
        GetDataCount()

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' リストの1アイテムを表示
    ''' </summary>
    ''' <param name="objListViewItem"></param>
    ''' <remarks></remarks>
    Public Sub DispAbbrListViewItem(ByVal objListViewItem As ListViewItem)

        ' Public variant of DispListViewItem with the same logic. It rewrites the icon and cells
        ' of an existing row from its entry without adding or removing sub-items.
        Dim objGroupAbbr As CGroupAbbr = GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem

            .ImageIndex = UCtlIconListAddress.GetImageIndex(objGroupAbbr)

            With .SubItems

                .Item(0).Text = GetItemData(objGroupAbbr, 0)
                'サブアイテムの表示
                Dim j As Integer = 0
                For i As Integer = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                    If m_ParameterInfo.GroupAbbrListColumn(i).ColumnVisible Then

                        ' j follows the packed sub-item positions. If definition 1 is hidden and
                        ' definition 2 is visible, definition 2 writes to SubItems(1).
                        j += 1
                        .Item(j).Text = GetItemData(objGroupAbbr, m_ParameterInfo.GroupAbbrListColumn(i).ItemNo)
                    End If
                Next
            End With
        End With

    End Sub
#End Region

#Region "選択オブジェクト処理"
    ''' <summary>
    ''' GroupAbbrオブジェクトの設定
    ''' </summary>
    ''' <param name="intObjectIndex"></param>
    ''' <value></value>
    ''' <remarks></remarks>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CGroupAbbr
        Get
            ' Works as a getter, and, through assignments such as GetObject(i) = x, as a setter
            ' that replaces the entry at that index in the live collection.
            Return m_DeviceInfo.DeviceData.Address.GroupAbbrCollection(intObjectIndex)
        End Get

        Set(ByVal value As CGroupAbbr)
            m_DeviceInfo.DeviceData.Address.GroupAbbrCollection(intObjectIndex) = value
        End Set

    End Property
    ''' <summary>
    ''' オブジェクトインデックスの取得
    ''' </summary>
    ''' <param name="intListViewItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer

        ' Turns the row's Tag, set in DispListView, back into a collection index.
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' 選択オブジェクトの取得
    ''' </summary>
    ''' <param name="intSelectedIndex">選択している行のインデックス</param>
    ''' <returns>選択オブジェクト</returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CGroupAbbr

        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)

        ' -1 means nothing is selected, and the caller then gets Nothing.
        If intObjectIndex < 0 Then
            Return Nothing
        End If

        Return GetObject(intObjectIndex)

    End Function

    ''' <summary>
    ''' 選択オブジェクトのインデックスの取得
    ''' </summary>
    ''' <param name="intSelectedIndex">選択している行のインデックス</param>
    ''' <returns>オブジェクトインデックス</returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        ' Only an empty selection is guarded; callers must pass an index below
        ' SelectedItems.Count.
        If lstGroup.SelectedItems.Count = 0 Then
            Return -1
        End If

        Return Me.GetObjectIndex(lstGroup.SelectedItems(intSelectedIndex))

    End Function

#End Region

#Region "イベントフック"


    Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    Private Sub MfpGroupSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every time the view loads, the copy buffer is reset, then the counts are built before
        ' the list so the button pass in DispListView sees current counts.
        myGroupAbbrCopyCollection = New CGroupAbbrCollection

        '使用中件数等タイトルの設定
        Me.GetDataCount()

        '一覧を表示
        DispListView()

    End Sub

    Private Sub btnFind_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click


        ' The find dialog gets the title, help folder, the list itself and two find-column
        ' settings from GetFindColumn(0, ...) and GetFindColumn(2, ...). The last keyword is
        ' pre-filled and saved back afterwards, so the next search starts with it. Using disposes
        ' the dialog.
        Using FFindWord As New FFindKeyWord(m_ParameterInfo.MessageBoxTitle,
                                            m_ParameterInfo.HelpFolderPath,
                                            lstGroup,
                                            m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.GroupAbbrListColumn),
                                            m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.GroupAbbrListColumn),
                                            "")

            With FFindWord
                .FindWord = m_ParameterInfo.FindKeyWord
                .ShowDialog()
                m_ParameterInfo.FindKeyWord = .FindWord
            End With
        End Using

        'ボタンの表示状態の設定
        SetButtonsEnabled()

    End Sub

    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CGroupAbbr

        ' Entry at the same index in DeviceDataB02, which the edit paths use as the baseline when
        ' choosing EditFlag.
        Return m_DeviceInfo.DeviceDataB02.Address.GroupAbbrCollection(intIndex)
    End Function


    ''' <summary>
    ''' With one row selected, opens FSingleEdit on copies of that entry. With several rows, opens
    ''' FSelectReferMulti and applies only reference-right settings to each selected entry. Both
    ''' branches end by refocusing the list and updating the tree.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' 1件しか選択されていない場合は、編集サブフォームを表示

        Dim intObjectIndex As Integer = SelectedObjectIndex(0)
        Dim objEditFlag As v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        Dim bolEditAll As Boolean

        If lstGroup.SelectedItems.Count = 1 Then
            bolEditAll = True

            If bolEditAll Then
                Dim FEditGroupAbbr As FSingleEdit
                Dim DialogResult As System.Windows.Forms.DialogResult

                '編集サブフォームを表示
                FEditGroupAbbr = New FSingleEdit(m_ParameterInfo, m_DeviceInfo)

                With FEditGroupAbbr

                    ' モデル別のグローバル変数の取得
                    .AbbrCollection = m_DeviceInfo.DeviceData.Address.AbbrCollection.Copy
                    ' The dialog works on copies, so cancelling leaves the live entry and
                    ' abbreviation collection unchanged. The original copy gives the dialog the
                    ' baseline.
                    .EditGroupAbbr = GetObject(intObjectIndex).Copy
                    .OriginalGroupAbbr = GetOriginalInfo(intObjectIndex).Copy

                    DialogResult = .ShowDialog()

                    If DialogResult = System.Windows.Forms.DialogResult.OK Then

                        objEditFlag = GetOriginalInfo(intObjectIndex).EditFlag

                        ' EditFlag rule: if the edited entry equals the original, the original's
                        ' flag is restored, which undoes an earlier Modified. Otherwise Registered
                        ' becomes Modified and NotRegistered becomes Appended. Any other original
                        ' flag leaves the flag the dialog copy carries.
                        If .EditGroupAbbr.Equals(GetOriginalInfo(intObjectIndex)) Then

                            .EditGroupAbbr.EditFlag = objEditFlag
                        Else

                            Select Case objEditFlag

                                    '登録済みの場合
                                Case CEnumDefine.EEditFlag.Registered
                                    .EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified

                                    '未登録の場合
                                Case CEnumDefine.EEditFlag.NotRegistered

                                    .EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select


                        End If

                        'オブジェクトの反映
                        GetObject(intObjectIndex) = .EditGroupAbbr

                        '件数表示の更新
                        GetDataCount()
                        ' Only the edited row is redrawn; its Tag already points at the replaced
                        ' entry.
                        DispListViewItem(lstGroup.SelectedItems(0))

                    Else
                        ' On cancel, a slot whose entry does not exist is reset with
                        ' SetDefault(False).
                        If GetObject(intObjectIndex).IsExist = False Then
                            GetObject(intObjectIndex).SetDefault(False)
                        End If
                    End If

                End With

                'ボタンの表示状態の設定
                SetButtonsEnabled()

                ' The dialog is created with New rather than Using, so it is disposed here
                ' explicitly.
                FEditGroupAbbr.Dispose()

            End If

        Else
            'N件が選択されていた場合、参照権のみの編集を変更

            Dim strRefer As String
            Dim intIndexArray() As Integer
            Dim strNowRefer As String
            Dim FSingleReferEdit As v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.UserControl.FSelectReferMulti

            ' GetRefer gives the reference mode shared by every selected row, or "" when they
            ' differ. GetReferPossibleLevel then gives the level or group number they all share,
            ' or "". Both preset the multi-row dialog.
            strRefer = Me.GetRefer()
            ReDim intIndexArray(lstGroup.SelectedItems.Count - 1)
            strNowRefer = Me.GetReferPossibleLevel(strRefer)
            FSingleReferEdit = New v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.UserControl.FSelectReferMulti(m_DeviceInfo, _
                                                                                                             strRefer, _
                                                                                                             strNowRefer, _
                                                                                                             m_ParameterInfo)

            ' Marks the dialog as used from the group list.
            FSingleReferEdit.IsGroupEdit = True
            With FSingleReferEdit

                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                    Dim tmpGroupAbbr As CGroupAbbr
                    Dim intBeforeIndex As Integer
                    Dim BeforeGroupAbbrNo As CGroupAbbr
                    For i As Integer = 0 To lstGroup.SelectedItems.Count - 1

                        '変更するオブジェクトの取得
                        tmpGroupAbbr = SelectedObject(i)
                        intBeforeIndex = Me.SelectedObjectIndex(i)
                        BeforeGroupAbbrNo = GetOriginalInfo(intBeforeIndex).Copy

                        With tmpGroupAbbr
                            ' 参照権のプロパティの設定
                            .ReferLicence.UseReferLicence = FSingleReferEdit.UseReferLicence
                            ' Only the setting that matches the chosen mode is copied: "Level"
                            ' sets ReferPossibleLevel and "Group" sets ReferGroupNo. Any other
                            ' mode only changes UseReferLicence.
                            If .ReferLicence.UseReferLicence = "Level" Then
                                .ReferLicence.ReferPossibleLevel = FSingleReferEdit.ReferPossibleLevel
                            ElseIf .ReferLicence.UseReferLicence = "Group" Then
                                .ReferLicence.ReferGroupNo = FSingleReferEdit.ReferGroupNo
                            End If

                        End With

                        ' Same EditFlag rule as the single edit: equal to the original restores
                        ' the original flag, otherwise Registered becomes Modified and
                        ' NotRegistered becomes Appended.
                        objEditFlag = BeforeGroupAbbrNo.EditFlag

                        If tmpGroupAbbr.Equals(BeforeGroupAbbrNo) Then

                            tmpGroupAbbr.EditFlag = objEditFlag

                        Else

                            Select Case objEditFlag

                                    '登録済みの場合
                                Case CEnumDefine.EEditFlag.Registered
                                    tmpGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified

                                    '未登録の場合
                                Case CEnumDefine.EEditFlag.NotRegistered

                                    tmpGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                            End Select

                        End If

                        ' ユーザーデータの設定
                        GetObject(intBeforeIndex) = tmpGroupAbbr
                        DispListViewItem(lstGroup.SelectedItems(i))


                    Next

                    ' Counts are rebuilt once, after all selected rows have been updated.
                    Call GetDataCount()

                End If

            End With

            'ボタンの表示状態の設定
            SetButtonsEnabled()

            FSingleReferEdit.Dispose()

        End If

        lstGroup.Focus()
        ' The tree is refreshed after either branch, including after a cancel.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, _
                                            False, _
                                            False)

    End Sub

#End Region

#Region "ボタンの状態設定"

    ''' <summary>
    ''' Sets the buttons by selection size. With no selection everything is off except find. With
    ''' one existing entry, edit and delete are on and copy follows the copy checks. With one
    ''' non-existing entry, edit and paste depend on the Deleted flag and the copy buffer. With
    ''' several rows, edit needs every selected row to be an entry, and delete and copy need at
    ''' least one existing entry. Paste is on only in the one non-existing case.
    ''' </summary>
    Public Sub SetButtonsEnabled()


        ' 状態エラーのフラグ

        Dim bolEditAll As Boolean
        Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
        Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus

        Select Case lstGroup.SelectedItems.Count
            Case 0

                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledCopyButton(False)
                SetEnabledPasteButton(False)

            Case 1
                ' The row status is also needed with one row, because the copy and paste decisions
                ' below read it.
                Me.GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolEditAll)
                Dim objGroupAbbr As CGroupAbbr = SelectedObject(0)
                If objGroupAbbr.IsExist() Then
                    SetEnabledEditButton(True)
                    SetEnabledDeleteButton(True)
                    ' Copy needs at least one existing selected entry and a status that is not
                    ' LimitOver. For a single existing row the first check always holds.
                    SetEnabledCopyButton(Me.IsExistRegistedData(objDataExist) And Me.IsEmptyPastedData(objDataEmptyAll))
                    SetEnabledPasteButton(False)

                Else

                    ' 編集ボタンの制御
                    If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        SetEnabledEditButton(False)
                    Else
                        SetEnabledEditButton(True)
                    End If

                    ' 削除ボタンの制御
                    SetEnabledDeleteButton(False)

                    ' コピーボタンの制御
                    SetEnabledCopyButton(False)

                    ' 貼り付けボタンの制御
                    If SelectedObject(0).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        SetEnabledPasteButton(False)
                    Else
                        ' Paste needs a non-empty buffer and enough non-existing rows from the
                        ' selected row to the end to hold every buffered entry.
                        SetEnabledPasteButton(Me.IsExistCopyData(objDataEmptyUnder))
                    End If

                End If
                objGroupAbbr = Nothing

            Case Else
                Me.GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolEditAll)
                SetEnabledEditButton(bolEditAll)
                SetEnabledDeleteButton(Me.IsExistRegistedData(objDataExist))
                SetEnabledCopyButton(Me.IsExistRegistedData(objDataExist) And Me.IsEmptyPastedData(objDataEmptyAll))
                SetEnabledPasteButton(False)

        End Select

        ' myEntryCount comes from the last GetDataCount, so find is disabled when that count was
        ' 0.
        If myEntryCount = 0 Then
            SetEnabledFindButton(False)
        Else
            SetEnabledFindButton(True)
        End If

    End Sub

    '選択している行の状態を取得する

    Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, _
                                     ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean)

        Dim EditedCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intFreeCount As Integer = 0

        'グローバル変数から選択されたレコードを選別していく。
        For intRow As Integer = 0 To lstGroup.SelectedItems.Count - 1

            Dim objGroupAbbr As CGroupAbbr

            objGroupAbbr = SelectedObject(intRow)

            ' Two different checks are counted: IsEntry for the all-edited result and IsExist for
            ' the existing-data results.
            If objGroupAbbr.IsEntry() Then
                EditedCount = EditedCount + 1
            End If
            If objGroupAbbr.IsExist Then
                intExistCount += 1
            End If
            objGroupAbbr = Nothing
        Next intRow

        '全体の状態
        If intExistCount > myEmptyCount Then                    ' データの制限数超えのケース
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
        Else                                                    ' 通常のケース
            objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
        End If

        '登録データの有無
        If intExistCount = 0 Then       ' 1件の登録データも存在しないケース
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else                                                    ' 通常のケース
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        '全て編集されているか？
        If EditedCount = lstGroup.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' 選択末尾行と以降の業務属性状況を調査する
        For intRow As Integer = lstGroup.SelectedIndices(0) To lstGroup.Items.Count - 1
            If Not GetObject(GetObjectIndex(lstGroup.Items(intRow))).IsExist Then intFreeCount += 1
        Next

        If myGroupAbbrCopyCollection.Count > intFreeCount Then  ' 該当行以降に貼付可能行が存在しないケース
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver

        Else
            objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal

        End If

    End Sub

    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean

        ' Maps the existing-data status to a flag: NoEntryData gives False and ExistEntryData
        ' gives True.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData                 ' 1件の登録データも存在しないケース
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData                   ' 通常のケース
                Return True
        End Select

    End Function

    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' Maps the status to a flag: LimitOver gives False and Normal gives True.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver                   ' 該当行以降に貼付可能行が存在しないケース
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal                    ' 通常のケース
                Return True
        End Select

    End Function

    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' An empty buffer disables paste whatever the status is.
        If myGroupAbbrCopyCollection.Count = 0 Then Return False

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver                   ' 該当行以降に貼付可能行が存在しないケース
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal                    ' 通常のケース
                Return True
        End Select

    End Function


    ''' <summary>
    ''' 編集処理ボタン活性設定
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each SetEnabled helper sets the toolbar button, the context-menu item and the matching
        ' FDeviceView menu item together, so the three stay in agreement.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' 削除処理ボタン活性設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmRemove.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' コピー処理ボタン活性設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        btnCopy_Acs.Enabled = bEnabled
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 貼り付け処理ボタン活性設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        btnPaste_Acs.Enabled = bEnabled
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 検索処理ボタン活性設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
        btnFind_AcsD.Enabled = bEnabled
        ctmSearch.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
    End Sub
#End Region

#Region "削除処理"
    ''' <summary>
    ''' Asks for confirmation, then looks for links to TSI, fax forwarding and program keys. A found
    ''' link adds a line to a second confirmation. The selected entries are then marked deleted or
    ''' unregistered, cleared and unlinked, and the counts, buttons, list and tree are refreshed.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim i As Integer
        Dim objGroupAbbr As CGroupAbbr
        Dim DispMessage As String
        Dim bolProgram As Boolean
        Dim bolTsi As Boolean
        Dim bolTsiPreset As Boolean
        Dim bolForwardingGroup As Boolean

        'メッセージの選択肢「はい」を指定された場合のみ削除処理を行う
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

            ' 禁止短縮をデータ表示
            DispMessage = CResource.GetResource("Message_LinkedAbbr", "", "") & ControlChars.CrLf

            bolTsi = False
            bolTsiPreset = False
            bolForwardingGroup = False

            ' The TSI Enable value is compared case-insensitively with "TRUE". When enabled, a
            ' linked group adds a message line and sets bolTsi. When not enabled, only
            ' bolTsiPreset is set; this does not trigger the second confirmation but still clears
            ' the TSI list below.
            If m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.Enable.ToUpper.Equals("TRUE") Then
                For i = 0 To lstGroup.SelectedItems.Count - 1
                    '選択されている各行に関し、TSI短縮に設定されているか否かチェック
                    If Utility.CGroupAbbr.IsLinkToTsi(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi,
                                                      SelectedObject(i),
                                                      False) = True Then
                        DispMessage = DispMessage & ControlChars.CrLf & CResource.GetResource("LinkAbbrTsi", "", "")
                        bolTsi = True
                    End If
                    ' The loop stops at the first linked row, so the message line is added only
                    ' once.
                    If bolTsi Then Exit For
                Next
            Else
                For i = 0 To lstGroup.SelectedItems.Count - 1
                    '選択されている各行に関し、TSI短縮に設定されているか否かチェック
                    If Utility.CGroupAbbr.IsLinkToTsi(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi,
                                                      SelectedObject(i),
                                                      False) = True Then
                        bolTsiPreset = True
                    End If
                    If bolTsiPreset Then Exit For
                Next
            End If

            '選択されている各行に関し、fax宛先転送 に設定されているか否かチェック
            For i = 0 To lstGroup.SelectedItems.Count - 1
                If Utility.CGroupAbbr.IsLinkToFaxForwarding(m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding,
                                                            SelectedObject(i),
                                                            False) = True Then
                    DispMessage = DispMessage & ControlChars.CrLf & CResource.GetResource("LinkAbbrForwarding", "", "")
                    bolForwardingGroup = True
                End If
                If bolForwardingGroup Then Exit For
            Next

            'なんでもかんでもprogramkeyチェック
            bolProgram = False
            For i = 0 To lstGroup.SelectedItems.Count - 1
                objGroupAbbr = SelectedObject(i)
                ' Stops at the first selected group referenced by any program key, adding one
                ' message line.
                bolProgram = Utility.CProgramKey.IsFoundLinkGroupAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, _
                                                                            objGroupAbbr.GroupAbbrNo)
                objGroupAbbr = Nothing
                If bolProgram Then
                    DispMessage = DispMessage & ControlChars.CrLf & CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
                    Exit For
                End If
            Next

            ' TSI宛先に指定されていれば、import禁止短縮内容表示をして、削除確認メッセージダイアログを表示、
            ' 指定されていなければ、そのまま削除確認メッセージダイアログを表示

            If bolProgram = True OrElse _
                bolTsi = True OrElse _
                bolForwardingGroup = True Then

                DispMessage = DispMessage & ControlChars.CrLf & CResource.GetResource("Message_DoDeleteGroup", "", "")

                '変更を加えない場合は、処理を終了
                'メッセージの選択肢「いいえ」を指定された場合キャンセル
                If myMessageBox.ShowYesNoMsgNatural(DispMessage) = DialogResult.No Then
                    Exit Sub
                End If
            End If

            For i = 0 To lstGroup.SelectedItems.Count - 1

                objGroupAbbr = SelectedObject(i)

                With objGroupAbbr
                    ' Flag changes: Modified and Registered become Deleted; Appended and both
                    ' error flags become NotRegistered; any other flag is kept. SetDefault(False)
                    ' then clears the entry's content.
                    Select Case .EditFlag
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                            .EditFlag = CEnumDefine.EEditFlag.Deleted

                        Case CEnumDefine.EEditFlag.Appended
                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered

                        Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered

                    End Select

                    .SetDefault(False)

                    'programキーのの削除
                    Utility.CProgramKey.RemoveGroupAbbrData(m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, .GroupAbbrNo)

                    ' fax宛先転送　グループ短縮が選択されていれば削除する
                    If bolForwardingGroup = True Then
                        ' The forwarding target is cleared and its Condition set to "None" only
                        ' for the deleted entry whose number equals TargetNo.
                        If .GroupAbbrNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo Then
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo = ""
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition = "None"
                        End If
                    End If

                    'TSI短縮の削除
                    If bolTsi Or bolTsiPreset Then
                        ' Runs when a TSI link was found under either setting, and resets every
                        ' TSI item that points at this group.
                        RemoveTsiGroupAbbr(.GroupAbbrNo)
                    End If
                End With
                objGroupAbbr = Nothing
                DispListViewItem(lstGroup.SelectedItems(i))


            Next

            Call GetDataCount()
            SetButtonsEnabled()

            ' 指定された行を削除する
            m_ParameterInfo.UpdateListViewByDeleteGroupAbbr()
            lstGroup.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, _
                                                False, _
                                                False)


        End If

    End Sub

#End Region

#Region "コピー処理"

    Private Sub lstGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Double-click reuses the edit button's handler and then refreshes the button states.
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Replaces the copy buffer with copies of the selected entries. Copies are used so that later
    ''' edits to the live entries do not change the buffer.
    ''' </summary>
    Private Sub btnCopy_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click

        Dim tmpGroupAbbr As CGroupAbbr

        ' 前に貼り付けた情報を破棄する。
        myGroupAbbrCopyCollection = New CGroupAbbrCollection

        ' 選択している行から行を各行Copyする。
        For intRow As Integer = 0 To lstGroup.SelectedItems.Count - 1

            tmpGroupAbbr = SelectedObject(intRow).Copy()
            ' A ReferGroupNo of "0" is stored as "1" in the copy; the live entry keeps "0".
            If tmpGroupAbbr.ReferLicence.ReferGroupNo = "0" Then
                tmpGroupAbbr.ReferLicence.ReferGroupNo = "1"
            End If

            ' Only entries that pass IsEntry are buffered, so copying only empty rows leaves the
            ' buffer empty.
            If tmpGroupAbbr.IsEntry Then
                myGroupAbbrCopyCollection.Add(tmpGroupAbbr)
            End If

        Next

    End Sub

#End Region

#Region "貼り付け処理"

    Private Sub btnPaste_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click

        ' With an empty buffer an error is shown and nothing is pasted.
        If myGroupAbbrCopyCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Exit Sub
        End If

        ' Pasting starts its search at the first selected row.
        Dim intPastePosition As Integer = lstGroup.SelectedIndices(0)

        ' コピーバッファーのグループ短縮情報をListView上の空き行に先頭から貼り付ける
        For intIndex As Integer = 0 To myGroupAbbrCopyCollection.Count - 1

            Dim intEmptyIndex As Integer
            Dim intObjectIndex As Integer
            Dim strGroupAbbrNo As String


            ' Finds the next row at or after the position whose entry fails IsEntry. -1 ends the
            ' paste, and any buffer entries not yet placed are skipped.
            intEmptyIndex = SearchPasteItemByList(intPastePosition)

            If intEmptyIndex < 0 Then
                ' 貼り付け先アイテムが無くなった
                Exit For
            End If


            With m_DeviceInfo.DeviceData.Address.GroupAbbrCollection

                ' 貼り付け先のアイテム　管理情報の削除
                intObjectIndex = GetObjectIndex(lstGroup.Items(intEmptyIndex))
                ' The target slot keeps its own number: a copy of the buffered entry replaces it,
                ' then GroupAbbrNo is set back and the flag becomes Appended. An entry copied from
                ' group 3 and pasted into the free row of group 7 becomes group 7.
                strGroupAbbrNo = .Item(intObjectIndex).GroupAbbrNo
                .Item(intObjectIndex) = myGroupAbbrCopyCollection.Item(intIndex).Copy

                With .Item(intObjectIndex)
                    '編集状態の設定
                    .EditFlag = CEnumDefine.EEditFlag.Appended
                    .GroupAbbrNo = strGroupAbbrNo
                End With

            End With
            ' 貼り付け先のアイテム表示
            DispListViewItem(lstGroup.Items(intEmptyIndex))

            ' The next search starts after the filled row, so each buffered entry lands in a
            ' different row. With 2 buffered entries, selection at row 4 and free rows 4 and 6,
            ' rows 4 and 6 are filled.
            intPastePosition = intEmptyIndex + 1
        Next

        Me.GetDataCount()

        'ボタンの表示状態の設定
        SetButtonsEnabled()
        lstGroup.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, _
                                            False, _
                                            False)

    End Sub

    ''' <summary>
    ''' Rewrites one existing row from its entry, using the same packed sub-item rule as
    ''' DispListView.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim objGroupAbbr As CGroupAbbr = GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem

            .ImageIndex = UCtlIconListAddress.GetImageIndex(objGroupAbbr)

            With .SubItems

                .Item(0).Text = GetItemData(objGroupAbbr, 0)

                'サブアイテムの表示
                Dim j As Integer = 0
                For i As Integer = 1 To m_ParameterInfo.GroupAbbrListColumn.Count - 1
                    If m_ParameterInfo.GroupAbbrListColumn(i).ColumnVisible Then

                        j += 1
                        .Item(j).Text = GetItemData(objGroupAbbr, m_ParameterInfo.GroupAbbrListColumn(i).ItemNo)

                    End If
                Next

            End With

        End With

    End Sub
#End Region

#Region "リストビューの再表示"
    ''' <summary>
    ''' Refreshes the text and icon of every row in place, without rebuilding rows or columns.
    ''' </summary>
    Public Sub ReDispListView()

        With lstGroup
            If .Items.Count > 0 Then
                For intCount As Integer = 0 To .Items.Count - 1
                    DispListViewItem(.Items(intCount))
                Next
            End If
        End With
    End Sub
#End Region

#Region "貼付位置検索"

    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer

        Dim intListIndex As Integer = -1        ' 検索結果のインデックス

        ' A start position past the last row returns -1, which ends a paste that reached the
        ' bottom of the list.
        If intFirstListIndex <= lstGroup.Items.Count - 1 Then

            For i As Integer = intFirstListIndex To lstGroup.Items.Count - 1

                ' A row counts as a paste target when its entry fails IsEntry.
                If Not GetObject(GetObjectIndex(lstGroup.Items(i))).IsEntry Then
                    intListIndex = i
                    Exit For
                End If
            Next
        End If
        Return intListIndex

    End Function

#End Region

#Region "アイコンクリック時の処理"
    ''' <summary>
    ''' マウスアップイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstGroup_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        'ボタンの表示状態の設定
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' キーアップイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstGroup_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'ボタンの表示状態の設定
        SetButtonsEnabled()
    End Sub

#End Region

#Region "件数取得"
    ''' <summary>
    ''' 件数取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetDataCount()
        Dim intOtherCount As Integer

        ' The two fields passed here are the counts that SetButtonsEnabled, GetSelectedRowStatus
        ' and the label read.
        Utility.CGroupAbbr.DataCount(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection, _
                                        myEntryCount, _
                                        myEmptyCount, _
                                        intOtherCount)

        DispEntryCount(myEntryCount)
    End Sub

    ''' <summary>
    ''' 件数表示
    ''' </summary>
    ''' <param name="intEntryCount"></param>
    ''' <remarks></remarks>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer)
        ' Shows the entry count against the total slots in the collection, for example "3 / 100"
        ' followed by the unit text.
        lblGroupItemCount.Text = intEntryCount.ToString & mySpltUnit & CStr(m_DeviceInfo.DeviceData.Address.GroupAbbrCollection.Count) & myItemUnit
    End Sub

    ''' <summary>
    ''' コピー処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        ' Each context-menu item forwards to its button through PerformClick, so each action has
        ' one handler.
        btnCopy_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' 削除処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' 編集処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' 貼付処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        btnPaste_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        btnFind_AcsD.PerformClick()
    End Sub

#End Region

#Region "参照直接設定"
    ''' <summary>
    ''' 選択された参照権レベル取得
    ''' </summary>
    ''' <returns></returns>
    Private Function GetRefer() As String

        ' Reads the first selected row and returns its UseReferLicence only if every selected row
        ' has the same value. "Level", "Level", "Group" gives "". At least one row must be
        ' selected.
        Dim intRow As Integer
        Dim objGroupAbbr As CGroupAbbr
        Dim strReturn As String = ""

        intRow = 0

        objGroupAbbr = SelectedObject(intRow)

        strReturn = objGroupAbbr.ReferLicence.UseReferLicence


        ' 1行目で使わない設定になっている場合
        If strReturn = "" Then
            ' If the first row has no mode, "" is returned without checking the other rows.
            Return strReturn
        End If

        ' 中身に応じて設定されている参照権レベルをチェック
        For intRow = 1 To lstGroup.SelectedItems.Count - 1

            objGroupAbbr = SelectedObject(intRow)

            If strReturn <> objGroupAbbr.ReferLicence.UseReferLicence Then

                '異なる場合、選択を解除
                strReturn = ""
                Exit For

            End If

        Next

        Return strReturn

    End Function
    ''' <summary>
    ''' 選択された参照権レベル取得
    ''' </summary>
    ''' <param name="strTargetRefer"></param>
    ''' <returns></returns>
    Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String

        Dim intRow As Integer
        Dim objGroupAbbr As CGroupAbbr
        Dim strReturn As String = ""


        '何れにも参照権の設定なしの場合終わる
        If strTargetRefer = "" Then
            ' With no shared mode there is no common value to look for.
            Return strReturn
        End If


        intRow = 0

        objGroupAbbr = SelectedObject(intRow)

        ' Any mode other than "Level", including "Group", compares ReferGroupNo instead of
        ' ReferPossibleLevel.
        If strTargetRefer = "Level" Then
            strReturn = objGroupAbbr.ReferLicence.ReferPossibleLevel
        Else
            strReturn = objGroupAbbr.ReferLicence.ReferGroupNo
        End If

        For intRow = 1 To lstGroup.SelectedItems.Count - 1

            objGroupAbbr = SelectedObject(intRow)

            If strTargetRefer = "Level" Then

                ' The first difference clears the result, so the dialog is not preset with a value
                ' only some rows share.
                If strReturn <> objGroupAbbr.ReferLicence.ReferPossibleLevel Then
                    '異なる場合、選択を解除
                    strReturn = ""
                    Exit For
                End If

            Else

                If strReturn <> objGroupAbbr.ReferLicence.ReferGroupNo Then
                    '異なる場合、選択を解除
                    strReturn = ""
                    Exit For
                End If

            End If

        Next

        Return strReturn

    End Function
#End Region

#Region "TSI短縮に設定されているグループ短縮情報削除処理"
    ''' <summary>
    ''' TSI短縮に設定されているグループ短縮情報削除処理
    ''' </summary>
    ''' <param name="sTargetNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RemoveTsiGroupAbbr(ByVal sTargetNo As String) As Boolean

        ' Returns True unless an exception is caught while the TSI list is walked, in which case
        ' it returns False.
        Dim bRet As Boolean = True
        Dim i As Integer

        Try
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi
                For i = 0 To .TsiList.Count - 1
                    ' An item is reset only when it both names this group number and has
                    ' "GroupAbbr" as its destination. An item with the same number but another
                    ' destination is left as it is.
                    If (.TsiList(i).GroupAbbrNo.Equals(sTargetNo)) AndAlso
                       (.TsiList(i).Destination.Equals("GroupAbbr")) Then
                        ' A matching item is set to destination "None", its three numbers are set
                        ' to "1" and its TsiInfo is cleared.
                        .TsiList(i).Destination = "None"
                        .TsiList(i).AbbrNo = "1"
                        .TsiList(i).BoxNo = "1"
                        .TsiList(i).GroupAbbrNo = "1"
                        .TsiList(i).TsiInfo = ""
                    End If
                Next
            End With
        Catch ex As Exception

            bRet = False

        End Try

        Return bRet

    End Function
#End Region

End Class
End Namespace
