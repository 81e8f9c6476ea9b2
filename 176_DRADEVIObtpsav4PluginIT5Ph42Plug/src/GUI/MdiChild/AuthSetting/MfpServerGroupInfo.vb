' Shows the server groups of a device's authentication settings in a ListView and lets the user
' edit, delete or make one the default group. Rows are built from the working ServerGroupInfoList
' in DeviceData, and each row's Tag holds the 0-based list position, so GetObject can map a
' selection back to its object. Edit, delete and set-default change EditFlag and IsEntryInfo by
' comparing against the DeviceDataB02 list of the same layout. After each change,
' SetButtonsEnabled refreshes the buttons and menus and UpdateTree is called. The default group
' number is kept as a string in myDefaultServerGroup, which GetItemData uses to put a "*" on the
' default row.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.AuthServer
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace GUI.MdiChild.AuthSetting
Partial Public Class MfpServerGroupInfo
    Inherits AbstractMfpView

    '#Region "Field"
    Private myMessageBox As CMessageBox
    '項目ストップ文字用パラメータ（デバイス名項目）
    Private myItemUnit As String
    Private mySpltUnit As String
    Private myEmptyCount As Integer
    Private myEntryCount As Integer
    ''グループ一覧管理用パラメータ
    Private myResultCounterLimitSetting As GUI.Setting.Authentication.CResultCounterLimitSetting
    ''' <summary>
    ''' Default group number as text, read from the settings by DispListView and rewritten by
    ''' ChangeDefault; IsDefault is checked against it for the "*" mark and for the set-default
    ''' button state.
    ''' </summary>
    Private myDefaultServerGroup As String
    Private myOriginalDefaultSubjectNo As String

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_DeviceInfo"></param>
    ''' <param name="_ParameterInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しは、 Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化
        myInit()

    End Sub

#End Region

#Region "GUIの初期化"
    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ' The title comes from the shared parameter info, so every prompt of this view uses the
        ' same caption.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        CFormUtility.SetControlStyle(Me, ToolTip1)

        CFormUtility.SetResourceContext(Me, EditContextMenu)

        'ListViewの初期化
        InitListView()

        ' These handlers are attached here, not with Handles, and each one only recomputes the
        ' button state after a mouse click, key press or double click has changed the selection.
        AddHandler lstServerGroupInfo.MouseUp, AddressOf lstServerGroupInfo_MouseUp
        AddHandler lstServerGroupInfo.KeyUp, AddressOf lstServerGroupInfo_KeyUp
        AddHandler lstServerGroupInfo.DoubleClick, AddressOf lstServerGroupInfo_DoubleClick
    End Sub

    ''' <summary>
    ''' ListViewを初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        'ListView初期化
        CFormUtility.SetListViewStyle(lstServerGroupInfo, EditContextMenu, ctlIconList.Items, True)

        ' ServerGroupInfoColumn also drives which subitems DispListView and DispListViewItem
        ' write, so the column setup here must use the same collection.
        Utility.CServerGroupInfo.ResetListColumns(m_ParameterInfo.ServerGroupInfoColumn, lstServerGroupInfo)
    End Sub

#End Region

#Region "ListView初期表示時のデータをセット"
    ''' <summary>
    ''' Turns one column number into cell text: 0 is the status text for EditFlag, 1 is the index
    ''' padded to two digits plus a marker, 2 is the name, 3 is the connection setting, and any
    ''' other number gives an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objServerGroupInfo As CServerGroupInfo, ByVal intItemNo As Integer) As String
        Dim str As String

        Select Case intItemNo
            Case 0
                str = m_ParameterInfo.GetStatusMessage(objServerGroupInfo.EditFlag)

            Case 1
                Dim strIndex As String

                ' Index "3" becomes "03", then "03*" if it is the default group, otherwise "03 ".
                ' The trailing space keeps the column the same width as marked rows; an index of
                ' "12" is left as is.
                strIndex = objServerGroupInfo.Index.PadLeft(2, "0"c)
                If objServerGroupInfo.IsDefault(myDefaultServerGroup) Then
                    strIndex += "*"
                Else
                    strIndex += Space(1)
                End If
                str = strIndex

            Case 2
                str = m_ParameterInfo.GetServerGroupInfoName(objServerGroupInfo)
            Case 3
                str = m_ParameterInfo.GetServerGroupInfoConnectSetting(objServerGroupInfo)
            Case Else
                str = ""
        End Select

        Return (str)
    End Function

