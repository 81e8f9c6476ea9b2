' Shows a device's authentication servers in a list view and lets the user edit or delete them and
' choose the default and alternate server. The live settings are read and changed in
' m_DeviceInfo.DeviceData. Each change is compared with DeviceDataB02, the baseline, to set each
' row's EditFlag (Registered, Modified, Appended, Deleted, NotRegistered). The default and
' alternate server numbers are cached as strings in myDefaultNumber and myAlternateServerNumber,
' and they drive both the "*" and "**" markers and which buttons are enabled. Each list view row's
' Tag holds its zero-based position in AuthenticationServerInfoList, and several methods also
' index lstTitle.Items by that position, so rows must stay in list order. Each editing action ends
' by recomputing buttons, running RollbackOrijin and asking the parameter object to update its
' tree.
Option Strict On
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.AuthServer
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement


Namespace GUI.MdiChild.AuthSetting

''' <summary>
''' The form reads and writes server settings through m_DeviceInfo, which the constructor hands to
''' AbstractMfpView, and goes through m_ParameterInfo for message titles, column layout, status and
''' type texts, and tree updates.
''' </summary>
Public Class MfpServerSetting
    Inherits AbstractMfpView
#Region " メンバ変数定義 "

    Private Const IMAGE_INDEX_REGISTED As Integer = 0                         ' 登録有り
    Private Const IMAGE_INDEX_DELETE As Integer = 1                          ' 登録有りだが削除済み
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2                        ' 登録なし

    ''' <summary>
    ''' Default server number as held in ServerSetting.DefaultServer, compared as a string with each
    ''' row's Index; DispListView reloads it and ChangeDefault changes it.
    ''' </summary>
    Private myDefaultNumber As String
    ''' <summary>
    ''' Alternate server number, or "-1" when the alternate feature is off or no row qualifies; "-1"
    ''' matches no Index, so no row gets the alternate marker or the alternate checks.
    ''' </summary>
    Private myAlternateServerNumber As String

    ''' <summary>
    ''' Written as a side effect of GetServerCount with the number of rows that pass IsEntry.
    ''' </summary>
    Private myTotalServerCounter As Integer = 0                 ' 画面表示時の最大カウント数(初期表示時のServer数)

    Private myMessageBox As CMessageBox

    'V5 add
    ''' <summary>Define項目</summary>
    Private myDefineItem As New CDefineItem

    '前回タブを移動した時の代替サーバーのフラグを持つ
    Private myTempAlternateServer As Integer = -1
#End Region

#Region " Constractor "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_DeviceInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor receives the three arguments, and myInit reads m_ParameterInfo, so
        ' myInit must run after both this call and InitializeComponent.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

#End Region

#Region " 初期化処理 "

    ''' <summary>
    ''' 画面の初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()

        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        ' ｺﾝﾄﾛｰﾙのスタイルを設定する
        CFormUtility.SetControlStyle(Me, ToolTip1)

        ' ｺﾝﾃｷｽﾄﾒﾆｭｰ設定
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' 画面項目を初期化する
        InitControl()

        ' コンボボックスデータを設定する
        InitCombo()

        ' リストビュー設定
        InitListView()
        ' イベント設定
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' Handlers are attached here rather than with Handles; mouse release and key release both
        ' recompute the buttons because either can change the selection.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp

        ' イベント追加
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

    End Sub

    ''' <summary>
    ''' 画面項目の初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()

    End Sub

    ''' <summary>
    ''' コンボボックスの設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitCombo()


    End Sub

    ''' <summary>
    ''' リストビューの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        ' リストビューのスタイル設定
        CFormUtility.SetListViewStyle(Me.lstTitle, Me.EditContextMenu, ctlIconList.Items, True)

        ' Column headers come from DomainNameListColumn, and DispListView and DispListViewItem
        ' walk the same list, so the sub-item layout matches these headers.
        CAuthServerSetting.ResetListColumns(m_ParameterInfo.DomainNameListColumn, lstTitle)
    End Sub

    ''' <summary>
    ''' Returns the display text for one column of a server row; intItemNo is a column's ItemNo, and
    ''' a number not handled here gives an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intItemNo As Integer) As String
        Select Case intItemNo
            Case 0       ' 状態
                Return m_ParameterInfo.GetStatusMessage(objAuthenticationServerInfo.EditFlag)
            Case 1      ' サーバー番号
                ' Server number column: Index is left-padded to two digits, so "3" shows as "03".
                ' Exactly one suffix follows: "*" for the default, "**" for an enabled alternate,
                ' otherwise a single space.
                Dim buf As String = objAuthenticationServerInfo.Index.PadLeft(2, "0"c)
                'デフォルトもしくは代替サーバー設定の場合

                If objAuthenticationServerInfo.IsDefault(myDefaultNumber) Or objAuthenticationServerInfo.IsAlternateServer(myAlternateServerNumber) Then
                    ' Markers appear only on rows that pass IsEntry. The default test runs first,
                    ' so a row that is both default and alternate shows "*".
                    If objAuthenticationServerInfo.IsEntry() Then
                        If objAuthenticationServerInfo.IsDefault(myDefaultNumber) Then
                            buf &= "*"   'デフォルトフラグをオン
                        ElseIf objAuthenticationServerInfo.IsAlternateServer(myAlternateServerNumber) Then
                            ' Even when Index matches myAlternateServerNumber, "**" needs the
                            ' alternate feature switched on; otherwise the row gets a space like
                            ' any other row.
                            If m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable Then
                                buf &= "**"    '代替フラグをオン
                            Else
                                buf &= Space(1)
                            End If
                        End If
                    Else
                        buf &= Space(1)
                    End If
                Else
                    buf &= Space(1)
                End If
                Return buf
            Case 2      ' サーバー名
                Return m_ParameterInfo.GetServerName(objAuthenticationServerInfo)

            Case 3      ' サーバー種類
                ' 結果表示
                Return m_ParameterInfo.GetServerTypeName(objAuthenticationServerInfo)
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' チェックリストの表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispCheckList()

        ' The enable-setting panel is visible only when the parameter object's DoUserSetting
        ' accepts the current auth settings.
        pnlEnableSetting.Visible = m_ParameterInfo.DoUserSetting(m_DeviceInfo.DeviceData.Authentication.AuthSetting)

    End Sub

    ''' <summary>
    ''' チェックリストの取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetCheckList()
        Dim objFunctionLimit As CFunctionLimit
        objFunctionLimit = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit
        objFunctionLimit = Nothing
    End Sub

    ''' <summary>
    ''' リストビューの表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispListView()
        ' Rebuilds every row from the live server list. The default and alternate caches are
        ' refreshed first because GetItemData and the button rules read them.
        Me.Cursor = Cursors.WaitCursor
        myDefaultNumber = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer

        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable Then
            myAlternateServerNumber = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect
        Else
            ' With the alternate feature off, "-1" matches no Index, so no row counts as the
            ' alternate.
            myAlternateServerNumber = "-1"
        End If
        With Me.lstTitle
            Dim objItem As ListViewItem
            Dim objAuthenticationServerInfo As CAuthenticationServerInfo
            .BeginUpdate()
            .Items.Clear()
            ' Removing the sorter keeps rows in list order. ChangeDefault, ChangeAlternateServer
            ' and UpdateMyList rely on that order when they index lstTitle.Items by list position.
            .ListViewItemSorter = Nothing
            '■■■リスト再構築
            For Each objAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
                '■Item
                objItem = .Items.Add(GetItemData(objAuthenticationServerInfo, 0), UCtlIconListAuth.GetImageIndex(objAuthenticationServerInfo))

                '■SubItem
                With objItem
                    Dim ii As Integer
                    ' Starts at 1 because column 0 is already the item text; hidden columns get no
                    ' sub-item, so sub-item positions count only the visible columns.
                    For ii = 1 To m_ParameterInfo.DomainNameListColumn.Count - 1 '状態カラムでcontinue
                        If m_ParameterInfo.DomainNameListColumn(ii).ColumnVisible Then
                            .SubItems.Add(GetItemData(objAuthenticationServerInfo, m_ParameterInfo.DomainNameListColumn(ii).ItemNo))
                        End If
                    Next
                    ' Tag stores the zero-based list position derived from Index, so Index "3"
                    ' gives Tag 2; GetObjectIndex reads it back for GetObject.
                    .Tag = CInt(objAuthenticationServerInfo.Index) - 1
                End With
            Next
            .EndUpdate()
            ' Items.Clear removed any selection, so whenever rows exist the first one is selected
            ' and SetButtonsEnabled then sees a single selection.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With
        '■■■ボタン
        SetButtonsEnabled()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Updates an existing row in place without rebuilding the list. It assumes DispListView
    ''' created the row's sub-items with the same visible columns.
    ''' </summary>
    Public Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim intLoop As Integer
        Dim intSubItemLoop As Integer
        ' The server is found through the row's Tag, not its display position.
        Dim objAuthenticationServerInfo As CAuthenticationServerInfo = GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = CInt(UCtlIconListAuth.GetImageIndex(objAuthenticationServerInfo))
            With .SubItems
                '■Item
                intSubItemLoop = 0
                .Item(intSubItemLoop).Text = GetItemData(objAuthenticationServerInfo, 0)

                ' DBに保持していない場合は設定で指定されてない場合、その他扱い
                For intLoop = 1 To m_ParameterInfo.DomainNameListColumn.Count - 1
                    If m_ParameterInfo.DomainNameListColumn(intLoop).ColumnVisible Then
                        ' intSubItemLoop advances only for visible columns, matching how
                        ' DispListView added them; with column 2 hidden, column 3 writes sub-item
                        ' 2.
                        intSubItemLoop = intSubItemLoop + 1
                        .Item(intSubItemLoop).Text = GetItemData(objAuthenticationServerInfo, m_ParameterInfo.DomainNameListColumn(intLoop).ItemNo)
                    End If
                Next
                '■SubItem

            End With
        End With
    End Sub

    ''' <summary>
    ''' Indexed access to the live server list. The setter replaces the list entry, which
    ''' DialogToObject uses to store the edited object.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CAuthenticationServerInfo
        Get
            Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex)
        End Get
        Set(ByVal value As CAuthenticationServerInfo)
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' Reads back the zero-based list position that DispListView wrote to Tag.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when nothing is selected; otherwise returns the server behind the nth
    ''' selected row.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CAuthenticationServerInfo
        Dim intIndex As Integer

        intIndex = SelectedObjectIndex(intSelectedIndex)
        If intIndex < 0 Then
            Return Nothing
        End If
        Return GetObject(intIndex)
    End Function

    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTitle.SelectedItems.Count = 0 Then
            Return -1
        End If
        ' intSelectedIndex indexes SelectedItems, so it must be below that count; the callers loop
        ' from 0 to Count - 1.
        Return GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
    End Function

