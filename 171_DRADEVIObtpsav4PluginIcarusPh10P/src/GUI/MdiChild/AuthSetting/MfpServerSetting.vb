' Shows the authentication servers held in the device's ServerSetting in a ListView and lets the
' user edit, delete, or mark a server as default or alternate. Each row's Tag holds the zero-based
' position of its entry in AuthenticationServerInfoList, and GetObject, SelectedObject and
' DispListViewItem all resolve rows through it, so rows are built in list order with no sorter.
' The working settings live in m_DeviceInfo.DeviceData and are compared against the DeviceDataB02
' copy, treated here as the original, to set each entry's EditFlag and the default and alternate
' modify flags. The fields myDefaultNumber and myAlternateServerNumber cache the numbers that
' GetItemData and SetButtonsEnabled compare against; DispListView and UpdateMyList reload them,
' and ChangeDefault and ChangeAlternateServer reassign them. Once a delete, edit, default or
' alternate action is carried out, it redraws rows, recomputes button states, calls RollbackOrijin
' and updates the tree held by m_ParameterInfo.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine

Namespace GUI.MdiChild.AuthSetting
Public Class MfpServerSetting
    '-------------------------------------------------------------------------------
    ' 列挙型
    '-------------------------------------------------------------------------------
    Private Const IMAGE_INDEX_REGISTED = 0          ' undeleted and registered
    Private Const IMAGE_INDEX_DELETE = 1            ' deleted
    Private Const IMAGE_INDEX_NO_ENTRY = 2          ' no entry

    '-------------------------------------------------------------------------------
    ' データメンバーの宣言
    '-------------------------------------------------------------------------------
    Private myDefaultNumber As String               'Default
    ''' <summary>
    ''' Alternate server number from AlternativeServerSelect, or "-1" whenever the
    ''' alternative-server setting is not enabled; passed to IsAlternateServer and compared with
    ''' Index strings in ChangeDefault.
    ''' </summary>
    Private myAlternateServerNumber As String       '代替番号
    ''' <summary>
    ''' Count of entries whose IsEntry is true; reset and rebuilt on every GetServerCount call, so
    ''' it is only current right after that call.
    ''' </summary>
    Private myTotalServerCounter As Integer = 0     ' Entryのサーバー総数

    ''' <summary>
    ''' Built in myInit with the title from m_ParameterInfo; the delete handler uses it for the
    ''' Yes/No confirmation.
    ''' </summary>
    Private myMessageBox As CMessageBox
    Private myDefineItem As New CDefineItem
    Private myTempAlternateServer As Integer = -1

    '-------------------------------------------------------------------------------
    ' コンストラクタ
    '-------------------------------------------------------------------------------
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        ' InitializeComponent has to run first because myInit styles and wires controls that it
        ' creates.
        myInit()
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: 初期化処理
    '
    ' 引数:
    '
    ' 戻り値:
    ' 
    ' 機能説明: メンバー変数と画面パーツを初期化する
    '
    Private Sub myInit()
        ' The message box needs m_ParameterInfo, which the base constructor receives, so this runs
        ' only after MyBase.New.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        ' メンバー変数を初期化する
        CFormUtility.SetControlStyle(Me, ToolTip1)
        ' メニュー・ヘルプシステムの言語を設定
        CFormUtility.SetResourceContext(Me, EditContextMenu)
        ' 画面パーツの初期化
        InitControl()

        ' Both of these bodies are empty; the list view setup below does the real work.
        InitCombo()

        InitListView()

        ' Any mouse or key action in the list can change the selection, so these handlers
        ' recompute the button states; a double-click goes through the edit button.
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: 画面パーツの初期化
    '
    ' 引数:
    '
    ' 戻り値:
    ' 
    ' 機能説明: 対象のコントロールを設定する
    '           (コントロールは左から右、上から下の順序で、Tagは1から付ける)
    '
    Private Sub InitControl()
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: コンボボックスの初期化
    '
    ' 引数:
    '
    ' 戻り値:
    ' 
    ' 機能説明:
    '
    Private Sub InitCombo()
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: リストビューの初期化
    '
    ' 引数:
    '
    ' 戻り値:
    ' 
    ' 機能説明:
    '
    Private Sub InitListView()
        ' Applies the shared list style using the context menu and the icon list, so rows can show
        ' the images chosen by UCtlIconListAuth.GetImageIndex.
        CFormUtility.SetListViewStyle(Me.lstTitle,
                                      Me.EditContextMenu, Me.ctlIconList.Items, True)
        ' Columns come from DomainNameListColumn; DispListView and DispListViewItem walk the same
        ' list, so the visible columns here must match the subitems they add.
        CAuthServerSetting.ResetListColumns(m_ParameterInfo.DomainNameListColumn, Me.lstTitle)
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: リストビューの表示項目名称設定
    '
    ' 引数: objAuthenticationServerInfo : 認証サーバー情報
    '       intItemNo   : 項目NO
    '
    ' 戻り値: String    : アイテムデータ
    '
    ' 機能説明:
    '
    Private Function GetItemData(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, _
                                 ByVal intItemNo As Integer) As String
        ' Builds one cell's text for a server entry; intItemNo is the ItemNo of a
        ' DomainNameListColumn entry, and 0 is always used for the first column.
        Dim strItemData As String

        ' Item 0 is the edit status text, 1 the padded index with a default or alternate mark, 2
        ' the server name, 3 the server type; any other number gives an empty cell.
        Select Case intItemNo
            Case 0                          '編集状態
                strItemData = m_ParameterInfo.GetStatusMessage(objAuthenticationServerInfo.EditFlag)
            Case 1                          'インデックス番号
                ' Index "7" becomes "07"; an Index already two or more characters long is left as
                ' it is.
                strItemData = objAuthenticationServerInfo.Index.PadLeft(2, "0"c)
                ' Marks go only to rows with an entry: "*" for the default, "**" for the alternate
                ' when the alternative setting is enabled, otherwise one space. For example a
                ' default entry with Index "3" shows "03*", an alternate with Index "5" shows
                ' "05**". The default test comes first, so a row matching both gets "*".
                If objAuthenticationServerInfo.IsDefault(myDefaultNumber) Or objAuthenticationServerInfo.IsAlternateServer(myAlternateServerNumber) Then
                    If objAuthenticationServerInfo.IsEntry() Then
                        If objAuthenticationServerInfo.IsDefault(myDefaultNumber) Then
                            strItemData = strItemData + "*"
                        ElseIf objAuthenticationServerInfo.IsAlternateServer(myAlternateServerNumber) Then
                            ' The alternate mark depends on the live IsEnable flag as well as on
                            ' the cached number, so turning the feature off hides "**" at the next
                            ' redraw.
                            If m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable() Then
                                strItemData = strItemData + "**"
                            Else
                                strItemData = strItemData + Space(1)
                            End If
                        End If
                    Else
                        strItemData = strItemData + Space(1)
                    End If
                Else
                    strItemData = strItemData + Space(1)
                End If
            Case 2
                strItemData = m_ParameterInfo.GetServerName(objAuthenticationServerInfo)
            Case 3
                strItemData = m_ParameterInfo.GetServerTypeName(objAuthenticationServerInfo)
            Case Else
                strItemData = ""
        End Select

        Return strItemData
    End Function

    '-------------------------------------------------------------------------------
    ' 機能: 有効設定パネルの表示切替
    '
    ' 引数:
    '
    ' 戻り値:
    ' 
    ' 機能説明:
    '
    Private Sub DispCheckList()
        ' The enable-setting panel is shown only when DoUserSetting returns True for the current
        ' AuthSetting.
        pnlEnableSetting.Visible = m_ParameterInfo.DoUserSetting(m_DeviceInfo.DeviceData.Authentication.AuthSetting)
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: 機能制限の取得
    '
    ' 引数:
    '
    ' 戻り値:
    ' 
    ' 機能説明:
    '
    Private Sub GetCheckList()
        Dim myFunctionLimit As CFunctionLimit = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit
        myFunctionLimit = Nothing
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: リストビューを表示する(ヘッダ表示→リストビュー表示)
    '
    ' 引数:
    '
    ' 戻り値:
    ' 
    ' 機能説明:
    '
    Private Sub DispListView()
        ' The default and alternate numbers are reloaded before any row is built, because
        ' GetItemData and SetButtonsEnabled compare against them.
        Me.Cursor = Cursors.WaitCursor
        myDefaultNumber = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer
        ' With the alternative setting off, "-1" is cached instead of AlternativeServerSelect, so
        ' no row is treated as the alternate while it stays off.
        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable Then
            myAlternateServerNumber = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect
        Else
            myAlternateServerNumber = "-1"
        End If

        With lstTitle
            .BeginUpdate()                                  ' 表示を止める
            .Items.Clear()                                  ' 一覧を初期化する
            ' No sorter is kept: ChangeDefault, ChangeAlternateServer and UpdateMyList address
            ' rows by list position, which only holds while rows stay in list order.
            .ListViewItemSorter = Nothing

            Dim objListViewitem As ListViewItem
            Dim objAuthenticationServerInfo As CAuthenticationServerInfo

            For Each objAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
                ' The item text is the edit status (item 0), and the row icon is chosen per entry
                ' by UCtlIconListAuth.GetImageIndex.
                objListViewitem = .Items.Add(GetItemData(objAuthenticationServerInfo, 0), UCtlIconListAuth.GetImageIndex(objAuthenticationServerInfo))

                With objListViewitem
                    ' Starts at 1 because column 0 is always the status text above; hidden columns
                    ' add no subitem, so subitem positions count only visible columns.
                    For m As Integer = 1 To m_ParameterInfo.DomainNameListColumn.Count - 1
                        If m_ParameterInfo.DomainNameListColumn(m).ColumnVisible Then
                            .SubItems.Add(GetItemData(objAuthenticationServerInfo, m_ParameterInfo.DomainNameListColumn(m).ItemNo))
                        End If
                    Next
                    ' Index "5" gives Tag 4, the position GetObject uses in
                    ' AuthenticationServerInfoList, so an entry's Index is expected to be its
                    ' position plus one.
                    .Tag = CType(objAuthenticationServerInfo.Index, Integer) - 1
                End With
            Next

            .EndUpdate()                                    ' 表示を許す
            ' After the clear nothing stays selected, so the first row is selected here to give
            ' the buttons a row to work on.
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End If
        End With

        ' Button states depend on the selection just made and on the freshly cached numbers, so
        ' they are set only after the list is rebuilt.
        SetButtonsEnabled()
        Me.Cursor = Cursors.Default
    End Sub


    '-------------------------------------------------------------------------------
    ' 機能: リストビューアイテムを再表示する
    '
    ' 引数: objListViewitem
    '       .Tag を参照してデータを更新する
    '
    ' 戻り値:
    ' 
    ' 機能説明:
    ' 
    Public Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Redraws one existing row in place from the entry its Tag points to, without rebuilding
        ' the list.
        Dim objAuthenticationServerInfo As CAuthenticationServerInfo = Me.GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = UCtlIconListAuth.GetImageIndex(objAuthenticationServerInfo)
            With .SubItems
                ' n tracks the subitem slot: 0 is the status cell, and it advances only for
                ' visible columns, matching the order DispListView added them. With column 2
                ' hidden, column 1 fills slot 1 and column 3 fills slot 2.
                Dim n As Integer = 0
                .Item(n).Text = GetItemData(objAuthenticationServerInfo, 0)
                For m As Integer = 1 To m_ParameterInfo.DomainNameListColumn.Count - 1
                    If m_ParameterInfo.DomainNameListColumn(m).ColumnVisible Then
                        n = n + 1
                        .Item(n).Text = GetItemData(objAuthenticationServerInfo, m_ParameterInfo.DomainNameListColumn(m).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: オブジェクト(CAuthenticationServerInfo)に直接アクセスする
    '
    ' 引数: intObjectIndex オブジェクトのインデックス
    '
    ' 戻り値: 
    ' 
    ' 機能説明:
    '
    Private Property [GetObject](ByVal intObjectIndex As Integer) As CAuthenticationServerInfo
        Get
          ' Reads and writes the entry at a zero-based position in the working list; the setter
          ' replaces the whole entry in that slot.
          Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex)
        End Get
        Set(ByVal Value As CAuthenticationServerInfo)
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex) = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' 機能: オブジェクトのIndexを取得する
    '
    ' 引数: objListViewItem
    '
    ' 戻り値: オブジェクトのコレクション内のindex
    ' 
    ' 機能説明:
    '
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' The Tag was stored as Index minus one in DispListView.
        Return CType(intListViewItem.Tag, Integer)
    End Function

    '-------------------------------------------------------------------------------
    ' 機能: 選択されているオブジェクト
    '
    ' 引数:
    '
    ' 戻り値: CAuthenticationServerInfo
    ' 
    ' 機能説明:
    '
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CAuthenticationServerInfo
        Dim objectIndex As Integer = SelectedObjectIndex(intSelectedIndex)

        ' No selection gives -1, which is turned into Nothing here instead of indexing the list.
        If objectIndex < 0 Then
            Return Nothing
        Else
            Return Me.GetObject(objectIndex)
        End If
    End Function

    '-------------------------------------------------------------------------------
    ' 機能: 選択されているオブジェクトのIndex
    '
    ' 引数:
    '
    ' 戻り値: オブジェクトのコレクション内のindex
    ' 
    ' 機能説明:
    '
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' intSelectedIndex counts within the selected rows, not within all rows; for example 1
        ' means the second selected row.
        If lstTitle.SelectedItems.Count = 0 Then
            Return -1
        Else
            Return GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
        End If
    End Function

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    Private Sub MfpTitleSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'リストビューを表示する
        DispListView()
        ' The list is built first so the selection and button states exist, then the
        ' enable-setting panel is shown or hidden.
        DispCheckList()
    End Sub

    Public Sub SetButtonsEnabled()
        '選択されている行の状態を判断する
        Select Case lstTitle.SelectedItems.Count
            Case 0                          '何も選択されていない
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)
                SetEnabledAlternateServerSettingButton(False)
            Case 1                          '1つだけ選択されている
                ' With one row selected there is always a selected item, so SelectedObject(0)
                ' returns an entry here.
                Dim objAuthenticationServerInfo As CAuthenticationServerInfo = SelectedObject(0)

                SetEnabledEditButton(True)
                ' Only an entry that is neither the current default nor the alternate can become
                ' the default; the alternate button uses the same test further down.
                SetEnabledDefaultSettingButton(Not objAuthenticationServerInfo.IsDefault(myDefaultNumber) And Not objAuthenticationServerInfo.IsAlternateServer(myAlternateServerNumber) And objAuthenticationServerInfo.IsEntry())
                ' Delete is offered only for a row whose IsExist is True.
                If objAuthenticationServerInfo.IsExist Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                End If
                SetEnabledAlternateServerSettingButton(Not objAuthenticationServerInfo.IsDefault(myDefaultNumber) And Not objAuthenticationServerInfo.IsAlternateServer(myAlternateServerNumber) And objAuthenticationServerInfo.IsEntry())
            Case Else                       '複数行選択されている
                Dim objDataExist As CParameterInfo.DataExistStatus, bolAllEdited As Boolean, bolDeleted As Boolean
                ' Across several rows only delete can be offered, and it is refused when
                ' GetSelectedRowStatus reports any deleted row or no existing row.
                GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                SetEnabledDeleteButton(Not bolDeleted)
                SetEnabledEditButton(False)
                SetEnabledDefaultSettingButton(False)
                SetEnabledAlternateServerSettingButton(False)
        End Select
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: 選択行に対するオブジェクトの状態を調べる
    '
    ' 引数: objDataExist           : データの有無
    '       bolAllEdited          : すべての行が編集中かを返す
    '       bolDeleted            : 1件でも行が削除されていればtrue
    '
    ' 戻り値:
    '
    ' 機能説明:
    '
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        ' Counts selected rows that have an entry, that exist, and that are deleted;
        ' intCountEmptyRow counts IsEntry rows despite its name.
        Dim i As Integer, intCountEmptyRow As Integer = 0, intCountDataExist As Integer = 0, intCountDeleted As Integer = 0

        For i = 0 To lstTitle.SelectedItems.Count - 1
            Dim objUserPreferenceItem As CAuthenticationServerInfo = SelectedObject(i)

            If objUserPreferenceItem.IsEntry Then
                intCountEmptyRow += 1
            End If
            If objUserPreferenceItem.IsExist Then
                intCountDataExist += 1
            End If
            If objUserPreferenceItem.IsDeleted Then
                intCountDeleted += 1
            End If
        Next

        ' NoEntryData means none of the selected rows exists.
        If intCountDataExist = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' bolAllEdited is True only when every selected row has IsEntry set.
        If intCountEmptyRow = lstTitle.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' For example 3 selected rows with 2 existing and 1 deleted give bolDeleted True, and so
        ' do 3 rows of which none exists.
        If intCountDataExist > 0 Then
            If intCountDeleted > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        Else
            bolDeleted = True                ' データが1件もなければTrue(すべて削除+この表現がおかしい)
        End If
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: 編集ボタンの使用許可／不許可
    '
    ' 引数: blnEnabled : True で使用を許可
    '
    ' 戻り値:
    '
    ' 機能説明:
    '
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each SetEnabled method keeps three controls in step: the button, the matching context
        ' menu item, and the matching menu item on m_ParameterInfo.FDeviceView.
        Me.btnEdit_AcsD.Enabled = blnEnabled                        '編集ボタン
        Me.ctmEdit.Enabled = blnEnabled                             '編集メニュー
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled  '編集メニュー
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: 消去ボタンの使用許可／不許可
    '
    ' 引数: blnEnabled : True で使用を許可
    '
    ' 戻り値:
    '
    ' 機能説明:
    '
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能: 既定ボタンの使用許可／不許可
    '
    ' 引数: blnEnabled : True で使用を許可
    '
    ' 戻り値:
    '
    ' 機能説明:
    '
    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        Me.btnDefaultSetting_Acs.Enabled = bEnabled
        Me.ctmDefaultSetting.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledAlternateServerSettingButton(ByVal bEnabled As Boolean)
        ' The alternate button and menu item are forced off whenever the alternative-server
        ' setting is not enabled, whatever the caller asks.
        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable Then
            Me.btnAlternateServerSetting_Acs.Enabled = bEnabled
            Me.ctmAlternateServerSetting.Enabled = bEnabled
        Else
            Me.btnAlternateServerSetting_Acs.Enabled = False
            Me.ctmAlternateServerSetting.Enabled = False
        End If

        ' This refreshes the cached alternate number and redraws its row, so every
        ' SetButtonsEnabled call also does so.
        UpdateMyList()
    End Sub

    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The edit handler runs through the button, so a double-click follows the same path as the
        ' button and the context menu; button states are recomputed afterwards.
        Me.btnEdit_AcsD.PerformClick()

        SetButtonsEnabled()
    End Sub


    Private Function GetServerCount() As Integer
        ' The counter is reset first so repeated calls do not add to an earlier total.
        myTotalServerCounter = 0
        ' Get the Count of Servers that are enter into printer
        For Each objAuthenticationServerInfo As CAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
            With objAuthenticationServerInfo
                If .IsEntry = True Then
                    myTotalServerCounter = myTotalServerCounter + 1
                End If
            End With
        Next

        ' Used by ChangeDefault to tell whether the alternate is the only entry left.
        Return myTotalServerCounter

    End Function

    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Key and mouse-up both follow a possible selection change, so both only recompute button
        ' states.
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Each context menu item forwards to its button so both share one handler.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmDefaultSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        btnDefaultSetting_Acs.PerformClick()
    End Sub

    Private Sub ctmAlternateServerSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAlternateServerSetting.Click
        btnAlternateServerSetting_Acs.PerformClick()
    End Sub

    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Nothing changes unless the user confirms; each selected row is then processed in
        ' selection order.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
            Dim i As Integer
            For i = 0 To lstTitle.SelectedItems.Count - 1
                Dim objAuthenticationServerInfo As CAuthenticationServerInfo = SelectedObject(i)

                ' Existing rows become Deleted, and rows added in this session become
                ' NotRegistered. Rows already Deleted or NotRegistered keep their flag, so deleting
                ' them again changes nothing.
                Select Case objAuthenticationServerInfo.EditFlag
                    Case EEditFlag.Modified, EEditFlag.Registered
                        objAuthenticationServerInfo.EditFlag = EEditFlag.Deleted
                    Case EEditFlag.Appended
                        objAuthenticationServerInfo.EditFlag = EEditFlag.NotRegistered
                    Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                        objAuthenticationServerInfo.EditFlag = EEditFlag.NotRegistered
                End Select

                ' Deleting the default first moves the default to another entry; this runs before
                ' the alternate check, so ChangeAlternateServer below already excludes the new
                ' default.
                If objAuthenticationServerInfo.IsDefault(myDefaultNumber) Then
                    ChangeDefault()
                End If

                ' Deleting the alternate moves it to the first remaining entry that is not the
                ' default, or to "-1" when none is left.
                If objAuthenticationServerInfo.IsAlternateServer(myAlternateServerNumber) Then
                    ChangeAlternateServer()
                End If

                ' SetDefault is called on every deleted row after the flag change and the default
                ' and alternate moves.
                objAuthenticationServerInfo.SetDefault()

                ' When the deleted entry is the one the AuthDataSearch or PrintEasyAuthentication
                ' settings sync with, those parts of the tree are refreshed through
                ' m_ParameterInfo.
                If (objAuthenticationServerInfo.Index = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthDataSearch.ServerSetting.SynchronizedServer) Then
                    Me.m_ParameterInfo.UpDateAuthLdapServerSettingTree()
                End If

                If (objAuthenticationServerInfo.Index = m_DeviceInfo.DeviceData.Authentication.AuthSetting.PrintEasyAuthentication.ServerSetting.SynchronizedServer) Then
                    Me.m_ParameterInfo.UpDatePrintEasyAuthentication()
                End If

                ' The row at the same selection position is redrawn; selection order is unchanged
                ' inside the loop, so it is the row just processed.
                DispListViewItem(lstTitle.SelectedItems.Item(i))    'リストビューの行を再表示する
            Next

            ' Button states and the LDAP and PrintEasyAuthentication enable states are recomputed
            ' once after all rows, since a delete can change which entries exist.
            SetButtonsEnabled()

            m_ParameterInfo.SetEnabledAuthLdapServerSettingTree()
            m_ParameterInfo.SetEnabledPrintEasyAuthentication()

            ' Edits whose flags all match the original are copied back from DeviceDataB02 before
            ' the tree is updated.
            RollbackOrijin()
            lstTitle.Focus()                         'フォーカスをセット
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)   '第二引数を「True」にすることでエラー層のみ更新
        End If
    End Sub

    ''' <summary>
    ''' The first entry in list order becomes the default, and the loop stops there unless that entry
    ''' is the alternate and two or more entries exist, in which case the next entry is taken. If that
    ''' entry is the alternate and fewer than two entries exist, the alternate moves to "2" and this
    ''' entry becomes the default. If the list has no entry at all, the default falls back to "1".
    ''' </summary>
    Private Sub ChangeDefault()
        ' intRawIndex follows the list position, which is also the row position, so the new
        ' default's row can be redrawn.
        Dim intRawIndex As Integer = 0

        ' 必ずデフォルトの設定をする必要がある。
        Dim objAuthenticationServerInfo As CAuthenticationServerInfo
        For Each objAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
            With objAuthenticationServerInfo
                If .IsEntry = True Then
                    ' The alternate is skipped so the default and the alternate never share a
                    ' number while another entry exists.
                    If Not (myAlternateServerNumber.Equals(.Index)) Then
                        m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = .Index
                        myDefaultNumber = .Index
                    Else
                        ' GetServerCount below 2 means this alternate is the only entry, so it
                        ' becomes the default and the alternate number is set to the fixed value
                        ' "2".
                        If Me.GetServerCount < 2 Then
                            Me.myAlternateServerNumber = "2"
                            m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect = "2"
                            m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = .Index
                            myDefaultNumber = .Index
                        Else
                            ' The increment is done here because Continue For skips the shared
                            ' increment below.
                            intRawIndex = intRawIndex + 1
                            Continue For
                        End If
                    End If
                    ' Only the new default's row is redrawn here; callers redraw the row that lost
                    ' the default.
                    DispListViewItem(lstTitle.Items(intRawIndex))
                    Exit Sub
                End If

                intRawIndex = intRawIndex + 1

            End With
        Next
        ' Reached only when the loop finds no entry to use; the default falls back to "1" and no
        ' row is redrawn.
        m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = "1"
        myDefaultNumber = "1"

    End Sub

    ''' <summary>
    ''' Makes the first entry in list order that is not the current default the alternate and
    ''' redraws its row; with none, the alternate becomes "-1". For example, entries "2" and "4"
    ''' with default "2" make "4" the alternate.
    ''' </summary>
    Private Sub ChangeAlternateServer()
        Dim intRawIndex As Integer = 0

        Dim objAuthenticationServerInfo As CAuthenticationServerInfo
        For Each objAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
            With objAuthenticationServerInfo
                If .IsEntry = True Then
                    ' myDefaultNumber is compared as a string, so "2" and "02" would not match.
                    If Not (myDefaultNumber.Equals(.Index)) Then
                        m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect = .Index
                        myAlternateServerNumber = .Index
                        DispListViewItem(lstTitle.Items(intRawIndex))
                        Exit Sub
                    End If
                End If
                intRawIndex = intRawIndex + 1
            End With
        Next
        ' "-1" is the same value DispListView caches when the feature is off, so no row gets the
        ' alternate mark.
        m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect = "-1"
        myAlternateServerNumber = "-1"
    End Sub

    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        ' The row position is saved first because DispListView below clears and rebuilds the list.
        Dim selectedRow As Integer = lstTitle.SelectedIndices.Item(0)
        Dim originalServerSetting As CServerSetting = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting
        Dim serverSetting As CServerSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

        ' The number is read from the selected server's Index, whatever the column layout. For
        ' example "07" converts to 7 and is stored as "7", the unpadded form DefaultServer uses.
        serverSetting.DefaultServer = CType(Me.SelectedObject(0).Index, Integer).ToString
        ' The modify flag is set only when the new default differs from the DeviceDataB02 value,
        ' so picking the original default again clears it.
        If serverSetting.DefaultServer.Equals(originalServerSetting.DefaultServer) Then
            serverSetting.DefaultServerModifyFlag = False
        Else
            serverSetting.DefaultServerModifyFlag = True
        End If

        ' Entry flags are recomputed after the default moves, and before the list is redrawn so
        ' the status column shows them.
        SetServerSettingListEditFlag(serverSetting, originalServerSetting)

        DispListView()
        lstTitle.SelectedItems.Clear()
        ' The earlier selection is cleared and the saved row selected again, so the same server
        ' stays selected after the rebuild.
        lstTitle.Items(selectedRow).Selected = True
        SetButtonsEnabled()
        RollbackOrijin()
        lstTitle.Focus() 'フォーカスをセット
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)   '第二引数を「True」にすることでエラー層のみ更新
    End Sub

    Private Sub btnAlternateServerSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlternateServerSetting_Acs.Click
        ' With the alternative setting disabled the click does nothing; the button is also kept
        ' disabled then.
        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable Then
            Dim selectedRow As Integer = lstTitle.SelectedIndices.Item(0)
            Dim originalServerSetting As CServerSetting = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting
            Dim serverSetting As CServerSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

            ' Like the default, the number is stored without padding, for example "04" becomes
            ' "4".
            serverSetting.AlternativeServerSetting.Detail.AlternativeServerSelect = CType(Me.SelectedObject(0).Index, Integer).ToString

            ' AlternateServerModifyFlag follows the same rule as the default flag: set only when
            ' the number differs from DeviceDataB02.
            If serverSetting.AlternativeServerSetting.Detail.AlternativeServerSelect.Equals(originalServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect) Then
                serverSetting.AlternateServerModifyFlag = False
            Else
                serverSetting.AlternateServerModifyFlag = True
            End If

            ' After this the list is rebuilt, the row reselected, buttons recomputed and unchanged
            ' edits rolled back, in the same order as for the default.
            SetServerSettingListEditFlag(serverSetting, originalServerSetting)

            DispListView()
            lstTitle.SelectedItems.Clear()
            lstTitle.Items(selectedRow).Selected = True
            SetButtonsEnabled()
            RollbackOrijin()
            lstTitle.Focus() 'フォーカスをセット
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)   '第二引数を「True」にすることでエラー層のみ更新
        End If
    End Sub