#End Region

#Region "ListView初期表示時のデータをセット"
    ''' <summary>
    ''' Rebuilds every row from the working list, so any edit that changes more than one row (for
    ''' example a default change) goes through this method.
    ''' </summary>
    Public Sub DispListView()
        '### 20081031 始まり
        Me.Cursor = Cursors.WaitCursor
        ' The default is read again before the rows are built, so the "*" mark matches the current
        ' setting.
        myDefaultServerGroup = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.DefaultServerGroup

        With lstServerGroupInfo
            '###需要28804対応(既定サーバー)　2008.01.31 Add　START
            .BeginUpdate()
            '###需要28804対応(既定サーバー)　2008.01.31 Add　END
            .Items.Clear()

            ' With no sorter the rows stay in list order, which ChangeDefault depends on when it
            ' treats its loop counter as a row position.
            .ListViewItemSorter = Nothing

            For Each objServerGroupInfo As CServerGroupInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList
                Dim objListViewItem As ListViewItem

                '最初に番号とステータス以外をブランクで設定する(Itemを追加する）
                '### 20081026 変更後
                objListViewItem = .Items.Add(Me.GetItemData(objServerGroupInfo, 0), UCtlIconListAuth.GetImageIndex(objServerGroupInfo.EditFlag))
                '番号とステータス以外をブランクで設定する
                Dim intColumn As Integer
                ' Column 0 is the item text itself, so subitems start at column 1, and only
                ' visible columns get one. Subitem positions therefore shift left past each hidden
                ' column.
                For intColumn = 1 To m_ParameterInfo.ServerGroupInfoColumn.Count - 1
                    If m_ParameterInfo.ServerGroupInfoColumn(intColumn).ColumnVisible Then
                        objListViewItem.SubItems.Add(Me.GetItemData(objServerGroupInfo, m_ParameterInfo.ServerGroupInfoColumn(intColumn).ItemNo))
                    End If
                Next
                ' Stores the 0-based list position taken from the 1-based Index. Index "05" gives
                ' Tag 4, so Index must be numeric and match the entry's place in the list.
                objListViewItem.Tag = CInt(objServerGroupInfo.Index) - 1
            Next

            '###需要28804対応(既定サーバー)　2008.01.31 Add　START
            .EndUpdate()
            '###需要28804対応(既定サーバー)　2008.01.31 Add　END

            If .Items.Count > 0 Then
                ' Items.Clear above leaves nothing selected, so a non-empty list always comes back
                ' with its first row selected.
                If .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End If
        End With

        SetButtonsEnabled()
        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "ListView行表示"

    ''' <summary>
    ''' ListViewの内容を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        ' The row's Tag selects the object, so this only works on rows built by DispListView.
        Dim objServerGroupInfo As CServerGroupInfo = GetObject(GetObjectIndex(objListViewItem))

        objListViewItem.ImageIndex = UCtlIconListAuth.GetImageIndex(objServerGroupInfo.EditFlag)

        ' Subitem position advances only for visible columns, which mirrors the order in which
        ' DispListView added them. If column visibility changed since the rows were built, the
        ' positions would not line up.
        Dim intItemIndex As Integer = 0
        With objListViewItem.SubItems
            .Item(intItemIndex).Text = Me.GetItemData(objServerGroupInfo, 0)
            Dim intColumn As Integer
            For intColumn = 1 To m_ParameterInfo.ServerGroupInfoColumn.Count - 1
                If m_ParameterInfo.ServerGroupInfoColumn(intColumn).ColumnVisible Then
                    intItemIndex += 1
                    .Item(intItemIndex).Text = Me.GetItemData(objServerGroupInfo, m_ParameterInfo.ServerGroupInfoColumn(intColumn).ItemNo)
                End If
            Next
        End With

    End Sub

    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no selection; SetButtonsEnabled and GetSelectedRowStatus call
    ''' it only when at least one row is selected.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CServerGroupInfo
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return (Nothing)
        Else
            Return (GetObject(intObjectIndex))
        End If
    End Function

    ''' <summary>
    ''' intSelectedIndex is a position within SelectedItems, not within the list; the result is the
    ''' object's list position from the Tag.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstServerGroupInfo.SelectedItems.Count = 0 Then
            Return (-1)
        Else
            Return (GetObjectIndex(lstServerGroupInfo.SelectedItems(intSelectedIndex)))
        End If

    End Function

#End Region

#Region " ListView以外のコントロール操作 "

    '**********************************************
    '* Loadイベント
    '**********************************************
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'リストを表示
        DispListView()

        ' DispListView has already loaded the same value into myDefaultServerGroup; this keeps a
        ' separate snapshot of the default as it was when the view opened.
        With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
            myOriginalDefaultSubjectNo = .DefaultServerGroup
        End With

    End Sub
#End Region

#Region "ボタンの制御"
    ''' <summary>
    ''' Sets the button state by selection count: none disables all three; one enables edit and
    ''' decides the other two from that row; several disable edit and set-default and let
    ''' GetSelectedRowStatus decide delete.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim bolAllEdited, bolDeleted As Boolean

        Select Case lstServerGroupInfo.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)

            Case 1
                With SelectedObject(0)
                    SetEnabledEditButton(True)
                    ' This is overridden to False below when the row does not exist, so a
                    ' non-existent row can never be made the default.
                    SetEnabledDefaultSettingButton(Not .IsDefault(myDefaultServerGroup))
                    If .IsExist() Then
                        SetEnabledDeleteButton(True)
                    Else
                        SetEnabledDeleteButton(False)
                        SetEnabledDefaultSettingButton(False)
                    End If
                End With
            Case Else
                ' Only bolDeleted is used here. With two existing, undeleted rows, delete is
                ' enabled; if one of them is already deleted, or neither exists, it is disabled.
                GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                SetEnabledDeleteButton(Not bolDeleted)
                SetEnabledDefaultSettingButton(False)
                SetEnabledEditButton(False)
        End Select

    End Sub


    ''' <summary>
    ''' Each SetEnabled helper keeps the toolbar button, the context menu item and the main window's
    ''' Edit menu item in step.
    ''' </summary>
    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)


        btnSetDefault_AcsD.Enabled = bEnabled
        ctmDefaultSetting.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 選択されたデータの状態を調べる
    ''' </summary>
    ''' <param name="objDataExist"></param>
    ''' <param name="bolAllEdited"></param>
    ''' <param name="bolDeleted"></param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        ' intEditCount counts rows where IsEntry is true, intEntryCount counts rows where IsExist
        ' is true, and intDeletedCount counts rows where IsDeleted is true.
        Dim intEditCount, intEntryCount, intDeletedCount As Integer

        intEditCount = 0
        intEntryCount = 0
        intDeletedCount = 0
        For intLoop As Integer = 0 To lstServerGroupInfo.SelectedItems.Count - 1
            With SelectedObject(intLoop)
                If .IsEntry() Then intEditCount += 1
                If .IsExist() Then intEntryCount += 1
                If .IsDeleted() Then intDeletedCount += 1
            End With
        Next

        If intEntryCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        If intEditCount = lstServerGroupInfo.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' bolDeleted is True when none of the selected rows exists, or when at least one is
        ' deleted. For example, 3 existing rows with 1 deleted gives True, and 2 existing rows
        ' with none deleted gives False.
        If intEntryCount > 0 Then
            If intDeletedCount > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        Else
            bolDeleted = True
        End If
    End Sub

    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled

        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

    End Sub

    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        btnDelete_AcsD.Enabled = blnEnabled

        ctmDelete.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' Goes through the Edit button, and PerformClick raises Click only when that button is
    ''' enabled, so a double click on a multi-row or empty selection does nothing.
    ''' </summary>
    Private Sub lstServerGroupInfo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub


    Private Sub lstServerGroupInfo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        '選択変更時の処理を行う
        SetButtonsEnabled()
    End Sub

    Private Sub lstServerGroupInfo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '選択変更時の処理を行う
        SetButtonsEnabled()
    End Sub
