' Shows the device's authentication users in the list view lstUser and lets the operator add, edit
' one or several, delete, copy, paste, clear counters, set counter limits and read IC card IDs for
' them. Each row's Tag holds the user's index in
' m_DeviceInfo.DeviceData.Authentication.UserCollection, and GetObject, SelectedObject and
' SelectedObjectIndex turn rows into users through that Tag. Edits set the user's EditFlag by
' comparing it with the user at the same index in DeviceDataB02's user collection, which acts as
' the original data. After a change the handlers usually recount entries with GetDataCount, redraw
' rows, call SetButtonsEnabled and then refresh the tree with UpdateTree.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.Library.UserAuth.GUI

Namespace GUI.MdiChild.AuthSetting

Public Class MfpUserSetting
    Inherits AbstractMfpView

    '----------------------------------------------------------------------
    '
    '   定数定義
    '
    '----------------------------------------------------------------------

    'スプリットユニット
#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' Separator written between the entry count and the maximum in the count label. myInit sets it
    ''' to " / ".
    ''' </summary>
    Private mySpltUnit As String
#Enable Warning IDE1006 ' 命名スタイル
    '明細行単位名
#Disable Warning IDE1006 ' 命名スタイル
    ''' <summary>
    ''' The count label's designer text with a leading space. myInit captures it once, before
    ''' DispEntryCount overwrites the label, and DispEntryCount appends it after the maximum.
    ''' </summary>
    Private myItemUnit As String