#Region "Apply Rollback "
    ''' <summary>
    ''' Set EditFlag of Server Setting List after Set Default. 
    ''' </summary>
    ''' <param name="objServerSetting">server setting list after edited.</param>
    ''' <param name="objOriginalServerSetting">server setting list before edited.</param>
    ''' <remarks></remarks>
    Private Sub SetServerSettingListEditFlag(ByVal objServerSetting As CServerSetting, ByVal objOriginalServerSetting As CServerSetting)
        ' Recomputes EditFlag after the default or alternate has moved. Positions are zero-based.
        ' For example, a default moving from "1" to "3" marks rows 0 and 2 Modified if they were
        ' Registered. Appended rows are left unchanged.
        Dim defaultServerModify As Boolean = objServerSetting.DefaultServerModifyFlag
        Dim index As Integer
        ' DefaultServerNumber and GetAlternativeServerNumber return one-based numbers; subtracting
        ' 1 turns them into list positions comparable with index.
        Dim originalDefaultServeNumber As Integer = objOriginalServerSetting.DefaultServerNumber() - 1
        Dim newDefaultServerNumber As Integer = objServerSetting.DefaultServerNumber() - 1
        Dim originalDefaultAlternateServerNumber As Integer = objOriginalServerSetting.GetAlternativeServerNumber() - 1
        Dim newAlternativeServerNumber As Integer = objServerSetting.GetAlternativeServerNumber() - 1

        ' Each entry's flag is chosen from its current flag; one pass never changes a row twice,
        ' so a row made Modified here is not reverted in the same pass.
        For index = 0 To objServerSetting.AuthenticationServerInfoList.Count - 1
            Dim serverInfor As CAuthenticationServerInfo = objServerSetting.AuthenticationServerInfoList.Item(index)
            Select Case serverInfor.EditFlag
                Case EEditFlag.Registered
                    ' A Registered row becomes Modified when it is the old or new default and the
                    ' default actually moved; it stays Registered when the default is unchanged.
                    If (index = newDefaultServerNumber Or index = originalDefaultServeNumber) Then
                        If newDefaultServerNumber <> originalDefaultServeNumber Then
                            serverInfor.EditFlag = EEditFlag.Modified
                        End If
                    End If
                    ' Same rule for the alternate: for example the alternate moving from "2" to
                    ' "4" marks rows 1 and 3 Modified if they were Registered.
                    If (index = newAlternativeServerNumber Or index = originalDefaultAlternateServerNumber) Then
                        If (newAlternativeServerNumber <> originalDefaultAlternateServerNumber) Then
                            serverInfor.EditFlag = EEditFlag.Modified
                        End If
                    End If
                Case EEditFlag.Appended
                'do nothing
                Case EEditFlag.Modified
                    ' With the default unchanged, a Modified row that again equals its original
                    ' goes back to Registered.
                    If newDefaultServerNumber = originalDefaultServeNumber Then
                        ' Equals compares against the DeviceDataB02 entry at the same position.
                        If objServerSetting.AuthenticationServerInfoList.Item(index).Equals(objOriginalServerSetting.AuthenticationServerInfoList.Item(index)) Then
                            serverInfor.EditFlag = EEditFlag.Registered
                        End If
                    Else
                        ' With the default moved, the old and new default rows stay Modified. Any
                        ' other row goes back to Registered once it equals its original.
                        If Not (index = newDefaultServerNumber) And Not (index = originalDefaultServeNumber) Then
                            If objServerSetting.AuthenticationServerInfoList.Item(index).Equals(objOriginalServerSetting.AuthenticationServerInfoList.Item(index)) Then
                                serverInfor.EditFlag = EEditFlag.Registered
                            End If
                        End If
                        ' Rows that are neither default nor alternate, old or new, are also
                        ' reverted once they equal their original.
                        If Not (index = newAlternativeServerNumber) And Not (index = originalDefaultAlternateServerNumber) And Not (index = newDefaultServerNumber) And Not (index = originalDefaultServeNumber) Then
                            If objServerSetting.AuthenticationServerInfoList.Item(index).Equals(objOriginalServerSetting.AuthenticationServerInfoList.Item(index)) Then
                                serverInfor.EditFlag = EEditFlag.Registered
                            End If
                        End If
                    End If
            End Select
        Next
    End Sub

    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CAuthenticationServerInfo
        ' Returns the DeviceDataB02 entry at the same position; DialogToObject compares the dialog
        ' result against it.
        Return m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex)
    End Function