#End Region

#Region "ContextMenuのClick"

    ''' <summary>
    ''' Each context menu item just clicks its button, so the button's enabled state also limits the
    ''' menu action.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        '"編集"ボタンと同じ機能
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        '"削除"ボタンと同じ機能
        btnDelete_AcsD.PerformClick()

    End Sub

#Region "ctmDefaultSetting_Click(ContextMenu  既定の設定"

    Private Sub ctmDefaultSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        '"既定に設定"ボタンと同じ機能
        btnSetDefault_AcsD.PerformClick()
    End Sub

#End Region


#End Region

#Region "Delete処理開始"
    ' 需要No.10392【流用】 2007/09/26 add start
#Region "btnDelete_Click(Deleteボタン）"

    ''' <summary>
    ''' Runs only after the user confirms; each selected row is then flagged rather than removed, so
    ''' the list keeps its length and the row-to-Tag mapping stays valid.
    ''' </summary>
    Private Sub btnDelete_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_AcsD.Click

        ' 需要No.10392【流用】 2007/09/26 add end
        If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
            '　選択されている　複数列を処理する

            For intListIndex As Integer = 0 To lstServerGroupInfo.SelectedItems.Count - 1

                With SelectedObject(intListIndex)
                    ' Stored rows (Modified, Registered) become Deleted, and rows added in this
                    ' session (Appended) return to NotRegistered. Any other flag is left as it is.
                    Select Case .EditFlag
                        Case EEditFlag.Modified, EEditFlag.Registered
                            'オリジナルまたはオリジナルを編集した場合は"削除"にする
                            .EditFlag = EEditFlag.Deleted
                        Case EEditFlag.Appended
                            ' 追加の場合は"データ無し"に戻す
                            .EditFlag = EEditFlag.NotRegistered
                    End Select

                    '##### 20081022 Add start #####
                    If .IsDefault(myDefaultServerGroup) Then
                        ChangeDefault()
                    End If
                    '#### 20081207 Add for 26166 start #####
                    .SetDefault()
                    ' Only this row is redrawn here; ChangeDefault redraws the rows it touches
                    ' itself.
                    DispListViewItem(lstServerGroupInfo.SelectedItems(intListIndex))
                End With
            Next
            '### 20081022 追加終了

            SetButtonsEnabled()

            ' The return value is not used; the call only puts rows back to their DeviceDataB02
            ' state when their flags already match it.
            RollbackOrijin()

            lstServerGroupInfo.Focus()
            ' Refreshes the device tree once, after all selected rows have been handled.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End If
    End Sub
#End Region
#End Region

#Region "編集イベント"

#Region "btnEdit_Click(編集）"


    ''' <summary>
    ''' Reads the entry at the same position in the DeviceDataB02 list, which DialogToObject
    ''' compares edits against.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CServerGroupInfo
        Return (m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(intIndex))
    End Function

    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' Position 0 of the selection. The Edit button is only enabled for exactly one selected
        ' row, so this is that row's list position.
        Dim intIndex As Integer = SelectedObjectIndex(0)

        Dim fEditServerGroupInfo As New FEditServerGroup(m_ParameterInfo, m_DeviceInfo)
        With fEditServerGroupInfo
            ' The dialog works on the object returned by Copy, not on the list entry itself, and
            ' only an OK result is written back through DialogToObject.
            .EditServerGroupInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(intIndex).Copy


            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                'ListViewには既存表示がある
                Dim objServerGroupInfo As CServerGroupInfo = .EditServerGroupInfo
                DialogToObject(objServerGroupInfo, intIndex)
                .EditServerGroupInfo = objServerGroupInfo
                '1.編集に関わらず既定ユーザー設定値と同じであった場合は、登録がない場合
                Dim indexs As Integer = CInt(myDefaultServerGroup) - 1
                Dim index As Integer
                If indexs < 0 Then
                    index = 0
                Else
                    index = indexs
                End If
                ' Or evaluates both sides, so GetObject runs even when indexs is negative.
                ' Clamping index to 0 keeps that call in range, and a default of "0" still leads
                ' to ChangeDefault.
                If Not Me.GetObject(index).IsEntry() Or indexs < 0 Then
                    '既定ユーザー設定値を変更する
                    ChangeDefault()
                End If
                DispListViewItem(lstServerGroupInfo.SelectedItems(0))
            End If
        End With


        '=== T20080225-055　Add-S ===
        ''ボタンの制御
        SetButtonsEnabled()

        ' Disposed on both OK and Cancel, after the result has been read.
        fEditServerGroupInfo.Dispose()
        fEditServerGroupInfo = Nothing

        '=== T20080225-055　Add-S ===
        RollbackOrijin()
        '=== T20080225-055　Add-S ===

        lstServerGroupInfo.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Makes the first row in list order that is an entry the default, then redraws that row and
    ''' row 0. For example, with rows 0 and 1 not entries and row 2 an entry, the default becomes
    ''' row 2's Index. If there are no entries, the default falls back to "1".
    ''' </summary>
    Private Sub ChangeDefault()
        Dim intRowCount As Integer = 0

        For Each objServerGroupInfo As CServerGroupInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList
            If objServerGroupInfo.IsEntry() Then
                m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.DefaultServerGroup = objServerGroupInfo.Index
                myDefaultServerGroup = objServerGroupInfo.Index
                'ListViewの更新
                DispListViewItem(lstServerGroupInfo.Items(intRowCount))
                DispListViewItem(lstServerGroupInfo.Items(0))
                Exit Sub
            End If
            intRowCount += 1
        Next
        m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.DefaultServerGroup = "1"
        myDefaultServerGroup = "1"
    End Sub

    ''' <summary>
    ''' Dialogで入力されたデータをオブジェクトにセットする
    ''' </summary>
    ''' <param name="objServerGeoupInfo"></param>
    ''' <remarks></remarks>
    Private Sub DialogToObject(ByRef objServerGeoupInfo As CServerGroupInfo, ByVal intObjectIndex As Integer)
        ' If the edited object equals its DeviceDataB02 entry, it gets back that entry's original
        ' flag; otherwise its flag is remapped below.
        Dim intFlag As EEditFlag
        intFlag = GetOriginalInfo(intObjectIndex).EditFlag
        If objServerGeoupInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
            objServerGeoupInfo.EditFlag = intFlag

        Else
            ' Only originals flagged Registered or NotRegistered are remapped. Any other
            ' flag keeps what the dialog set.
            Select Case intFlag
                Case (EEditFlag.Registered)
                    objServerGeoupInfo.EditFlag = EEditFlag.Modified
                    objServerGeoupInfo.IsEntryInfo = True
                Case EEditFlag.NotRegistered
                    objServerGeoupInfo.EditFlag = EEditFlag.Appended
                    objServerGeoupInfo.IsEntryInfo = True
                Case Else
                    'ここは来ないはず
            End Select
        End If
        ' Writes through the default property, which replaces the object in the working list at
        ' this position.
        Me.GetObject(intObjectIndex) = objServerGeoupInfo

    End Sub

    ''' <summary>
    ''' Default property that reads or writes the working ServerGroupInfoList by 0-based position;
    ''' Tag values from DispListView are used as this index.
    ''' </summary>
    Default Friend Property GetObject(ByVal intObjectIndex As Integer) As CServerGroupInfo
        Get
            Return (m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(intObjectIndex))
        End Get
        Set(ByVal Value As CServerGroupInfo)
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' When the lists differ, the first loop returns True at the first row whose EditFlag or
    ''' IsEntry differs from DeviceDataB02. Only if every flag matches does the second loop replace
    ''' each differing row with a Copy of its DeviceDataB02 row. In that case, and when the lists
    ''' are equal, the function returns False.
    ''' </summary>
    Private Function RollbackOrijin() As Boolean


        If Not m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList) Then
            For intRow As Integer = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Count - 1

                With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                    If Not .ServerGroupInfoList.Item(intRow).EditFlag.Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Item(intRow).EditFlag) Then
                        Return True
                    End If
                    If Not .ServerGroupInfoList.Item(intRow).IsEntry.Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Item(intRow).IsEntry) Then
                        Return True
                    End If
                End With
            Next

            For intRow1 As Integer = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Count - 1

                With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                    If Not .ServerGroupInfoList.Item(intRow1).Equals(Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Item(intRow1)) Then
                        .ServerGroupInfoList.Item(intRow1) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Item(intRow1).Copy
                    End If
                End With
            Next
        Else

            Return False
        End If

    End Function