#Enable Warning IDE1006 ' 命名スタイル

    '----------------------------------------------------------------------
    '
    '   クラス変数定義
    '
    '----------------------------------------------------------------------

    'イベント用変数定義
    Private myMessageBox As CMessageBox

    ''' <summary>
    ''' Number of free user slots from the last Utility.CUser.DataCount call in GetDataCount.
    ''' IsDataFull reads it, so the Add and Paste states are only as current as the last
    ''' GetDataCount call.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Entry count from the same DataCount call. It is shown in the label and returned by
    ''' GetDataCount.
    ''' </summary>
    Private myEntryCount As Integer

    ''' <summary>
    ''' One instance shared by ClearCounterProcess and CounterLimitSettingProcess. Each fills in the
    ''' target and the limit counts before its dialog opens and reads Target again after OK, so the
    ''' values from an earlier run are always overwritten first.
    ''' </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting


#Region "[コンストラクタ]"

    '------------------------------------------------------------------------------
    '   [機能]        コンストラクタ
    '   [戻り値]      なし
    '   [引数]        _DeviceManagementInfo : デバイス管理情報
    '     　　        _DeviceInfo : 表示対象のMFP情報
    '     　　        _ParameterInfo
    '   [機能説明]    初期処理
    '   [備考]        
    '------------------------------------------------------------------------------
    Public Sub New(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV40.CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' myInit reads m_ParameterInfo and the designer controls, so the base constructor and
        ' InitializeComponent must both run before it.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

#End Region

    ''' <summary>
    ''' Applies the shared list view style and context menu, then rebuilds the columns from
    ''' UserListColumn. The column set built here must match the visible-column order that
    ''' DispListView and DispListViewItem use to fill sub items.
    ''' </summary>
    Private Sub InitListView()
        CFormUtility.SetListViewStyle(lstUser, EditContextMenuUser, ctlIconList.Items, True)
        Utility.CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
    End Sub

    '------------------------------------------------------------------------------
    '   [機能]        初期処理
    '   [戻り値]      なし
    '   [引数]        なし
    '   [機能説明]    初期処理
    '   [備考]        
    '------------------------------------------------------------------------------
    Private Sub myInit()
        ' Message boxes from this view use the title held in the parameter info.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = New CResultCounterLimitSetting()
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenuUser)
        InitListView()
        ' Must run after InitializeComponent and before the first GetDataCount, while the label
        ' still holds its designer text. If that text is "items", myItemUnit becomes " items".
        myItemUnit = Space(1) & lblUserItemCount.Text
        mySpltUnit = Space(1) & "/" & Space(1)

        ' Mouse and key releases on the list can change the selection, so both recompute the
        ' button states.
        AddHandler lstUser.MouseUp, AddressOf lstUser_MouseUp
        AddHandler lstUser.KeyUp, AddressOf lstUser_KeyUp

        ' A double click goes through the Edit button, so it follows the same single- or multi-row
        ' path and the same enabled state.
        AddHandler lstUser.DoubleClick, AddressOf lstUser_DoubleClick

        ' The caption is set in code, so it replaces whatever the designer assigned.
        btnICCard.Text = "ICカード情報連続読込み"
    End Sub

    ''' <summary>
    ''' Accepts every user. As a result every collection entry gets a row, and the running Tag in
    ''' DispListView equals the user's collection index.
    ''' </summary>
    Private Function IsView(ByVal objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo) As Boolean
        Return True
    End Function

    '------------------------------------------------------------------------------
    '   [機能]        対象項目の内容の取得
    '   [戻り値]      対象項目の内容
    '   [引数]        objUserInfo : 対象ユーザ情報
    '     　　        intItemNo : 項目番号
    '   [機能説明]    対象項目の内容の取得
    '   [備考]        
    '------------------------------------------------------------------------------
    Private Function GetItemData(ByVal objUserInfo As Device.UserAuth.CUserInfo, ByVal intItemNo As Integer) As String
        ' Turns an item number, taken from a column's ItemNo, into the text for that cell. Numbers
        ' 0 to 18 each map to one field, and any other number gives an empty cell.
        With objUserInfo
            Select Case intItemNo

                Case 0
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1
                    ' Under device authentication the name is shown alone. Under server
                    ' authentication with a server name, the text is name, a hyphen and the
                    ' server, e.g. "user1 - server1"; an empty server name shows the name alone.
                    If Me.IsAuthTypeDevice() Then
                        Return .AuthUserSetting.UserName
                    ElseIf (.AuthUserSetting.ServerName <> "") Then
                        Return .AuthUserSetting.UserName & " - " & .AuthUserSetting.ServerName
                    Else
                        Return .AuthUserSetting.UserName
                    End If

                Case 2
                    Return .AuthUserSetting.Address
                Case 3
                    ' The print-permission text is built by the parameter info from the whole user
                    ' setting, not from a single flag.
                    Return m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting)
                Case 4
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.ColorPrint.IsPrint)
                Case 5
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.BwPrint.IsPrint)
                Case 6
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableCopy)
                Case 7
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScan)
                Case 8
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                Case 9
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableBox)
                Case 10
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnablePrint)
                Case 11
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                Case 12
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.ColorSend.IsSend)
                Case 13
                    ' Counter columns hand the on/off switch, the limit and the current counter to
                    ' GetCounterLimit, which builds the cell text. Total, color and
                    ' black-and-white each use their own counter.
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn, .AuthUserSetting.TotalPrint.Limit, .AuthCounter.TotalCounter)

                Case 14
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn, .AuthUserSetting.ColorPrint.Limit, .AuthCounter.ColorCounter)

                Case 15
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn, .AuthUserSetting.BwPrint.Limit, .AuthCounter.BwCounter)

                Case 16
                    ' The box limit has no counter, so only the switch and the limit are passed.
                    Return m_ParameterInfo.GetBoxLimit(.AuthUserSetting.BoxNumberLimit.IsLimitOn, .AuthUserSetting.BoxNumberLimit.Limit)
                Case 17
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                Case 18
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)
                Case Else
                    Return ""
            End Select
        End With
    End Function

    '------------------------------------------------------------------------------
    '   [機能]        表示の取得・設定
    '   [戻り値]      なし
    '   [引数]        なし
    '   [機能説明]    リストビューに情報を設定します
    '   [備考]        
    '------------------------------------------------------------------------------
    Public Sub DispListView()
        ' Rebuilds every row from the user collection, then reselects, resets the buttons and
        ' refreshes the count label. Use it when rows are added or removed; UpDateListView only
        ' rewrites rows that already exist.
        Dim intItemNo As Integer
        Dim i As Integer
        Dim objLvItem As ListViewItem
        Dim objInfo As DataObjectV40.Device.UserAuth.CUserInfo

        intItemNo = 0
        ' The wait cursor is restored only at the end of the method.
        Me.Cursor = Cursors.WaitCursor

        With lstUser
            ' BeginUpdate and EndUpdate hold back repainting while all rows are cleared and
            ' re-added.
            .BeginUpdate()
            .Items.Clear()
            ' Without a sorter, rows stay in collection order. ClearCounterProcess,
            ' CounterLimitSettingProcess and GetCountType rely on this when they use a row index
            ' directly as a collection index.
            .ListViewItemSorter = Nothing
            For Each objInfo In m_DeviceInfo.DeviceData.Authentication.UserCollection
                If Me.IsView(objInfo) Then
                    ' The first column is the edit status text, and the row icon is chosen from
                    ' the user by UCtlIconListAuth.GetImageIndex.
                    objLvItem = .Items.Add(Me.GetItemData(objInfo, 0), Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objInfo))
                    With objLvItem
                        ' Column 0 is already filled, so the loop starts at 1. Hidden columns add
                        ' no sub item, so sub items pack the visible columns only. For example,
                        ' with columns 0 to 4 and column 2 hidden, sub items 1, 2 and 3 show
                        ' columns 1, 3 and 4.
                        For i = 1 To m_ParameterInfo.UserListColumn.Count - 1
                            If m_ParameterInfo.UserListColumn.Item(i).ColumnVisible Then
                                .SubItems.Add(Me.GetItemData(objInfo, m_ParameterInfo.UserListColumn.Item(i).ItemNo))
                            End If
                        Next i

                        ' The Tag is the running count of shown users. Because IsView accepts all
                        ' users, this equals the collection index that GetObjectIndex later reads
                        ' back.
                        .Tag = intItemNo
                    End With
                    intItemNo = intItemNo + 1
                End If
            Next
            .EndUpdate()
            ' Items.Clear leaves nothing selected, so whenever there are rows, row 0 ends up
            ' selected and the buttons have a target.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items.Item(0).Selected = True
            End If
        End With

        'ボタンの有効・無効を設定する
        Me.SetButtonsEnabled()

        'データ件数を取得する
        Me.GetDataCount()

        ' The cursor goes back to normal only after the buttons and the count label are updated.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rewrites the icon and text of every existing row from its user, without adding or removing
    ''' rows. Used after edits that keep the number of users the same.
    ''' </summary>
    Private Sub UpDateListView()
        Dim objItem As ListViewItem
        For Each objItem In lstUser.Items
            Me.DispListViewItem(objItem)
        Next
    End Sub

    ''' <summary>
    ''' Redraws one row in place through its Tag. It walks the visible columns exactly as
    ''' DispListView does, so it needs the row to have been built with the current column set;
    ''' otherwise the sub item indices would not line up.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objInfo As DataObjectV40.Device.UserAuth.CUserInfo
        Dim i As Integer
        Dim intColumnIndex As Integer

        objInfo = GetObject(Me.GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objInfo)
            With .SubItems
                ' intColumnIndex advances only on visible columns, keeping it in step with the
                ' packed sub items that DispListView created.
                intColumnIndex = 0
                .Item(intColumnIndex).Text = Me.GetItemData(objInfo, 0)
                For i = 1 To m_ParameterInfo.UserListColumn.Count - 1
                    If m_ParameterInfo.UserListColumn.Item(i).ColumnVisible Then
                        intColumnIndex = intColumnIndex + 1
                        .Item(intColumnIndex).Text = Me.GetItemData(objInfo, m_ParameterInfo.UserListColumn.Item(i).ItemNo)
                    End If
                Next i
            End With
        End With

    End Sub

    ''' <summary>
    ''' Resizing needs no work here.
    ''' </summary>
    Private Sub MfpUserSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' On load, the count label is filled first and the list is then built. DispListView calls
    ''' GetDataCount again at its end.
    ''' </summary>
    Private Sub MfpUserSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '件数取得
        Me.GetDataCount()

        'データ表示
        DispListView()
    End Sub

    '------------------------------------------------------------------------------
    '   [機能]           リスト項目設定ボタンについて、押下時の処理を実行します。
    '   [戻り値]         なし
    '   [引数]   sender : オブジェクト
    '            e : イベント
    '   [機能説明]       表示項目の設定を行います。
    '   [備考]           
    '------------------------------------------------------------------------------
    Private Sub btnListColumnSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        ' The column dialog starts from the current column collection and gets the help folder
        ' path.
        Dim FListColumnSetting As New GUI.Common.FListColumnSetting(m_ParameterInfo.UserListColumn, m_ParameterInfo.HelpFolderPath)

        Try
            With FListColumnSetting
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' After OK the new column set replaces the old one. The columns are rebuilt
                    ' and resized before DispListView, because DispListView creates sub items for
                    ' the visible columns of the new set.
                    m_ParameterInfo.UserListColumn = .ListColumnCollection
                    Utility.CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
                    CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserListColumn, lstUser)
                    DispListView()
                    ' The tree is refreshed only when the column set changed.
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

                End If
            End With
        Catch ex As Exception
            ' Any exception during the dialog or the rebuild is shown as an error message, and the
            ' dialog is still disposed in Finally.
            myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
        Finally
            FListColumnSetting.Dispose()
            FListColumnSetting = Nothing
        End Try

    End Sub

    '------------------------------------------------------------------------------
    '   [機能]        追加ボタン押下時のコールバックルーチン
    '   [戻り値]      なし
    '   [引数]        なし
    '   [機能説明]    追加ボタン押下時のコールバックルーチン
    '   [備考]        
    '------------------------------------------------------------------------------
    Private Sub btnAdd_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click
        ' Builds a new user from a template, edits it in FEdit, and appends it to the collection
        ' only when both the template step and the edit dialog end with OK.
        Dim FList As Setting.Authentication.User.Template.FList
        Dim FEdit As Setting.Authentication.User.FEdit
        Dim objUserInfo As Device.UserAuth.CUserInfo
        Dim objTemplate As Template.CTemplate
        Dim objDlgResult As DialogResult
        Dim intTotalEntryData As Integer
        Dim intIndex As Integer

        '初期化
        objTemplate = m_ParameterInfo.FDeviceView.GetTemplate

        objUserInfo = Nothing
        ' With automatic template apply on, the default template is converted straight away and no
        ' list is shown. Otherwise the operator picks a template; Cancel leaves objUserInfo as
        ' Nothing and nothing is added.
        If objTemplate.UserTemplateAutoApply = True Then 'テンプレート自動反映ON
            objUserInfo = DataConvertV40.UnityToUnity.V20toV40.UserAuth.CUser.ConvertItem( _
                objTemplate.UserTemplateList(objTemplate.UserTemplateList.DefaultIndex).Template, _
                Nothing)
        Else
            'テンプレートリストを表示
            FList = New Setting.Authentication.User.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
            With FList
                objDlgResult = .ShowDialog() 'OKならば
                If objDlgResult = Windows.Forms.DialogResult.OK Then
                    objUserInfo = DataConvertV40.UnityToUnity.V20toV40.UserAuth.CUser.ConvertItem( _
                        .SelectedTemplate.Template, _
                        Nothing)
                End If
            End With
            FList.Dispose()
            FList = Nothing
        End If

        ' Nothing is added when no template was chosen, but focus still returns to the list.
        If Not (objUserInfo Is Nothing) Then

            '参照グループ・ライセンスリスト作成
            Utility.CUser.InitReferGroupList(objUserInfo)

            '認証ユーザアカウント設定画面を表示
            FEdit = New Setting.Authentication.User.FEdit(m_ParameterInfo, m_DeviceInfo, True)
            ' IsDisplayValue stays False while the user is being edited and is set True only after
            ' OK.
            objUserInfo.IsDisplayValue = False
            With FEdit
                ' ListIndex is the row count, which is the position the new user takes once it is
                ' appended at the end.
                .ListIndex = Me.lstUser.Items.Count
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
                ' Edit and original are separate copies, so changes made in the dialog do not
                ' alter the baseline it compares against.
                .EditUserInfo = objUserInfo.Copy()
                .OriginalUserInfo = objUserInfo.Copy()
                .UserBoxCount = 0
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' A new user is always flagged Appended and added at the end of the
                    ' collection, which DispListView then shows as the last row.
                    .EditUserInfo.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    .EditUserInfo.IsDisplayValue = True
                    Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)

                    'エントリーデータ件数をカウントアップします。
                    intTotalEntryData = Me.GetDataCount()

                    'データを表示する
                    Me.DispListView()

                    '選択行をクリアする
                    Me.ClearSelectedRow()

                    '追加行を選択行にする
                    intIndex = Me.lstUser.Items.Count - 1
                    ' The new user was added at the end of the collection, so its row is the last
                    ' row of the list, e.g. 8 rows selects row 7.
                    Me.lstUser.Items.Item(intIndex).Selected = True

                    'ボタンの有効／無効を設定
                    Me.SetButtonsEnabled()
                    ' The tree is refreshed only after an accepted add.
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

                End If
            End With
            FEdit.Dispose()
            FEdit = Nothing

        End If

        ' Focus returns to the list on every path, including Cancel.
        lstUser.Focus()

    End Sub

    ''' <summary>
    ''' Deselects every selected row so that only the newly added row is selected afterwards.
    ''' </summary>
    Private Sub ClearSelectedRow()
        Dim objLvItem As ListViewItem
        For Each objLvItem In Me.lstUser.SelectedItems
            objLvItem.Selected = False
        Next objLvItem

    End Sub

    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' The number of selected rows picks the path: none shows an error, one opens the single
        ' edit, and more than one opens the bulk edit.
        Select Case lstUser.SelectedItems.Count
            Case 0

                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Return

            Case 1
                SingleEdit()
            Case Else
                '複数行選択時
                MultiEdit()

        End Select

    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : MultiEdit
    '   機能及び目的   : 複数行選択時の編集処理
    '   これを呼び出す関数 : btnEdit_AcsD_Click
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/09/02
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Sub MultiEdit()

        ' Bulk edit of all selected users in one FEdit dialog. GetList merges them into one user
        ' and fills objEditState; SetList writes the result back to each selected user.
        Dim objEdit As Setting.Authentication.User.FEdit
        Dim objUserInfo As Device.UserAuth.CUserInfo
        Dim objUserInfoOrg As Device.UserAuth.CUserInfo
        Dim objEditState As New Setting.Authentication.Parameter.CUserEditState
        objUserInfo = Me.GetList(objEditState)
        ' The bulk dialog compares against a default user rather than any one user's original.
        objUserInfoOrg = New Device.UserAuth.CUserInfo
        objUserInfoOrg.SetDefault()

        objEdit = New Setting.Authentication.User.FEdit(m_ParameterInfo, m_DeviceInfo, False)
        With objEdit
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
            ' -1 is passed as ListIndex, since no single row is being edited.
            .ListIndex = -1
            ' The same objEditState object goes to the dialog and later to SetList, so whatever
            ' the dialog records in it is what SetList acts on.
            .EditState = objEditState
            .EditUserInfo = objUserInfo
            .OriginalUserInfo = objUserInfoOrg
            .UserBoxCount = 0
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' No rows are added or removed, so redrawing existing rows with UpDateListView is
                ' enough.
                Me.SetList(.EditUserInfo, objEditState)
                Me.UpDateListView()
                lstUser.Focus()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End With
        objEdit.Dispose()
        objEdit = Nothing

    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : SetList
    '   機能及び目的   : 選択されたレコード情報を一括設定する
    '   これを呼び出す関数 : MultiEdit
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/09/02
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Sub SetList(ByVal objEdit As Device.UserAuth.CUserInfo, _
                    ByVal objEditState As Setting.Authentication.Parameter.CUserEditState)
        ' Copies the bulk-edited values into every selected user through objEditState, then
        ' validates each user and sets its EditFlag.
        Dim intLstItemIndex As Integer
        Dim intSelectedListViewItemIndex As Integer
        Dim objUserInfo As Device.UserAuth.CUserInfo
        Dim objAuthNo As String = ""

        With objEdit


            ' Each selected row is mapped through its Tag to a collection index; that index is
            ' used for validation and for finding the original.
            For intSelectedListViewItemIndex = 0 To lstUser.SelectedItems.Count - 1

                intLstItemIndex = Me.SelectedObjectIndex(intSelectedListViewItemIndex)
                objUserInfo = Me.GetObject(intLstItemIndex)
                With objUserInfo

                    ' Each Move call gets the bulk-edited value and the target user's value for
                    ' one field, for every field that GetList compared.
                    objEditState.PasswordText.Move(objEdit.AuthUserSetting.Password, .AuthUserSetting.Password)
                    objEditState.MailAddressText.Move(objEdit.AuthUserSetting.Address, .AuthUserSetting.Address)
                    objEditState.TrackCombo.Move(objEdit.AuthUserSetting.TrackName, .AuthUserSetting.TrackName)
                    objEditState.ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, .AuthUserSetting.ColorPrint.IsPrint)
                    objEditState.BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, .AuthUserSetting.BwPrint.IsPrint)
                    objEditState.CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, .AuthUserSetting.FunctionLimit.IsEnableCopy)
                    objEditState.ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, .AuthUserSetting.FunctionLimit.IsEnableScan)
                    objEditState.FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, .AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                    objEditState.BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, .AuthUserSetting.FunctionLimit.IsEnableBox)
                    objEditState.PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, .AuthUserSetting.FunctionLimit.IsEnablePrint)
                    objEditState.PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, .AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                    objEditState.ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, .AuthUserSetting.ColorSend.IsSend)
                    objEditState.ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, .AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                    objEditState.AddressManualInputEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput, .AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)

                    ' The counter limit settings are moved together with the counter clear flags
                    ' of both users.
                    objEditState.LimitSetting.Move( _
                        objEdit.AuthUserSetting, .AuthUserSetting, _
                        objEdit.IsExecuteCounterClear, .IsExecuteCounterClear)

                    ' The box limit setting works on the whole AuthUserSetting objects.
                    objEditState.BoxLimitSetting.Move( _
                        objEdit.AuthUserSetting, .AuthUserSetting)

                    objEditState.ReferSetting.Move( _
                        objEdit.AuthUserSetting.ReferLicence, .AuthUserSetting.ReferLicence)

                End With

                ' GetList blanks the icon when the selected users' icons differ. An empty icon
                ' here leaves each user's own icon; a non-empty one, e.g. chosen in the dialog, is
                ' applied to all of them.
                If objEdit.AuthUserSetting.IconID.Length > 0 Then
                    objUserInfo.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
                End If

                '整合性チェック
                If Utility.CUser.Validator( _
                                 objUserInfo, _
                                 m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                 m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                 intLstItemIndex, _
                                 m_DeviceInfo.DeviceData.Authentication.UserCollection, _
                                 m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                                 Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo), _
                                 objAuthNo, _
                                 m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False Then

                    ' A failed validation gives OnError, which takes the place of Appended,
                    ' Registered or Modified.
                    objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError

                Else

                    'オリジナルっぽいのが存在しなかったら
                    If intLstItemIndex + 1 > Me.GetOriginalCollection.Count Then
                        'このメソッドを参照しているところでは新規追加行の同一データ編集が帰ってくることはない
                        '新規レコードの編集前状態を引数が上書きしている
                        objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended

                    ElseIf objUserInfo.Equals(Me.GetOriginalInfo(intLstItemIndex)) Then
                        ' The user matches its original, so this bulk edit left it unchanged.
                        ' Registered is the flag set in that case.
                        objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

                        'それ以外
                    Else
                        objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified

                    End If

                End If

            Next intSelectedListViewItemIndex
        End With

    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : GetList()
    '   機能及び目的   : レコードを取得する
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '       objEditState - 各コントロールの状態管理クラス
    '   作成日付           : 04/09/02
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Function GetList(ByVal objEditState As Setting.Authentication.Parameter.CUserEditState) _
        As Device.UserAuth.CUserInfo
        ' Merges the selected users into one copy for the bulk dialog. The copy starts from the
        ' first selected user, and objEditState records, field by field, what each further
        ' selected user shows.
        Dim i As Integer
        Dim objUserInfo As Device.UserAuth.CUserInfo
        Dim objUserInfoSelected As Device.UserAuth.CUserInfo
        Dim strIconID As String

        ' The first selected user's icon is the starting value, and it is kept only if every
        ' selected user has the same icon.
        strIconID = Me.GetObject(Me.SelectedObjectIndex(0)).AuthUserSetting.IconID

        ' A copy is made so that the merged result never changes the real first user.
        objUserInfo = Me.GetObject(Me.SelectedObjectIndex(0)).Copy
        ' The merged user's name is replaced with a fixed value, so the first user's name is not
        ' carried into the bulk dialog.
        objUserInfo.AuthUserSetting.UserName = "U"

        ' Starts at the second selected row, because the first one is the base of the copy. With
        ' only one selected row the loop does not run.
        For i = 1 To lstUser.SelectedItems.Count - 1
            objUserInfoSelected = Me.GetObject(Me.SelectedObjectIndex(i))
            ' Any differing icon clears strIconID for good. For icons A, A, B it ends up as an
            ' empty string.
            If strIconID <> objUserInfoSelected.AuthUserSetting.IconID Then
                strIconID = ""
            End If

            With objEditState
                ' Each Compare call gets the merged copy's value and this user's value for one
                ' field. The same fields are later written back by SetList's Move calls.
                .PasswordText.Compare(objUserInfo.AuthUserSetting.Password, objUserInfoSelected.AuthUserSetting.Password)
                .MailAddressText.Compare(objUserInfo.AuthUserSetting.Address, objUserInfoSelected.AuthUserSetting.Address)
                .TrackCombo.Compare(objUserInfo.AuthUserSetting.TrackName, objUserInfoSelected.AuthUserSetting.TrackName)
                .ColorEnabledCheck.Compare(objUserInfo.AuthUserSetting.ColorPrint.IsPrint, objUserInfoSelected.AuthUserSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Compare(objUserInfo.AuthUserSetting.BwPrint.IsPrint, objUserInfoSelected.AuthUserSetting.BwPrint.IsPrint)
                .CopyEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy, objUserInfoSelected.AuthUserSetting.FunctionLimit.IsEnableCopy)
                .ScanEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan, objUserInfoSelected.AuthUserSetting.FunctionLimit.IsEnableScan)
                .FaxEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objUserInfoSelected.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                .BoxEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox, objUserInfoSelected.AuthUserSetting.FunctionLimit.IsEnableBox)
                .PrintEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint, objUserInfoSelected.AuthUserSetting.FunctionLimit.IsEnablePrint)
                .PrintSendEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objUserInfoSelected.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                .ColorSendEnabledCheck.Compare(objUserInfo.AuthUserSetting.ColorSend.IsSend, objUserInfoSelected.AuthUserSetting.ColorSend.IsSend)
                .ScanToUSBEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objUserInfoSelected.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

                .LimitSetting.Compare( _
                    objUserInfo.AuthUserSetting, objUserInfoSelected.AuthUserSetting, _
                    objUserInfo.IsExecuteCounterClear, objUserInfoSelected.IsExecuteCounterClear)

                .BoxLimitSetting.Compare( _
                    objUserInfo.AuthUserSetting, objUserInfoSelected.AuthUserSetting)

                .ReferSetting.Compare( _
                    objUserInfo.AuthUserSetting.ReferLicence, objUserInfoSelected.AuthUserSetting.ReferLicence)

                .AddressManualInputEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput, objUserInfoSelected.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)

            End With
        Next

        ' The icon is set only after the loop, once the whole selection has been compared.
        objUserInfo.AuthUserSetting.IconID = strIconID

        Return objUserInfo

    End Function

    ''' <summary>
    ''' The original users come from DeviceDataB02. The code treats index n there as the original of
    ''' index n in DeviceData's user collection.
    ''' </summary>
    Private Function GetOriginalCollection() As DataObjectV40.Device.UserAuth.CUserInfoCollection
        Return m_DeviceInfo.DeviceDataB02.Authentication.UserCollection
    End Function
    ''' <summary>
    ''' Returns Nothing for an index beyond the originals, which is how users added in this session
    ''' are recognised. E.g. with 10 originals, index 10 gives Nothing.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV40.Device.UserAuth.CUserInfo
        If intIndex > Me.GetOriginalCollection.Count - 1 Then
            Return Nothing
        Else
            Return Me.GetOriginalCollection.Item(intIndex)
        End If
    End Function

    '認証ユーザ情報設定（単一行選択時）
    Private Sub SingleEdit()
        ' Edits one selected user in FEdit and writes the edited copy back in place of the
        ' original object, then revalidates the whole collection.
        Dim objEdit As New Setting.Authentication.User.FEdit(m_ParameterInfo, m_DeviceInfo, True)
        Dim intSelectedListViewItemIndex As Integer
        Dim objUserInfoOrg As Device.UserAuth.CUserInfo
        Dim intBoxCount As Integer

        ' The collection index comes from the first selected row's Tag.
        intSelectedListViewItemIndex = Me.SelectedObjectIndex(0)

        With objEdit
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
            .ListIndex = intSelectedListViewItemIndex
            ' The dialog edits a copy, so Cancel leaves the stored user unchanged.
            .EditUserInfo = Me.GetObject(intSelectedListViewItemIndex).Copy

            'エラーデータのとき
            If (Me.GetObject(intSelectedListViewItemIndex).IsError) Then
                objUserInfoOrg = New Device.UserAuth.CUserInfo
                objUserInfoOrg.SetDefault()

                '追加データのとき
            ElseIf (Me.GetObject(intSelectedListViewItemIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                objUserInfoOrg = New Device.UserAuth.CUserInfo
                objUserInfoOrg.SetDefault()

            Else
                'オリジナル情報を退避
                objUserInfoOrg = Me.GetOriginalInfo(intSelectedListViewItemIndex).Copy
            End If

            .OriginalUserInfo = objUserInfoOrg

            ' The user box count is looked up by the original's name and server in DeviceDataB02's
            ' box list. For error or appended rows this is the default user's name.
            intBoxCount = Utility.CUser.GetUserBoxCount( _
                objUserInfoOrg.AuthUserSetting.UserName, _
                objUserInfoOrg.AuthUserSetting.ServerName, _
                m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, _
                Me.m_ParameterInfo.IsAuthTypeServer(Me.m_DeviceInfo))

            .UserBoxCount = intBoxCount

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' A row past the end of the originals is new in this session and stays Appended even
                ' after editing.
                If intSelectedListViewItemIndex + 1 > Me.GetOriginalCollection.Count Then

                    '追加データだったら
                    .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended

                ' When the edit matches the original, the flag goes back to Registered even if the
                ' user was earlier Modified.
                ElseIf .EditUserInfo.Equals(Me.GetOriginalInfo(intSelectedListViewItemIndex)) Then
                    'データが変更されていなかったら
                    .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

                Else
                    'データを変更した場合
                    .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified

                End If

                'データを更新する
                Me.GetObject(intSelectedListViewItemIndex) = .EditUserInfo

                ' Validation runs over the whole collection against the originals, not only the
                ' edited user, after the replacement is stored.
                With m_DeviceInfo.DeviceData
                    'データの整合性チェック
                    Utility.CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, _
                        .Authentication.TrackCollection, _
                        Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo), _
                        .Authentication.UserCollection, _
                        Me.m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, _
                        .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
                End With

                'データ件数を取得する
                Me.GetDataCount()

                'データを表示する
                Me.UpDateListView()
            End If
        End With

        'ボタンの有効／無効を設定
        Me.SetButtonsEnabled()

        ' SetButtonsEnabled and the tree refresh run even when the dialog was cancelled.
        objEdit.Dispose()
        objEdit = Nothing

        lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : GetDataCount
    '   機能及び目的   : データ件数を取得する
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '       データ件数を取得する関数を呼び出す。
    '   作成日付           : 04/08/12
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Function GetDataCount() As Integer
        ' DataCount fills the maximum, entry, empty and invalid counts through ByRef arguments.
        ' The entry and empty counts are kept in fields for IsDataFull and callers.
        Dim intMaxCount As Integer
        Dim intInvalidEntryCount As Integer
        Utility.CUser.DataCount(Me.m_DeviceInfo.DeviceData.Authentication, intMaxCount, Me.myEntryCount, Me.myEmptyCount, intInvalidEntryCount)
        DispEntryCount(Me.myEntryCount, intMaxCount)
        Return Me.myEntryCount

    End Function

    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
        ' E.g. 5 entries with a maximum of 100 and unit " items" give "5 / 100 items".
        Me.lblUserItemCount.Text = intEntryCount.ToString & Me.mySpltUnit & intMaxCount.ToString & Me.myItemUnit
    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : btnDelete_Acs_Click
    '   機能及び目的   : 削除ボタン押下時のコールバックルーチン
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/08/23
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Nothing changes unless the operator confirms.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            Dim intListViewIndex As Integer
            Dim intSelectedRow As Integer
            Dim objUserInfo As Device.UserAuth.CUserInfo
            Dim objUserInfoOrg As Device.UserAuth.CUserInfo
            Dim strAuthNo As String

            ' Runs from the last selected row to the first, so removing a row does not shift the
            ' positions of selected rows not yet handled.
            For intSelectedRow = lstUser.SelectedItems.Count - 1 To 0 Step -1
                ' The user is fetched before its row can be removed, since the lookup goes through
                ' the selected row's Tag.
                objUserInfo = SelectedObject(intSelectedRow)

                objUserInfoOrg = Me.GetOriginalInfo(Me.SelectedObjectIndex(intSelectedRow))
                strAuthNo = objUserInfo.AuthUserSetting.AuthNo

                ' A user with no original was added in this session and is removed from both the
                ' collection and the list. A user with an original stays, with its row, and is
                ' flagged Deleted.
                If objUserInfoOrg Is Nothing Then

                    'オリジナルデータがなかった場合
                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objUserInfo)
                    ' The list position of this selected row, taken before the row is deselected
                    ' and removed.
                    intListViewIndex = lstUser.SelectedIndices(intSelectedRow)

                    ' Deselected before removal so it leaves the selection at once.
                    lstUser.Items.Item(intListViewIndex).Selected = False
                    lstUser.Items.Item(intListViewIndex).Remove()

                Else
                    objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' The AuthNo read before the flag change is written back onto the Deleted
                    ' user.
                    objUserInfo.AuthUserSetting.AuthNo = strAuthNo

                End If

            Next intSelectedRow

            With m_DeviceInfo.DeviceData.Authentication
                'Tag再設定
                If .UserCollection.Count > 0 Then
                    ' Tags are renumbered after removals so that rows line up with the shrunken
                    ' collection again. They are stored as strings here, which CInt in
                    ' GetObjectIndex converts back.
                    For intListViewIndex = 0 To .UserCollection.Count - 1
                        lstUser.Items.Item(intListViewIndex).Tag = intListViewIndex.ToString()
                    Next intListViewIndex
                End If
            End With

            'データの整合性チェック
            With m_DeviceInfo.DeviceData

                ' The whole collection is revalidated after the deletions.
                Utility.CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, _
                    .Authentication.TrackCollection, _
                    Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo), _
                    .Authentication.UserCollection, _
                    Me.m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, _
                    .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
            End With

            'データ件数を取得する
            Me.GetDataCount()

            'データを表示する
            Me.UpDateListView()

            'ボタンの有効／無効を設定
            Me.SetButtonsEnabled()

            ' Focus and the tree refresh follow only a confirmed delete.
            lstUser.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

        End If

    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : GetObject
    '   機能及び目的   : 認証ユーザ情報へのアクセスを行う
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '       認証ユーザ情報へのアクセスを行う
    '       intObjectIndex - オブジェクトのインデックス
    '   作成日付           : 04/08/20
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV40.Device.UserAuth.CUserInfo
        Get
            ' Reads or replaces the user at a collection index. The setter is used to store edited
            ' copies back in place.
            Return m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV40.Device.UserAuth.CUserInfo)
            m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex) = Value
        End Set
    End Property

    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' The Tag may hold an Integer from DispListView or a string from the delete renumbering;
        ' CInt handles both.
        Return CInt(intListViewItem.Tag)
    End Function

    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV40.Device.UserAuth.CUserInfo
        Dim intObjectIndex As Integer

        ' No selection maps to Nothing rather than an exception.
        intObjectIndex = Me.SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then Return Nothing

        Return Me.GetObject(intObjectIndex)
    End Function

    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' Returns -1 when the list is empty or nothing is selected; otherwise the collection index
        ' from the selected item's Tag.
        If Me.lstUser.Items.Count = 0 Then Return -1
        If Me.lstUser.SelectedItems.Count = 0 Then Return -1
        Return Me.GetObjectIndex(Me.lstUser.SelectedItems.Item(intSelectedIndex))
    End Function

    ' リストビュー上の行数とボタンの状態
    Public Sub SetButtonsEnabled()
        ' 認証ユーザアカウントが空かどうか
        Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus = Me.GetEmptyUnder

        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim bolEdited As Boolean
        Dim bolDeleted As Boolean

        ' Sets Edit, Delete, Add and Copy from the selection, then Paste and the column setting,
        ' and finally disables Copy when any selected row has an error flag.
        Select Case (lstUser.SelectedItems.Count)

            Case 0
                ' まったく選択されていなかったら
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                ' Add is enabled only under device authentication and while IsDataFull reports a
                ' free slot.
                SetEnabledAddButton(IsAuthTypeDevice() And Me.IsDataFull())
                SetEnabledCopyButton(False)

            Case 1
                ' 単一行選択時
                Me.GetSelectedRowStatus(objDataExist, bolEdited, bolDeleted)

                ' A selected row whose user does not exist cannot be edited, deleted or copied. A
                ' deleted user can't be either.
                Dim objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo = Me.SelectedObject(0)
                If objUserInfo.IsExist Then
                    SetEnabledEditButton(Not bolDeleted)
                    SetEnabledDeleteButton(Not bolDeleted)
                    SetEnabledAddButton(IsAuthTypeDevice() And Me.IsDataFull())
                    SetEnabledCopyButton(Not bolDeleted)

                Else
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(IsAuthTypeDevice() And Me.IsDataFull())
                    SetEnabledCopyButton(False)

                End If

            Case Else
                ' 複数行選択時
                Me.GetSelectedRowStatus(objDataExist, bolEdited, bolDeleted)

                ' With several rows, Edit needs every selected user to be an entry and none
                ' deleted. Delete and Copy only need no deleted row.
                SetEnabledEditButton(bolEdited And (Not bolDeleted))
                SetEnabledDeleteButton(Not bolDeleted)
                SetEnabledAddButton(IsAuthTypeDevice() And Me.IsDataFull())
                SetEnabledCopyButton(Not bolDeleted)

        End Select

        ' 貼付けボタンは、選択行数に関わらず設定します。
        SetEnabledPasteButton(IsAuthTypeDevice() And Me.IsExistCopyData(objDataEmptyUnder))

        ' The column setting is always available.
        SetEnabledSetDispItemButton(True)
        ' Checked last so it overrides the Copy state set above. Any selected row flagged
        ' OnError or OnErrorDuplicate blocks Copy.
        If isSelectedErrorData() Then
            SetEnabledCopyButton(False)
        End If
    End Sub

    ''' <summary>
    ''' LimitOver means no free slot remains, and Normal means at least one does.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        If Not Me.IsDataFull() Then
            Return CParameterInfo.DataEmptyStatus.LimitOver
        Else
            Return CParameterInfo.DataEmptyStatus.Normal
        End If
    End Function

    ''' <summary>
    ''' True when any selected row's user is flagged OnError or OnErrorDuplicate; other flags are
    ''' ignored.
    ''' </summary>
    Private Function isSelectedErrorData() As Boolean

        For Each objLvItem As ListViewItem In Me.lstUser.SelectedItems
            Select Case Me.GetObject(Me.GetObjectIndex(objLvItem)).EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError
                    Return True
                Case Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    ' 処理なし

            End Select
        Next

        Return False
    End Function

    ''' <summary>
    ''' False when the clipboard holds no users or no slot is free. Any other status falls to Case
    ''' Else and returns the default False.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        If m_ParameterInfo.FDeviceView.ClipBoardCountUser() = 0 Then
            Return False
        Else

            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True

                Case Else
            End Select
        End If
    End Function
    ''' <summary>
    ''' The same status mapping as IsExistCopyData, without the clipboard check.
    ''' </summary>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True

            Case Else
        End Select
    End Function

    ' レコードが存在しているかどうか
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean

        ' Other statuses fall through and return the default False.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True

            Case Else
        End Select

    End Function

    ' 認証ユーザアカウントの空きがあるかどうか
    Private Function IsDataFull() As Boolean

        ' True when at least one free slot remains, i.e. myEmptyCount is not zero.
        If myEmptyCount = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ' 選択行のステータスを返します。
    ' 取得するステータスは以下の3つです。
    ' 1.レコードが存在しているかどうか(ByRef objDataExist As CParameterInfo.DataExistStatus)
    ' 2.全選択行が追加or変更されているかどうか(ByRef bolAllEdited As Boolean)
    ' 3.一行でも削除行があるかどうか(ByRef bolDeleted As Boolean)
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)

        Dim intSelectedRow As Integer
        Dim intEditCount As Integer = 0
        Dim intEntryCount As Integer = 0
        Dim intDeleteCount As Integer = 0
        Dim objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo

        ' Counts entries, existing users and deleted users over the selection in one pass.
        For intSelectedRow = 0 To lstUser.SelectedItems.Count - 1

            objUserInfo = SelectedObject(intSelectedRow)

            If objUserInfo.IsEntry Then
                intEditCount = intEditCount + 1
            End If

            If objUserInfo.IsExist Then
                intEntryCount = intEntryCount + 1
            End If

            If objUserInfo.IsDeleted Then
                intDeleteCount = intDeleteCount + 1
            End If

        Next

        ' ExistEntryData as soon as one selected user exists.
        If (intEntryCount = 0) Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' bolAllEdited needs every selected user to be an entry. E.g. 3 selected with 2 entries
        ' gives False.
        If (intEditCount = lstUser.SelectedItems.Count) Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' A single deleted row is enough to set bolDeleted.
        If (intDeleteCount > 0) Then
            bolDeleted = True
        Else
            bolDeleted = False
        End If

    End Sub

    ''' <summary>
    ''' Keeps the form button, context menu item and main menu item in step. The same holds for the
    ''' other setters below.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        btnDelete_Acs.Enabled = blnEnabled
        ctmRemove.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        btnAdd_AcsD.Enabled = blnEnabled
        ctmAppend.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        btnListColumnSetting_AcsD.Enabled = blnEnabled
        ctmListColumnSetting.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Copy and Paste have no form button, only the context menu and main menu items.
    ''' </summary>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        Me.ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        Me.ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    Private Sub lstUser_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstUser_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.SetButtonsEnabled()
    End Sub
    Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PerformClick only raises Click when the button can be selected, so a disabled Edit
        ' button also blocks the double click.
        Me.btnEdit_AcsD.PerformClick()
    End Sub
    '----------------------------------------------------------------------
    '
    '   関数        名 : ClearCounterProcess
    '   機能及び目的   : 
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/08/26
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Public Sub ClearCounterProcess()

        ' Clears counters for the selected users, or for all users when none is selected, using
        ' the choices made in FCounterClear.
        Dim intTargetIndex As Integer
        Dim FCounterClear As Setting.Authentication.User.FCounterClear
        ' With no users at all, an error is shown and no dialog opens.
        If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Return
        End If

        With myResultCounterLimitSetting
            ' Any selection limits the target to the selected rows; no selection targets every
            ' row.
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            ' The counts of users with each limit on are passed to the dialog through the shared
            ' settings object.
            Me.GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        FCounterClear = New Setting.Authentication.User.FCounterClear(m_ParameterInfo, Me.m_DeviceInfo, myResultCounterLimitSetting)
        With FCounterClear
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The Target read after OK is the one stored before the dialog opened, unless
                ' FCounterClear changed it in the shared object.
                Select Case Me.myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        'データの数だけ繰り返す
                        For intTargetIndex = 0 To Me.lstUser.Items.Count - 1
                            'データの取得ループ
                            Me.myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.GetObject(intTargetIndex))
                            'データを一行表示する
                            Me.DispListViewItem(Me.lstUser.Items.Item(intTargetIndex))
                        Next intTargetIndex
                    ' Selected rows are taken in selection order, and each user is updated and
                    ' then its row redrawn.
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        'リストビュー上に設定されているデータの数だけ繰り返す
                        For intTargetIndex = 0 To Me.lstUser.SelectedItems.Count - 1
                            'データの取得ループ
                            Me.myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.SelectedObject(intTargetIndex))
                            'データを一行表示する
                            Me.DispListViewItem(Me.lstUser.SelectedItems.Item(intTargetIndex))

                        Next intTargetIndex

                End Select

            End If
        End With

        'ボタンの有効／無効を設定
        Me.SetButtonsEnabled()

        ' SetButtonsEnabled, disposal, focus and tree refresh run whether or not the dialog was
        ' accepted.
        FCounterClear.Dispose()
        FCounterClear = Nothing

        lstUser.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Sets counter limits through FCounterLimit, with the same target choice, count gathering and
    ''' row update flow as ClearCounterProcess.
    ''' </summary>
    Public Sub CounterLimitSettingProcess()

        Dim intTargetIndex As Integer
        Dim fLimit As Setting.Authentication.User.FCounterLimit
        If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            Me.myMessageBox.ShowErrorMsg("Error_NoData", "")
            Return
        End If

        With myResultCounterLimitSetting
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            Me.GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        fLimit = New Setting.Authentication.User.FCounterLimit(m_ParameterInfo, Me.m_DeviceInfo, myResultCounterLimitSetting)
        With fLimit
            ' Only the update call differs from ClearCounterProcess; the dialog decides the values
            ' held in the shared settings object.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Select Case Me.myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        'データの数だけ繰り返す
                        For intTargetIndex = 0 To Me.lstUser.Items.Count - 1
                            'データの取得ループ
                            Me.myResultCounterLimitSetting.UpdateLimitSettingUser(Me.GetObject(intTargetIndex))
                            'データを一行表示する
                            Me.DispListViewItem(Me.lstUser.Items.Item(intTargetIndex))
                        Next intTargetIndex
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        'リストビュー上に設定されているデータの数だけ繰り返す
                        For intTargetIndex = 0 To Me.lstUser.SelectedItems.Count - 1
                            'データの取得ループ
                            Me.myResultCounterLimitSetting.UpdateLimitSettingUser(Me.SelectedObject(intTargetIndex))
                            'データを一行表示する
                            Me.DispListViewItem(Me.lstUser.SelectedItems.Item(intTargetIndex))

                        Next intTargetIndex

                End Select

            End If
        End With 'fLimit

        'ボタンの有効／無効を設定
        Me.SetButtonsEnabled()

        fLimit.Dispose()
        fLimit = Nothing

        lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

#Disable Warning IDE0060 ' 未使用のパラメーターを削除します
    ''' <summary>
    ''' Counts, over the target rows, how many users have the total, color and black-and-white
    ''' limits on. E.g. 3 selected users, two with the total limit on and none with the others, give
    ''' 2, 0, 0 and a data count of 3.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                             ByRef intTotalLimitOnCount As Integer, _
                             ByRef intColorLimitOnCount As Integer, _
                             ByRef intBwLimitOnCount As Integer, _
                             ByRef intDataCount As Integer)
#Enable Warning IDE0060 ' 未使用のパラメーターを削除します
        Dim intRowIndex As Integer
        ' The three limit counts are reset, but intDataCount is set only in the two known cases.
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0
        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = Me.lstUser.Items.Count
                For intRowIndex = 0 To Me.lstUser.Items.Count - 1
                    With Me.GetObject(intRowIndex).AuthUserSetting
                        If .TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                        If .ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                        If .BwPrint.IsLimitOn Then intBwLimitOnCount += 1
                    End With
                Next intRowIndex
            Case CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = Me.lstUser.SelectedItems.Count
                For intRowIndex = 0 To Me.lstUser.SelectedItems.Count - 1
                    With Me.SelectedObject(intRowIndex).AuthUserSetting
                        If .TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                        If .ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                        If .BwPrint.IsLimitOn Then intBwLimitOnCount += 1
                    End With
                Next intRowIndex
            Case Else
            'Do Nothing
        End Select
    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : ctmEdit_Click
    '   機能及び目的   : 編集ボタンコンテキストメニュー処理
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/08/24
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' The context menu items forward to the form buttons, so they share the buttons' handlers
        ' and enabled state.
        btnEdit_AcsD.PerformClick()
    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : ctmRemove_Click
    '   機能及び目的   : 削除ボタンコンテキストメニュー処理
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/08/24
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : ctmListColumnSetting_Click
    '   機能及び目的   : 表示項目設定ボタンコンテキストメニュー処理
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/08/24
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Sub ctmListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
        btnListColumnSetting_AcsD.PerformClick()
    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : ctmAppend_Click
    '   機能及び目的   : 追加ボタンコンテキストメニュー処理
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/08/24
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Sub ctmAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
        btnAdd_AcsD.PerformClick()
    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : PasteProcess
    '   機能及び目的   : 貼り付け処理
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/09/03
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Public Sub PasteProcess()

        ' Pastes the clipboard users into free rows, starting at the first selected row or at the
        ' end, and appends when no free row is left and the maximum allows it.
        Dim intListViewIndex As Integer
        Dim intTargetIndex As Integer
        Dim intEntryCount As Integer
        Dim intEmptyCount As Integer
        Dim intDeleteCount As Integer
        Dim intDataCount As Integer
        Dim intObjectIndex As Integer
        Dim intNewObjectIndex As Integer
        Dim strAuthNo As String
        Dim strAuthNoTmp As String = ""
        ' Holds the EditFlag chosen for the current pasted user, Appended or Modified, until it is
        ' applied.
        Dim object_garbage As Device.Common.CEnumDefine.EEditFlag

        Dim objUserInfoCopy As DataObjectV40.Device.UserAuth.CUserInfoCollection

        ' 貼付け可能なデータを取得します。
        objUserInfoCopy = Utility.CUser.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo(), _
            m_ParameterInfo.FDeviceView.ClipBoardPasteUser(), Me.m_DeviceInfo, Me.m_DeviceManagementInfo)

        ' 全数貼り付けられない場合は、メッセージで確認してから終了する
        If objUserInfoCopy.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser() Then
            ' 情報不足のため貼り付けには失敗する情報が含まれています。貼り付けを続行しますか？
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                ' When some clipboard users can't be pasted, the operator may stop here; otherwise
                ' the pasteable ones are used.
                Return
            End If
        End If

        ' Nothing happens when no clipboard user can be pasted.
        If objUserInfoCopy.Count = 0 Then
            Return ' 貼り付けるデータがない
        End If

        '貼付開始行
        If lstUser.SelectedItems.Count = 0 Then
            ' With no selection, the start is past the last row, so SearchPasteItemByList returns
            ' -1 at once and every pasted user is appended.
            intListViewIndex = lstUser.Items.Count
        Else
            ' With a selection, the search for free rows starts at the first selected row.
            intListViewIndex = lstUser.SelectedIndices(0)
        End If

        ' The array has one more element than the selection and slot 0 is never used. Rows 2 and 5
        ' selected give elements 0 to 2, with 2 and 5 stored at 1 and 2.
        Dim aryIndex(lstUser.SelectedItems.Count) As Integer

        If lstUser.SelectedItems.Count > 0 Then
            ' 連続した複数行にペーストする場合は、それぞれの行数
            ' 更新対象の連続した箇所の、それぞれの行数を取得します
            For intTargetIndex = 0 To lstUser.SelectedItems.Count - 1
                ' The selected row positions are saved so that they can be reselected after
                ' DispListView rebuilds the list.
                aryIndex(intTargetIndex + 1) = lstUser.SelectedIndices(intTargetIndex)
            Next intTargetIndex
        End If

        '全体サイズ、レコード件数取得
        Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intDataCount, intEntryCount, intEmptyCount, intDeleteCount)

        '貼付分まで繰り返し
        For intTargetIndex = 0 To objUserInfoCopy.Count - 1
            'アイテムに該当する内部コレクションのインデックスを算出
            intNewObjectIndex = SearchPasteItemByList(intListViewIndex)

            With m_DeviceInfo.DeviceData.Authentication.UserCollection
                ' With no free row from the start onward, the user is appended if the entry count
                ' is below the maximum; otherwise pasting stops and the remaining users are
                ' dropped.
                If intNewObjectIndex < 0 Then
                    '貼付可能オブジェクトがない場合は

                    If intEntryCount < intDataCount Then
                        '最大数以内であれば新規追加
                        .Add(objUserInfoCopy.Item(intTargetIndex).Copy)
                        ' The local entry count is raised so that the maximum is checked again for
                        ' each later append.
                        intEntryCount += 1
                        intObjectIndex = .Count - 1
                        ' DataList上のインデックスを取得
                        strAuthNo = (m_DeviceInfo.DeviceData.Authentication.UserCollection.Count).ToString
                        ' Appended users get an AuthNo equal to the new collection count. E.g. the
                        ' 8th user gets "8".
                        object_garbage = Device.Common.CEnumDefine.EEditFlag.Appended
                    Else
                        '最大数をオーバーしていたら終了
                        Exit For
                    End If
                Else
                    'オブジェクトが存在している場合は
                    intObjectIndex = intNewObjectIndex
                    ' A free row keeps its own AuthNo; the pasted copy replaces the user and the
                    ' saved AuthNo is written back just below.
                    strAuthNo = .Item(intObjectIndex).AuthUserSetting.AuthNo
                    object_garbage = Device.Common.CEnumDefine.EEditFlag.Modified
                    '貼付
                    .Item(intObjectIndex) = objUserInfoCopy.Item(intTargetIndex).Copy
                End If

                ' Every pasted user gets the saved AuthNo and flag, and its counter clear request
                ' is turned off.
                With .Item(intObjectIndex)
                    .AuthUserSetting.AuthNo = strAuthNo
                    .EditFlag = object_garbage
                    ' A counter clear request carried over from the copied user is not applied to
                    ' the pasted one.
                    .IsExecuteCounterClear = False
                End With

                ' ペースト後のバリデーションチェック
                ' ペースト貼り付け後の整合性チェックを行います
                If Utility.CUser.Validator( _
                    .Item(intObjectIndex), _
                    m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                    m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                    intObjectIndex, _
                    m_DeviceInfo.DeviceData.Authentication.UserCollection, _
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                    Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo), _
                    strAuthNoTmp, _
                    m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False Then

                    ' A pasted user that fails validation is still kept, flagged OnError.
                    ' isSelectedErrorData then keeps Copy disabled for it.
                    .Item(intObjectIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError
                End If

            End With

            ' The next search starts one row after the slot just filled. After an append the
            ' start is kept, since no empty row remains from there on.
            If intNewObjectIndex >= 0 Then intListViewIndex = intNewObjectIndex + 1

        Next intTargetIndex

        'データを表示する
        Me.DispListView()

        '選択行をクリアする
        Me.lstUser.SelectedItems.Clear()

        'ペースト行を選択行にする
        If UBound(aryIndex) > 0 Then
            ' The rows selected before the paste are reselected. Their positions still exist,
            ' because the paste only fills rows or appends new ones.
            For intTargetIndex = 1 To UBound(aryIndex)
                Me.lstUser.Items.Item(aryIndex(intTargetIndex)).Selected = True
            Next
        End If

        '件数を取得・表示する
        Me.GetDataCount()

        Me.SetButtonsEnabled()

        lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    '----------------------------------------------------------------------
    '
    '   関数        名 : SearchPasteItemByList
    '   機能及び目的   : リスト上の貼付対象アイテムが格納されているコレクション上のインデックスを返す
    '   これを呼び出す関数 : PasteProcess
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/09/07
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        ' Scans from the given row to the end for the first row whose user does not exist and
        ' returns that row's index, or -1. E.g. starting at 2 where rows 2 and 3 exist and row 4
        ' does not, it returns 4.
        Dim intSearchListIndex As Integer
        Dim intReturnValue As Integer

        intReturnValue = -1

        ' A start past the last row gives -1 without scanning.
        If intFirstListIndex <= lstUser.Items.Count - 1 Then

            For intSearchListIndex = intFirstListIndex To lstUser.Items.Count - 1
                If GetObject(Me.GetObjectIndex(lstUser.Items.Item(intSearchListIndex))).IsExist = False Then
                    intReturnValue = intSearchListIndex
                    Exit For
                End If
            Next intSearchListIndex

        End If
        Return intReturnValue
    End Function

    '----------------------------------------------------------------------
    '
    '   関数        名 : CopyProcess
    '   機能及び目的   : コピー処理
    '   これを呼び出す関数 : 
    '   このクラスの関数の呼び出し : 
    '   別クラスの関数の呼び出し : 
    '   関数の説明           : 
    '   作成日付           : 04/08/28
    '   処理の修正の履歴
    '
    '----------------------------------------------------------------------
    Public Sub CopyProcess()
        ' Puts copies of the selected users that are entries on the clipboard; selected rows that
        ' are not entries are skipped.
        Dim intTargetIndex As Integer
        Dim objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo
        Dim objUserInfoCopy As New DataObjectV40.Device.UserAuth.CUserInfoCollection

        For intTargetIndex = 0 To lstUser.SelectedItems.Count - 1
            ' A copy is taken so that clearing the track fields below never touches the stored
            ' user.
            objUserInfo = Me.SelectedObject(intTargetIndex).Copy
            If objUserInfo.IsEntry() Then
                ' 複数貼り付けを許すため、認証番号を空欄にせずそのままコピーする
                If Not Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo) Then ' 対象が連携設定されてない場合は、トラッキングはコピー対象外とする
                    ' The track ID and name are cleared only when the track setting is not visible
                    ' for this device.
                    objUserInfo.AuthUserSetting.TrackID = ""
                    objUserInfo.AuthUserSetting.TrackName = ""
                End If
                objUserInfoCopy.Add(objUserInfo)
            End If
        Next intTargetIndex

        'クリップボードへのコピー
        m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objUserInfoCopy)

        'ボタンの有効／無効を設定
        Me.SetButtonsEnabled()

    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        CopyProcess()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        Me.PasteProcess()
    End Sub

    ''' <summary>
    ''' True when the parameter info does not report server authentication for this device.
    ''' </summary>
    Private Function IsAuthTypeDevice() As Boolean
        Return Not m_ParameterInfo.IsAuthTypeServer(Me.m_DeviceInfo)
    End Function

    Private Sub btnICCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnICCard.Click
        CardIdSerialRead()
    End Sub

    ''' <summary>
    ''' Collects each row's auth number, name and card ID, lets FICCardSerialRead read cards, then
    ''' writes changed card IDs back to the users with the device's auth method and card type.
    ''' </summary>
    Public Sub CardIdSerialRead()

        Dim objFICCardSerialRead As FICCardSerialRead
        Dim objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo
        Dim objUserInfoOlg As DataObjectV40.Device.UserAuth.CUserInfo
        Dim objAuthNoList As Specialized.StringCollection
        Dim objUserNameList As Specialized.StringCollection
        Dim objArrayCardIdList As Specialized.StringCollection
        Dim strCardID As String
        Dim lvi As ListViewItem
        Dim strCardType As String

        ' Runs only when the original device settings in DeviceDataB02 use card authentication.
        If m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth() = False Then Return

        objFICCardSerialRead = New FICCardSerialRead
        objFICCardSerialRead.SetHelpProvider(m_ParameterInfo.HelpFolderPath)

        ' When the reader is not installed the dialog is disposed and nothing changes.
        If objFICCardSerialRead.IsInstalled = False Then
            objFICCardSerialRead.Dispose()
            Return
        End If

        strCardType = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
        ' "Felica" maps to "TypeC" and "Mifare" to "TypeA"; any other card type leaves the
        ' dialog's CardType as it was.
        If strCardType = "Felica" Then
            objFICCardSerialRead.CardType = "TypeC"
        ElseIf strCardType = "Mifare" Then
            objFICCardSerialRead.CardType = "TypeA"
        End If

        objAuthNoList = New Specialized.StringCollection
        objUserNameList = New Specialized.StringCollection
        objArrayCardIdList = New Specialized.StringCollection


        ' The three lists are filled in row order, so index n in each list belongs to row n.
        For Each lvi In lstUser.Items
            objUserInfo = Me.GetObject(Me.GetObjectIndex(lvi))
            objAuthNoList.Add(objUserInfo.AuthUserSetting.AuthNo)
            objUserNameList.Add(objUserInfo.AuthUserSetting.UserName)
            objArrayCardIdList.Add(objUserInfo.UserAuthData.AuthData)
        Next

        With objFICCardSerialRead
            .AuthNoList = objAuthNoList
            .UserNameList = objUserNameList
            .CardIDList = objArrayCardIdList
            ' The view is passed as the dialog's owner; users change only after OK.
            If .ShowDialog(Me) = DialogResult.OK Then
                For Each lvi In lstUser.Items
                    objUserInfo = Me.GetObject(Me.GetObjectIndex(lvi))
                    ' Users added in this session have no original, and GetOriginalInfo returns
                    ' Nothing for them.
                    objUserInfoOlg = Me.GetOriginalInfo(Me.GetObjectIndex(lvi))
                    ' Card IDs are read back from the same collection object given to the dialog,
                    ' by row.
                    strCardID = objArrayCardIdList(lvi.Index)
                    ' A user is updated when it has no original or when its card ID differs from
                    ' the original's. A card ID equal to the original's leaves the user as it is.
                    If objUserInfoOlg Is Nothing OrElse strCardID.Equals(objUserInfoOlg.UserAuthData.AuthData) = False Then
                        objUserInfo.UserAuthData.AuthData = strCardID
                        ' Auth method and card type are copied from DeviceDataB02's device
                        ' settings along with the card ID.
                        objUserInfo.UserAuthData.DeviceAuthMethod = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                        objUserInfo.UserAuthData.CardType = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        ' The user is flagged Modified only when it now differs from its original.
                        If objUserInfoOlg IsNot Nothing AndAlso (objUserInfoOlg.Equals(objUserInfo)) = False Then
                            objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        End If
                        ' The updated user is stored back at the index from its row's Tag.
                        Me.GetObject(Me.GetObjectIndex(lvi)) = objUserInfo
                    End If
                Next

                'データを表示する
                Me.UpDateListView()
                Me.SetButtonsEnabled()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End With
        ' The reader dialog is disposed whether or not it was accepted.
        objFICCardSerialRead.Dispose()

    End Sub

End Class

End Namespace