#End Region

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>
    ''' The list is built before the panel check, and DispListView also sets the first button
    ''' states.
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call DispListView()

        Call DispCheckList()
    End Sub

    ''' <summary>
    ''' ボタンの使用可否設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()
        ' Edit, set-default and set-alternate need exactly one selected row. Delete is also
        ' allowed for several rows unless GetSelectedRowStatus reports a deleted or data-less
        ' selection.
        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim bolAllEdited As Boolean
        Dim bolDeleted As Boolean
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)
                SetEnabledAlternateServerSettingButton(False)
            Case 1
                ' A single row can become default or alternate only if it passes IsEntry and is
                ' neither the current default nor the current alternate; And evaluates all three
                ' tests.
                Dim objAuthenticationServerInfo As CAuthenticationServerInfo = SelectedObject(0)
                '編集ボタン
                SetEnabledEditButton(True)
                '既定に設定ボタン
                SetEnabledDefaultSettingButton((Not objAuthenticationServerInfo.IsDefault(myDefaultNumber)) And (Not objAuthenticationServerInfo.IsAlternateServer(myAlternateServerNumber)) And objAuthenticationServerInfo.IsEntry())
                '消去ボタン
                If objAuthenticationServerInfo.IsExist() Then
                    ' Delete is offered for any single row that IsExist accepts, whatever its
                    ' flag.
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                End If
                SetEnabledAlternateServerSettingButton((Not objAuthenticationServerInfo.IsDefault(myDefaultNumber)) And (Not objAuthenticationServerInfo.IsAlternateServer(myAlternateServerNumber)) And objAuthenticationServerInfo.IsEntry())
            Case Else
                ' For a multiple selection only bolDeleted decides the delete button; for example,
                ' three rows selected with one already deleted disables delete.
                GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)

                '消去ボタン
                SetEnabledDeleteButton(Not bolDeleted)

                '編集、既定に設定、代替に設定ボタン
                SetEnabledEditButton(False)
                SetEnabledDefaultSettingButton(False)
                SetEnabledAlternateServerSettingButton(False)
        End Select

    End Sub

    ''' <summary>
    ''' リストビューの選択行の状態を取得する
    ''' </summary>
    ''' <param name="objDataExist">データ有無ステータス</param>
    ''' <param name="bolAllEdited">全ての行が登録有りであるか？</param>
    ''' <param name="bolDeleted">削除済みであるか？</param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)

        ' Counts the selected rows that pass IsEntry, IsExist and IsDeleted, then turns the counts
        ' into the three results.
        Dim intLoop As Integer
        Dim intExistCount As Integer = 0 ' 有り件数
        Dim intDataExistCount As Integer = 0 'データ有り件数(削除済みを含む)
        Dim intDelete As Integer = 0 ' 削除済み件数
        ' ■■■状態については、一覧表示の状態から取ってくるか？別の変数を作成すべきか
        For intLoop = 0 To lstTitle.SelectedItems.Count - 1
            If SelectedObject(intLoop).IsEntry() Then
                intExistCount += 1
            End If
            If SelectedObject(intLoop).IsExist() Then
                intDataExistCount += 1
            End If
            If SelectedObject(intLoop).IsDeleted Then
                intDelete += 1
            End If
        Next
        ' NoEntryData only when none of the selected rows passes IsExist.
        If intDataExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        If intExistCount = lstTitle.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If
        ' bolDeleted is True when no selected row has data, or when any selected row is deleted;
        ' three rows with two holding data and one deleted give True.
        If intDataExistCount > 0 Then
            If intDelete > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        Else
            bolDeleted = True
        End If
    End Sub

    ''' <summary>
    ''' [編集]ボタンの使用可否設定処理
    ''' </summary>
    ''' <param name="blnEnabled">ボタンの使用可否定数</param>
    ''' <remarks>ボタンの使用可否を設定。リストビューのコンテキストメニュー、
    ''' メインメニューの使用可否も設定する。</remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each enable setter keeps three entry points in step: the button on this form, the list
        ' view's context menu item and the matching main menu item on FDeviceView.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' [消去]ボタンの使用可否設定処理
    ''' </summary>
    ''' <remarks>ボタンの使用可否を設定。リストビューのコンテキストメニュー、
    ''' メインメニューの使用可否も設定する。</remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' [デフォルトに設定]ボタンの使用可否設定処理
    ''' </summary>
    ''' <param name="bEnabled">[デフォルトに設定]ボタンの使用可否定数</param>
    ''' <remarks>ボタンの使用可否を設定。リストビューのコンテキストメニュー、
    ''' メインメニューの使用可否も設定する。</remarks>
    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        Me.btnDefaultSetting_Acs.Enabled = bEnabled
        Me.ctmDefaultSetting.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Unlike the other setters, this one touches no main menu item, and it forces the button and
    ''' menu off while the alternate feature is disabled, whatever bEnabled says. It ends by calling
    ''' UpdateMyList, so every SetButtonsEnabled call also refreshes the alternate cache and redraws
    ''' the alternate row.
    ''' </summary>
    Private Sub SetEnabledAlternateServerSettingButton(ByVal bEnabled As Boolean)
        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable Then
            Me.btnAlternateServerSetting_Acs.Enabled = bEnabled
            Me.ctmAlternateServerSetting.Enabled = bEnabled
        Else
            Me.btnAlternateServerSetting_Acs.Enabled = False
            Me.ctmAlternateServerSetting.Enabled = False
        End If
        ' ここから
        UpdateMyList()
        ' ここまで
    End Sub

#Region " イベントハンドラ "

    ''' <summary>
    ''' リストビューダブルクリック時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        '編集ボタンクリック処理と同じ
        btnEdit_AcsD.PerformClick()
        ' ボタン使用可否設定
        SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' Counts the rows that pass IsEntry, keeps the count in myTotalServerCounter and returns it;
    ''' ChangeDefault uses it to tell whether a second server is available.
    ''' </summary>
    Private Function GetServerCount() As Integer
        myTotalServerCounter = 0

        For Each objServerInfo As CAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
            With objServerInfo
                If .IsEntry() Then
                    myTotalServerCounter += 1
                End If
            End With
        Next

        Return myTotalServerCounter
    End Function


    ''' <summary>
    ''' キーが押された時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' ボタン使用可否設定
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' リストビュークリック時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' ボタン使用可否設定
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' コンテキストメニュー(編集)選択時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click

        ' 編集ボタン処理を呼ぶ
        btnEdit_AcsD.PerformClick()

    End Sub

    ''' <summary>
    ''' コンテキストメニュー(削除)選択時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click

        ' 削除ボタン処理を呼ぶ
        btnDelete_Acs.PerformClick()

    End Sub

    ''' <summary>
    ''' コンテキストメニュー(デフォルトに設定)選択時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click

        ' デフォルトに設定ボタン処理を呼ぶ
        btnDefaultSetting_Acs.PerformClick()

    End Sub

    Private Sub ctmAlternateServerSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmAlternateServerSetting.Click

        ' 代替に設定ボタン処理を呼ぶ
        btnAlternateServerSetting_Acs.PerformClick()

    End Sub

    ''' <summary>
    ''' ボタン[消去]クリック時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Nothing changes unless the user confirms; each selected row is then handled in selection
        ' order.
        Dim dlgResult As DialogResult = myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem")
        Dim intLoop As Integer
        If dlgResult = DialogResult.Yes Then
            For intLoop = 0 To lstTitle.SelectedItems.Count - 1
                ' The flag changes before the default and alternate checks below, so ChangeDefault
                ' and ChangeAlternateServer test the rows, this one included, with its new flag.
                Dim objAuthenticationServerInfo As CAuthenticationServerInfo = SelectedObject(intLoop)
                ' パターン：新規一覧を削除ボタンをクリックする場合
                Select Case objAuthenticationServerInfo.EditFlag
                    ' A saved row is only marked Deleted, so the removal can still be saved or
                    ' reverted. A row that was never saved (Appended, or in error) becomes
                    ' NotRegistered. Rows already Deleted or NotRegistered keep their flag.
                    Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered    ' 登録済みの一覧に対して削除ボタンをクリックする場合
                        objAuthenticationServerInfo.EditFlag = CEnumDefine.EEditFlag.Deleted
                    Case CEnumDefine.EEditFlag.Appended    ' 追加中の一覧に対して削除ボタンをクリックする場合
                        objAuthenticationServerInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                        objAuthenticationServerInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                End Select
                'デフォルトの削除時
                If objAuthenticationServerInfo.IsDefault(myDefaultNumber) Then
                    ' Deleting the default moves it to another server, picked by ChangeDefault
                    ' from the first suitable row in list order.
                    ChangeDefault()
                End If

                If objAuthenticationServerInfo.IsAlternateServer(myAlternateServerNumber) Then
                    ' Runs after ChangeDefault, so the new alternate is chosen away from the
                    ' updated default.
                    ChangeAlternateServer()

                End If

                objAuthenticationServerInfo.SetDefault()


                ' If this server is the one AuthDataSearch synchronizes with, that settings tree
                ' is refreshed; the same check follows for PrintEasyAuthentication.
                If objAuthenticationServerInfo.Index = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthDataSearch.ServerSetting.SynchronizedServer Then
                    m_ParameterInfo.UpDateAuthLdapServerSettingTree()
                End If

                If objAuthenticationServerInfo.Index = m_DeviceInfo.DeviceData.Authentication.AuthSetting.PrintEasyAuthentication.ServerSetting.SynchronizedServer Then
                    m_ParameterInfo.UpDatePrintEasyAuthentication()
                End If


                ' リストビューアイテム再表示
                DispListViewItem(lstTitle.SelectedItems(intLoop))
            Next

            ' ボタン使用可否設定
            SetButtonsEnabled()

            ' ここから 202,203 削除時、認証サーバにも反映
            m_ParameterInfo.SetEnabledAuthLdapServerSettingTree()

            ' ここから EasyAuth
            m_ParameterInfo.SetEnabledPrintEasyAuthentication()
            ' ここまで

            RollbackOrijin()
            ' リストビューにフォーカスを設定する。TASK No.1983 no2
            lstTitle.Focus()
            ' UpdateTree receives m_DeviceInfo after RollbackOrijin has had its chance to copy
            ' baseline values back.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Picks a new default by walking the list in order. The first row passing IsEntry that is not
    ''' the alternate wins. If the alternate is reached first while it is the only entry
    ''' (GetServerCount below 2), it becomes the default too and AlternativeServerSelect is set to
    ''' "2". With entries 2 and 3 and alternate "2", row 2 is skipped and "3" becomes the default.
    ''' With no entry at all, the default falls back to "1".
    ''' </summary>
    Private Sub ChangeDefault()
        Dim intLoop As Integer = 0
        For Each objServerInfo As CAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
            With objServerInfo
                ' GetServerCount is recomputed for each row tested, and both comparisons are
                ' string equality on Index.
                If .IsEntry() AndAlso (Not myAlternateServerNumber.Equals(.Index) OrElse GetServerCount() < 2) Then
                    If Not myAlternateServerNumber.Equals(.Index) Then
                        m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = .Index
                        myDefaultNumber = .Index
                    Else
                        'デフォルトと代替が一緒
                        If GetServerCount() < 2 Then
                            '新しいデフォルトと代替がないため
                            myAlternateServerNumber = "2"
                            m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect = "2"
                            m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = .Index
                            myDefaultNumber = .Index
                        End If
                    End If
                    ' リストビューアイテム再表示
                    DispListViewItem(lstTitle.Items(intLoop))
                    ' intLoop counts list positions, so the redraw above hits this server's row
                    ' only while the list view keeps list order; leaving here skips the fallback
                    ' to "1".
                    Exit Sub
                End If
            End With
            intLoop += 1
        Next
        '登録なしの時
        m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = "1"
        myDefaultNumber = "1"

    End Sub

    ''' <summary>
    ''' Does for the alternate what ChangeDefault does for the default: the first row passing
    ''' IsEntry whose Index differs from myDefaultNumber becomes AlternativeServerSelect, and "-1"
    ''' is stored when none qualifies. With default "1" and entries 1 and 4, the alternate becomes
    ''' "4". The setting is written even when the alternate feature is disabled.
    ''' </summary>
    Private Sub ChangeAlternateServer()

        Dim intLoop As Integer = 0
        For Each objServerInfo As CAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
            With objServerInfo
                'デフォルトだと取得しない
                If .IsEntry AndAlso Not myDefaultNumber.Equals(.Index) Then
                    m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect = .Index
                    myAlternateServerNumber = .Index
                    ' リストビューアイテム再表示
                    DispListViewItem(lstTitle.Items(intLoop))
                    Exit Sub
                End If
            End With
            intLoop += 1
        Next

        '登録なしの時
        m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect = "-1"
        myAlternateServerNumber = "-1"
    End Sub

    ''' <summary>
    ''' ボタン[デフォルトに設定]クリック時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        ' The display position is read before DispListView rebuilds the list and resets the
        ' selection, so the same row can be selected again afterwards; a selected row is required
        ' here.
        Dim intSelectIndex As Integer = lstTitle.SelectedIndices(0)
        Dim o_data_32_2 As CServerSetting
        ' DeviceDataB02 holds the baseline settings; comparing with it decides the modify flag and
        ' the rows' edit flags.
        Dim o_temp_data_32_2 As CServerSetting = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting
        o_data_32_2 = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
        ' The number is read from the selected server, whatever the column layout: "03" becomes 3
        ' and is stored as "3".
        o_data_32_2.DefaultServer = CInt(Me.SelectedObject(0).Index).ToString
        ' The modify flag is True only while the new default differs from the baseline string;
        ' baseline "1" and new "3" give True, and choosing "1" again clears it.
        If o_data_32_2.DefaultServer.Equals( _
            o_temp_data_32_2.DefaultServer) Then
            o_data_32_2.DefaultServerModifyFlag = False
        Else
            o_data_32_2.DefaultServerModifyFlag = True
        End If

        ' Rows touched by the move are flagged Modified, or returned to Registered when the move
        ' is undone.
        SetServerSettingListEditFlag(o_data_32_2, o_temp_data_32_2)

        ' A full rebuild is used because both the old and the new default row change their marker.
        DispListView()

        lstTitle.SelectedItems.Clear()
        ' DispListView selected row 0, so the selection is cleared and the original row selected
        ' again before the buttons are recomputed.
        lstTitle.Items(intSelectIndex).Selected = True

        ' ボタン使用可否設定
        SetButtonsEnabled()


        ' TASK No.2182対応 - ログアウト時の確認にて「いいえ」を選択された場合、
        ' 「既定に設定」、「代替に設定」した状態から元に戻りません。
        ' ただし、画面遷移からの戻りは対象外としています。

        RollbackOrijin()
        ' リストビューにフォーカスを設定する。TASK No.1983 no2
        lstTitle.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' ボタン[代替に設定]クリック時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnAlternateServerSetting_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlternateServerSetting_Acs.Click

        ' Does nothing while the alternate feature is off, when the button is also kept disabled.
        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable Then
            Dim intSelectIndex As Integer = lstTitle.SelectedIndices(0)

            Dim o_data_32_2 As CServerSetting
            Dim o_temp_data_32_2 As CServerSetting = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting
            o_data_32_2 = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
            ' Stored as CInt(Index).ToString, as for the default, so "04" becomes "4".
            o_data_32_2.AlternativeServerSetting.Detail.AlternativeServerSelect = CInt(Me.SelectedObject(0).Index).ToString
            If o_data_32_2.AlternativeServerSetting.Detail.AlternativeServerSelect.Equals( _
                o_temp_data_32_2.AlternativeServerSetting.Detail.AlternativeServerSelect) Then
                o_data_32_2.AlternateServerModifyFlag = False
            Else
                o_data_32_2.AlternateServerModifyFlag = True
            End If
            SetServerSettingListEditFlag(o_data_32_2, o_temp_data_32_2)
            DispListView()

            lstTitle.SelectedItems.Clear()
            lstTitle.Items(intSelectIndex).Selected = True
            ' ボタン使用可否設定
            SetButtonsEnabled()

            RollbackOrijin()
            ' リストビューにフォーカスを設定する。TASK No.1983 no2
            lstTitle.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Updates each row's EditFlag after a default or alternate change by comparing the one-based
    ''' server numbers of the live and baseline settings, turned into zero-based positions. Appended
    ''' rows and rows with any flag not listed keep their flag.
    ''' </summary>
    Private Sub SetServerSettingListEditFlag(ByVal objServerSetting As CServerSetting, ByVal objOriginalServerSetting As CServerSetting)

        Dim intLoop As Integer
        Dim intNewDefaultServer As Integer
        Dim intOriginalDefaultServer As Integer
        Dim intNewAlternativeServer As Integer
        Dim intOriginalAlternativeServer As Integer
        Dim bolDefaultServerModifyFlag As Boolean = objServerSetting.DefaultServerModifyFlag

        ' A baseline default of 1 and a new default of 3 give positions 0 and 2.
        intOriginalDefaultServer = objOriginalServerSetting.DefaultServerNumber - 1
        intNewDefaultServer = objServerSetting.DefaultServerNumber - 1
        intOriginalAlternativeServer = objOriginalServerSetting.GetAlternativeServerNumber - 1
        intNewAlternativeServer = objServerSetting.GetAlternativeServerNumber - 1

        For intLoop = 0 To objServerSetting.AuthenticationServerInfoList.Count - 1
            With objServerSetting.AuthenticationServerInfoList(intLoop)
                Select Case .EditFlag
                    Case CEnumDefine.EEditFlag.Appended

                    Case CEnumDefine.EEditFlag.Registered
                        ' A Registered row becomes Modified when it is the old or new default, or
                        ' the old or new alternate, and that number has moved; rows not involved
                        ' stay Registered.
                        If intLoop = intNewDefaultServer Or intLoop = intOriginalDefaultServer Then
                            If intNewDefaultServer <> intOriginalDefaultServer Then
                                .EditFlag = CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                        If intLoop = intNewAlternativeServer Or intLoop = intOriginalAlternativeServer Then
                            If intNewAlternativeServer <> intOriginalAlternativeServer Then
                                .EditFlag = CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                    Case CEnumDefine.EEditFlag.Modified
                        ' With the default back at its baseline number, a Modified row whose data
                        ' equals its baseline row goes back to Registered.
                        If intNewDefaultServer = intOriginalDefaultServer Then
                            If objServerSetting.AuthenticationServerInfoList(intLoop).Equals( _
                               objOriginalServerSetting.AuthenticationServerInfoList(intLoop)) Then
                                .EditFlag = CEnumDefine.EEditFlag.Registered
                            End If
                        Else
                            ' When the default has moved, the old and new default rows stay
                            ' Modified, while other rows that equal their baseline revert to
                            ' Registered.
                            If intLoop <> intNewDefaultServer And intLoop <> intOriginalDefaultServer Then
                                If objServerSetting.AuthenticationServerInfoList(intLoop).Equals( _
                                    objOriginalServerSetting.AuthenticationServerInfoList(intLoop)) Then
                                    .EditFlag = CEnumDefine.EEditFlag.Registered
                                End If
                            End If

                            If intLoop <> intNewAlternativeServer And intLoop <> intOriginalAlternativeServer And intLoop <> intNewDefaultServer And intLoop <> intOriginalDefaultServer Then
                                If objServerSetting.AuthenticationServerInfoList(intLoop).Equals( _
                                    objOriginalServerSetting.AuthenticationServerInfoList(intLoop)) Then
                                    .EditFlag = CEnumDefine.EEditFlag.Registered
                                End If
                            End If
                        End If

                End Select
            End With
        Next

    End Sub

    ''' <summary>
    ''' Baseline row at the same list position; DialogToObject compares the edited row with it.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CAuthenticationServerInfo
        Return m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex)
    End Function

    ''' <summary>
    ''' ボタン[編集](Acs)クリック時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        Dim frm As Object
        Dim objFSelectMode As FSelectMode
        Dim intSelectedIndex As Integer

        ' Uses the list position from the first selected row's Tag; the edit button is enabled
        ' only for a single selection.
        intSelectedIndex = SelectedObjectIndex(0)

        objFSelectMode = New FSelectMode(m_ParameterInfo, m_DeviceInfo)
        ' A Deleted or NotRegistered row has no server type to edit, so a type is chosen first,
        ' with ActiveDirectory preset. Cancelling that dialog ends the handler without changes.
        Select Case GetObject(intSelectedIndex).EditFlag
            Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
                Try
                    With objFSelectMode
                        .AuthServerType = "ActiveDirectory"
                        If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            ' The chosen type is written to the live row before the edit form
                            ' opens, and it stays there even if that form is cancelled.
                            GetObject(intSelectedIndex).ServerType = .AuthServerType
                        Else
                            .Dispose()
                            Exit Sub
                        End If
                    End With
                Finally
                End Try
        End Select
        ' The form class is chosen from the type string; CreateForm returns Nothing for a type it
        ' does not list.
        frm = CreateForm(GetObject(intSelectedIndex).ServerType)
        Dim fnn As Form = DirectCast(frm, Form)
        ' SetData gives the form copies of the live and baseline rows, so cancelling leaves the
        ' list as it was; only GetData, after OK, writes back.
        Call SetData(GetObject(intSelectedIndex).ServerType, frm, intSelectedIndex)
        If fnn.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Call GetData(GetObject(intSelectedIndex).ServerType, frm, intSelectedIndex)
            ' デフォルト設定に関わる処理
            Dim defaultnndex As Integer
            ' myDefaultNumber "3" gives position 2. A number below 1 gives a negative position,
            ' which tmpnnd clamps to 0 and which also forces ChangeDefault.
            defaultnndex = CInt(myDefaultNumber) - 1
            Dim tmpnnd As Integer
            If defaultnndex < 0 Then
                tmpnnd = 0
            Else
                tmpnnd = defaultnndex
            End If
            ' Or evaluates both sides, so GetObject needs the clamped tmpnnd even when
            ' defaultnndex is negative. A new default is picked when the default row no longer
            ' passes IsEntry or there is no valid default.
            If Not Me.GetObject(tmpnnd).IsEntry Or defaultnndex < 0 Then
                ChangeDefault()
            End If
            DispListViewItem(lstTitle.SelectedItems(0))

        End If
        fnn = Nothing
        ' ボタン使用可否設定
        SetButtonsEnabled()
        ' ここから 202,203 編集時、認証サーバにも反映
        m_ParameterInfo.SetEnabledAuthLdapServerSettingTree()

        ' ここから EasyAuth
        m_ParameterInfo.SetEnabledPrintEasyAuthentication()
        ' ここまで
        DirectCast(frm, Form).Dispose()
        frm = Nothing

        ' On the OK path the type dialog is disposed here; the cancel path disposed it before
        ' leaving.
        objFSelectMode.Dispose()
        objFSelectMode = Nothing

        RollbackOrijin()
        ' リストビューにフォーカスを設定する。TASK No.1983 no2
        lstTitle.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Maps a server type string to its edit form; CreateForm, SetData and GetData must list the
    ''' same strings with the same form classes.
    ''' </summary>
    Private Function CreateForm(ByVal strServerType As String) As Object
        Dim frm As Object = Nothing

        Select Case strServerType
            Case "ActiveDirectory"
                frm = New FEditActiveDirectory(m_ParameterInfo, m_DeviceInfo)

            Case "Ntlm"
                frm = New FEditNTLMv1(m_ParameterInfo, m_DeviceInfo)

            Case "Ntlmv2"
                frm = New FEditNTLMv2(m_ParameterInfo, m_DeviceInfo)

            Case "Nds"
                frm = New FEditNDS(m_ParameterInfo, m_DeviceInfo)

            Case "Ldap"
                frm = New FEditLDAP(m_ParameterInfo, m_DeviceInfo)

            Case "NdsOverTcpIp"
                frm = New FEditNDSoverTcpip(m_ParameterInfo, m_DeviceInfo)

        End Select

        Return frm
    End Function

    ''' <summary>
    ''' Each edit form receives two objects from Copy: the live row to edit and the baseline row to
    ''' compare with. The cast must match the form that CreateForm built for the same type string.
    ''' </summary>
    Private Sub SetData(ByVal strServerType As String, ByVal frm As Object, ByVal intObjectIndex As Integer)

        ' 表示
        Select Case strServerType
            Case "ActiveDirectory"
                With DirectCast(frm, FEditActiveDirectory)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                End With

            Case "Ntlm"
                With DirectCast(frm, FEditNTLMv1)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                End With
            Case "Ntlmv2"
                With DirectCast(frm, FEditNTLMv2)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                End With
            Case "Nds"
                With DirectCast(frm, FEditNDS)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                End With

            Case "Ldap"
                With DirectCast(frm, FEditLDAP)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                End With

            Case "NdsOverTcpIp"
                With DirectCast(frm, FEditNDSoverTcpip)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy
                End With
        End Select

    End Sub
    ''' <summary>
    ''' Passes the edited object of the matching form to DialogToObject; a type not listed writes
    ''' nothing back.
    ''' </summary>
    Private Sub GetData(ByVal strServerType As String, ByVal frm As Object, ByVal intObjectIndex As Integer)

        Select Case strServerType
            Case "ActiveDirectory"
                With DirectCast(frm, FEditActiveDirectory)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With

            Case "Ntlm"
                With DirectCast(frm, FEditNTLMv1)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With

            Case "Ntlmv2"
                With DirectCast(frm, FEditNTLMv2)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With

            Case "Nds"
                With DirectCast(frm, FEditNDS)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With

            Case "Ldap"
                With DirectCast(frm, FEditLDAP)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With

            Case "NdsOverTcpIp"
                With DirectCast(frm, FEditNDSoverTcpip)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
        End Select

    End Sub

    ''' <summary>
    ''' Sets the edited row's flag by comparing it with the baseline row. Equal data restores the
    ''' baseline flag, so undoing every edit leaves no pending change. Otherwise Registered becomes
    ''' Modified and NotRegistered becomes Appended, while other baseline flags leave the object's
    ''' flag as the form returned it. The object then replaces the live list entry.
    ''' </summary>
    Private Sub DialogToObject(ByRef objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intObjectIndex As Integer)
        Dim OriginalEditFlag As CEnumDefine.EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
        If objAuthenticationServerInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
            objAuthenticationServerInfo.EditFlag = OriginalEditFlag
        Else
            Select Case OriginalEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    objAuthenticationServerInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.NotRegistered
                    objAuthenticationServerInfo.EditFlag = CEnumDefine.EEditFlag.Appended
            End Select
        End If
        GetObject(intObjectIndex) = objAuthenticationServerInfo

    End Sub

    ''' <summary>
    ''' Returns True and changes nothing as soon as FunctionLimit, ActiveDirectoryTicket, or any
    ''' row's EditFlag or IsEntry differs from the baseline. If all of those match but the rows or
    ''' DefaultServer still differ, rows unequal to the baseline are replaced with baseline copies,
    ''' and DefaultServer and its modify flag are restored. In that case, and when nothing differs,
    ''' the result is False. The callers here do not read the result.
    ''' </summary>
    Private Function RollbackOrijin() As Boolean

        Dim intLoop As Integer
        Dim o_data_32_2 As CServerSetting
        o_data_32_2 = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting


        If Not o_data_32_2.FunctionLimit.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit) Then
            Return True
        End If

        If Not o_data_32_2.ActiveDirectoryTicket.Equals( _
           m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.ActiveDirectoryTicket) Then
            Return True
        End If

        If Not o_data_32_2.AuthenticationServerInfoList.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList) _
           OrElse Not o_data_32_2.DefaultServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer) Then

            For intLoop = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                ' A difference in any row's flag or entry state counts as a pending change and
                ' stops the rollback.
                If Not o_data_32_2.AuthenticationServerInfoList(intLoop).EditFlag.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop).EditFlag) Then
                    Return True
                End If
                If Not o_data_32_2.AuthenticationServerInfoList(intLoop).IsEntry().Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop).IsEntry()) Then
                    Return True
                End If
            Next

            For intLoop = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                ' Only rows unequal to their baseline are replaced, each with a baseline Copy.
                If Not m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop).Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop)) Then
                    m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intLoop).Copy
                End If
            Next
            ' Only DefaultServer and its modify flag are restored here; AlternativeServerSelect is
            ' left as it is.
            o_data_32_2.DefaultServer = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer
            o_data_32_2.DefaultServerModifyFlag = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServerModifyFlag
        End If

    End Function

    ''' <summary>
    ''' Refreshes the alternate cache and redraws the row named by AlternativeServerSelect, so its
    ''' "**" marker follows the feature switch. The selection is read even when the feature is off,
    ''' and a value of 0 or "-1" redraws nothing.
    ''' </summary>
    Public Sub UpdateMyList()

        If m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable Then
            myAlternateServerNumber = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect
        Else
            myAlternateServerNumber = "-1"
        End If

        '現在表示されているアイテムのサーバーナンバーを取得
        Dim currentLineNumber As Integer = CInt(m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect)
        '以前選択されていたアイテムのとIndexを取得
        If (currentLineNumber > 0) Then
            ' Server number n is drawn at lstTitle.Items(n - 1), so "3" redraws item 2; this holds
            ' while rows are in list order and Index matches position.
            Dim objItem As ListViewItem = lstTitle.Items(currentLineNumber - 1)
            Call DispListViewItem(objItem)
        End If

    End Sub
#End Region

   
End Class

End Namespace