#End Region


#Region "ContextMenu「既定に設定」Clickイベント"

    Private Sub btnSetDefault_Acsd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefault_AcsD.Click

        ' This is the ListView row position, kept so the same row can be selected again after
        ' DispListView rebuilds the list.
        Dim orignDefault As Integer = lstServerGroupInfo.SelectedIndices(0)
        ' orginSetting is the DeviceDataB02 setting and objGroupSetting the working one; changes
        ' are made to the working setting only.
        Dim orginSetting As CServerGroupSetting = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting
        'Rollback用に新規サーバー設定情報をバッファリング

        Dim objGroupSetting As CServerGroupSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting


        ' The number is read from the selected row's group Index, whatever the column layout.
        ' CInt reads "03" as 3, and ToString gives "3".
        objGroupSetting.DefaultServerGroup = CInt(SelectedObject(0).Index).ToString

        ' Plain string comparison against the DeviceDataB02 default decides whether the default
        ' counts as changed.
        If objGroupSetting.DefaultServerGroup.Equals(orginSetting.DefaultServerGroup) Then
            objGroupSetting.DefaultServerModifyFlag = False
        Else
            objGroupSetting.DefaultServerModifyFlag = True
        End If

        SetServerSettingListEditFlag(objGroupSetting, orginSetting)

        ' The whole list is rebuilt because the "*" mark can move between two rows and
        ' SetServerSettingListEditFlag may have changed several flags.
        DispListView()
        lstServerGroupInfo.SelectedItems.Clear()
        lstServerGroupInfo.Items(orignDefault).Selected = True
        SetButtonsEnabled()
        lstServerGroupInfo.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' For example, an original default of 1 and a new default of 3 give row indices 0 and 2.
    ''' Registered rows 0 and 2 become Modified, and any other Modified row equal to its original
    ''' goes back to Registered.
    ''' </summary>
    Private Sub SetServerSettingListEditFlag(ByVal objServerSetting As CServerGroupSetting, ByVal objOriginalServerSetting As CServerGroupSetting)
        Dim orginEditIndex As Integer = objOriginalServerSetting.DefaultServerGroupNumber - 1
        Dim newEditIndex As Integer = objServerSetting.DefaultServerGroupNumber - 1
        For lineNo As Integer = 0 To objServerSetting.ServerGroupInfoList.Count - 1
            With objServerSetting
                With .ServerGroupInfoList.Item(lineNo)
                    Select Case .EditFlag
                        ' A Registered row turns Modified only when it is the old or new
                        ' default row and the default actually moved.
                        Case EEditFlag.Registered
                            If lineNo = newEditIndex Or lineNo = orginEditIndex Then
                                If orginEditIndex <> newEditIndex Then
                                    .EditFlag = EEditFlag.Modified
                                End If
                            End If

                        ' A Modified row equal to its original becomes Registered. When
                        ' the default is unchanged this applies to any such row; otherwise only to
                        ' rows other than the old and new default.
                        Case EEditFlag.Modified
                            If newEditIndex = orginEditIndex Then
                                If objServerSetting.ServerGroupInfoList.Item(lineNo).Equals(objOriginalServerSetting.ServerGroupInfoList.Item(lineNo)) Then
                                    .EditFlag = EEditFlag.Registered
                                End If
                            Else
                                If lineNo <> newEditIndex And lineNo <> orginEditIndex Then
                                    If objServerSetting.ServerGroupInfoList.Item(lineNo).Equals(objOriginalServerSetting.ServerGroupInfoList.Item(lineNo)) Then
                                        .EditFlag = EEditFlag.Registered
                                    End If
                                End If
                            End If

                    End Select
                End With
            End With
        Next
    End Sub

#End Region

#End Region

End Class
End Namespace