#End Region

    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim intObjectIndex As Integer

        ' The first selected row is edited; the button is enabled only for a single selection.
        intObjectIndex = SelectedObjectIndex(0)

        ' The server-type dialog is created up front and disposed on every exit path below.
        Dim frmSub As New Setting.Authentication.AuthServer.FSelectMode(m_ParameterInfo, m_DeviceInfo)

        ' Deleted and NotRegistered rows have no usable server type yet, so the user picks one
        ' first.
        Select Case Me.GetObject(intObjectIndex).EditFlag
            Case EEditFlag.Deleted, EEditFlag.NotRegistered
                Try
                    Dim Result As Integer

                    ' "ActiveDirectory" is the preselected type in the selection dialog.
                    frmSub.AuthServerType = "ActiveDirectory"           'サーバータイプ

                    Result = frmSub.ShowDialog
                    ' Cancelling the type choice ends the edit with nothing changed.
                    If Result <> Windows.Forms.DialogResult.OK Then
                        frmSub.Dispose()
                        Exit Sub
                    End If

                    ' The chosen type is written to the list entry before the edit form is built,
                    ' so CreateForm, SetData and GetData below all see it.
                    Me.GetObject(intObjectIndex).ServerType = frmSub.AuthServerType

                Finally
                End Try
        End Select

        ' The form is held as Object because its class depends on the server type; the cast to
        ' Form is only for ShowDialog and Dispose.
        Dim frm As Object = CreateForm(Me.GetObject(intObjectIndex).ServerType)
        Dim defaultFrm As Windows.Forms.Form = CType(frm, Windows.Forms.Form)

        ' SetData runs before the dialog opens so it shows the current values and can compare with
        ' the original.
        SetData(Me.GetObject(intObjectIndex).ServerType, frm, intObjectIndex)                             '編集値をセット

        ' Only OK writes the dialog's result back; any other result leaves the list entry
        ' untouched.
        If defaultFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
            GetData(Me.GetObject(intObjectIndex).ServerType, frm, intObjectIndex)                         '値を取得

            ' myDefaultNumber "3" gives position 2; a value below 1 gives a negative number, and
            ' position 0 is then checked instead.
            Dim nDefaultNumber As Integer = CType(myDefaultNumber, Integer) - 1
            Dim nIndex As Integer
            If nDefaultNumber < 0 Then
                nIndex = 0
            Else
                nIndex = nDefaultNumber
            End If
            ' If the default's entry no longer exists, or no default number is set, a new default
            ' is chosen from the remaining entries.
            If Not (Me.GetObject(nIndex).IsEntry) Or nDefaultNumber < 0 Then
                ChangeDefault()
            End If

            ' Only the edited row is redrawn; ChangeDefault redraws the new default row itself.
            DispListViewItem(lstTitle.SelectedItems.Item(0))
        End If
        defaultFrm = Nothing

        SetButtonsEnabled()

        m_ParameterInfo.SetEnabledAuthLdapServerSettingTree()
        m_ParameterInfo.SetEnabledPrintEasyAuthentication()

        ' Both dialogs are disposed whether or not OK was chosen.
        CType(frm, Windows.Forms.Form).Dispose()
        frm = Nothing
        frmSub.Dispose()
        frmSub = Nothing

        ' Rolls back edits whose flags all match the original, then refreshes the tree as the
        ' other actions do.
        RollbackOrijin()
        lstTitle.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False) '第二引数を「True」にすることでエラー層のみ更新
    End Sub

    Private Function CreateForm(ByVal strServerType As String) As Object
        Dim result As Object = Nothing

        ' Maps the server type string to its edit form; SetData and GetData match the same four
        ' strings, so a new type needs a case in all three. Any other string returns Nothing.
        Select Case strServerType
            Case "ActiveDirectory"
                result = New Setting.Authentication.AuthServer.FEditActiveDirectory(Me.m_ParameterInfo, Me.m_DeviceInfo)
            Case "Ntlm"
                result = New Setting.Authentication.AuthServer.FEditNTLMv1(Me.m_ParameterInfo, Me.m_DeviceInfo)
            Case "Ntlmv2"
                result = New Setting.Authentication.AuthServer.FEditNTLMv2(Me.m_ParameterInfo, Me.m_DeviceInfo)
            Case "Ldap"
                result = New Setting.Authentication.AuthServer.FEditLDAP(Me.m_ParameterInfo, Me.m_DeviceInfo)
        End Select

        Return result
    End Function

    Private Sub SetData(ByVal strServerType As String, ByVal frm As Object, ByVal intObjectIndex As Integer)
        Select Case strServerType
            Case "ActiveDirectory"
                With CType(frm, Setting.Authentication.AuthServer.FEditActiveDirectory)
                    ' The form gets the result of Copy for both the working entry and the
                    ' DeviceDataB02 entry at the same position; the list slot itself is reassigned
                    ' only in DialogToObject after OK.
                    .EditAuthenticationServerInfo = Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                    .OriginalAuthenticationServerInfo = Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                End With
            Case "Ntlm"
                With CType(frm, Setting.Authentication.AuthServer.FEditNTLMv1)
                    .EditAuthenticationServerInfo = Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                    .OriginalAuthenticationServerInfo = Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                End With
            Case "Ntlmv2"
                With CType(frm, Setting.Authentication.AuthServer.FEditNTLMv2)
                    .EditAuthenticationServerInfo = Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                    .OriginalAuthenticationServerInfo = Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                End With
            Case "Ldap"
                With CType(frm, Setting.Authentication.AuthServer.FEditLDAP)
                    .EditAuthenticationServerInfo = Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                    .OriginalAuthenticationServerInfo = Me.m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                End With
        End Select
    End Sub

    Private Sub GetData(ByVal strServerType As String, ByVal frm As Object, ByVal intObjectIndex As Integer)
        Select Case strServerType
            Case "ActiveDirectory"
                With CType(frm, Setting.Authentication.AuthServer.FEditActiveDirectory)
                    ' Each type reads the form's edited entry and hands it to DialogToObject with
                    ' the same list position.
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
            Case "Ntlm"
                With CType(frm, Setting.Authentication.AuthServer.FEditNTLMv1)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
            Case "Ntlmv2"
                With CType(frm, Setting.Authentication.AuthServer.FEditNTLMv2)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
            Case "Ldap"
                With CType(frm, Setting.Authentication.AuthServer.FEditLDAP)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
        End Select
    End Sub

    ''' <summary>
    ''' If the dialog result equals the original, the entry takes the original's flag, so undoing
    ''' every change clears the edit state. Otherwise Registered becomes Modified, NotRegistered becomes
    ''' Appended, and any other flag keeps the value on the edited copy.
    ''' </summary>
    Private Sub DialogToObject(ByRef objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intObjectIndex As Integer)
        ' The original flag is read once and used for both branches below.
        Dim nodeEditFlag As EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
        ' For example, an entry whose original flag is Registered becomes Modified after a change,
        ' and Registered again if the user restores every value.
        If objAuthenticationServerInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
            objAuthenticationServerInfo.EditFlag = nodeEditFlag
        Else
            Select Case nodeEditFlag
                Case EEditFlag.Registered
                    objAuthenticationServerInfo.EditFlag = EEditFlag.Modified
                Case EEditFlag.NotRegistered
                    objAuthenticationServerInfo.EditFlag = EEditFlag.Appended
            End Select
        End If
        ' The edited entry replaces the whole slot through the GetObject setter.
        Me.GetObject(intObjectIndex) = objAuthenticationServerInfo
    End Sub

    Private Function RollbackOrijin() As Boolean
        Dim serverSetting As CServerSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
        ' Any difference in FunctionLimit or ActiveDirectoryTicket returns True at once and
        ' nothing is rolled back.
        If Not (serverSetting.FunctionLimit.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit)) Then
            Return True
        End If
        If Not (serverSetting.ActiveDirectoryTicket.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.ActiveDirectoryTicket)) Then
            Return True
        End If
        ' Runs only when the server list or the default differs from DeviceDataB02.
        If Not (serverSetting.AuthenticationServerInfoList.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)) OrElse _
           Not (serverSetting.DefaultServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer)) Then
            Dim intLoop As Integer = 0
            ' Any entry whose EditFlag or IsEntry differs from the original returns True before
            ' anything is copied, so a rollback happens only when every flag and IsEntry matches.
            For intLoop = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                If Not (m_DeviceInfo.DeviceData.
                    Authentication.AuthSetting.AuthMode.ServerSetting.
                    AuthenticationServerInfoList(intLoop).
                        EditFlag.
                            Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop).EditFlag)) Then
                    Return True
                Else
                    If Not (m_DeviceInfo.DeviceData.Authentication.AuthSetting.
                        AuthMode.ServerSetting.
                        AuthenticationServerInfoList(intLoop).IsEntry.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop).IsEntry)) Then
                        Return True
                    End If
                End If
            Next
            ' With all flags matching, each entry that still differs is replaced by Copy of its
            ' original; equal entries are left in place.
            For intLoop = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                If Not (m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop).Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop))) Then
                    m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop).Copy

                End If
            Next


            ' The default number and its modify flag are restored too, so a default moved away and
            ' back ends with no change recorded.
            serverSetting.DefaultServer = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer
            serverSetting.DefaultServerModifyFlag = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServerModifyFlag
        End If
        ' False also covers the case where nothing differed at all.
        Return False
    End Function

    Public Sub UpdateMyList()
        ' Called from SetButtonsEnabled through the alternate button setter, so the cached
        ' alternate follows the enable flag after every selection change.
        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable Then
            myAlternateServerNumber = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect
        Else
            myAlternateServerNumber = "-1"
        End If

        ' The stored AlternativeServerSelect is read even when the feature is off, so its row is
        ' still redrawn with the refreshed cached value.
        Dim intRow As Integer = CInt(m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect)

        ' "-1" and other values below 1 skip the redraw.
        If intRow > 0 Then

            ' An alternate of "3" redraws row 2, using the same list-position rule as the Tags.
            Dim objListItem As ListViewItem = Me.lstTitle.Items(intRow - 1)

            DispListViewItem(objListItem)
        End If
    End Sub
End Class
End Namespace
