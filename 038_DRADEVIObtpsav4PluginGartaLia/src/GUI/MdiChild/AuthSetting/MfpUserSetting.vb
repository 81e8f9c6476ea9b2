' Shows the device's authenticated users in a ListView and lets the operator add, edit, bulk edit,
' delete, copy, paste, clear counters, set print limits and read IC card IDs for them. Every
' action changes m_DeviceInfo.DeviceData.Authentication.UserCollection in place. Each user's
' EditFlag is decided by comparing it, position by position, with the user at the same index in
' DeviceDataB02, which serves as the baseline. Each ListView row carries its collection index in
' Tag, and GetObject, SelectedObject and SelectedObjectIndex turn a row back into its user, so
' rows must stay in collection order. After a change, the handlers typically recount entries with
' GetDataCount, redraw rows, recompute button states with SetButtonsEnabled and refresh the device
' tree through UpdateTree.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.User
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.User.Template
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility
Imports DRADEVIO.bt.Library.UserAuth.GUI

Namespace GUI.MdiChild.AuthSetting
Public Class MfpUserSetting
    Inherits AbstractMfpView

    ''' <summary>
    ''' Created in myInit with the parameter info's title; every error, confirmation and yes/no
    ''' prompt on this view goes through it.
    ''' </summary>
    Dim myMessageBox As bt.psa.v4.Plugin.GartaLia.Library.CMessageBox
    ''' <summary>
    ''' Unit text read once from the designer text of lblUserItemCount, with a leading space, and
    ''' appended after the counts by DispEntryCount.
    ''' </summary>
    Dim myItemUnit As String
    ''' <summary>
    ''' Separator placed between the entry count and the maximum in the count label.
    ''' </summary>
    Dim mySpltUnit As String
    ''' <summary>
    ''' Free user slots reported by the last CUser.DataCount call in GetDataCount; when it is zero,
    ''' IsDataFull returns False, which disables Add and Paste.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Registered entries from the same DataCount call; GetDataCount returns this value and shows
    ''' it in the count label.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' One settings object reused by ClearCounterProcess and CounterLimitSettingProcess; its
    ''' target, selection count and limit-on counts are overwritten at the start of each run before
    ''' it is handed to the dialog.
    ''' </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting

#Region "コンストラクタ"
    ''' <summary>
    ''' Passes the management, device and parameter objects to the base view, builds the designer
    ''' controls, and only then runs myInit, because myInit reads the count label's text and styles
    ''' controls that InitializeComponent creates.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
     ByVal _DeviceInfo As v4.DataObjectV42.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

#End Region

#Region "Initalize"
    '------------------------------------------------------------------------------------------------------
    '	+ 処理概要	: 初期処理
    '	+ 返値		: 
    '	+ 機能説明	：
    '	+ 備考		: 	
    '------------------------------------------------------------------------------------------------------
    Private Sub myInit()
        ' The message box and the counter settings object are created once per view and live as
        ' long as the view.
        myMessageBox = New bt.psa.v4.Plugin.GartaLia.Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = New CResultCounterLimitSetting

        ' コントロールのスタイルをセットする
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
        Library.CFormUtility.SetResourceContext(Me, EditContextMenuUser)

        ' Columns must exist before any DispListView call, since rows add one subitem per visible
        ' column after the first.
        InitListView()

        ' 件数表示      
        myItemUnit = Space(1) & lblUserItemCount.Text
        ' Together with myItemUnit this makes the label read, for 12 entries and a maximum of 100,
        ' "12 / 100" followed by a space and the original label text.
        mySpltUnit = Space(1) & "/" & Space(1)

        ' These handlers are attached once, from the constructor path, so they are never doubled;
        ' a mouse or key release recomputes button states because the selection may have changed,
        ' and a double-click goes through the Edit button's handler.
        AddHandler lstUser.MouseUp, AddressOf lstUser_MouseUp
        AddHandler lstUser.KeyUp, AddressOf lstUser_KeyUp
        AddHandler lstUser.DoubleClick, AddressOf lstUser_DoubleClick

        btnICCard.Text = "ICカード情報連続読込み"
    End Sub

    ''' <summary>
    ''' Applies the shared ListView style and context menu, then rebuilds the columns from
    ''' m_ParameterInfo.UserListColumn; the same column list later decides which subitems
    ''' DispListView and DispListViewItem fill and in what order.
    ''' </summary>
    Private Sub InitListView()
        ' ListViewにスタイルをセット
        Library.CFormUtility.SetListViewStyle(lstUser, EditContextMenuUser, ctlIconList.Items, True)

        ' 項目をセット
        CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
    End Sub
#End Region

    ''' <summary>
    ''' Filter used by DispListView; it returns True for every user, so each user in the collection
    ''' gets exactly one row and a row's position equals its collection index, which the Tag lookups
    ''' and the deletion retagging rely on.
    ''' </summary>
    Private Function IsView(ByVal objUserInfo As CUserInfo) As Boolean
        Return True
    End Function

#Region "データの表示"
    '------------------------------------------------------------------------------------------------------
    '	+ 処理概要	: ListViewのItemを返す
    '	+ 返値		: 
    '	+ 機能説明	：
    '	+ 備考		: 	
    '------------------------------------------------------------------------------------------------------
    Private Function GetItemData(ByVal objUserInfo As CUserInfo, ByVal intItemNo As Integer) As String
        ' Maps a column's ItemNo to the text shown for one user: 0 is the status, 1 the name, and
        ' 2 to 23 are address, function switches, counter and box limits and account stop, each
        ' formatted by m_ParameterInfo; any other number yields an empty string, so an unknown
        ' column shows blank.
        With objUserInfo
            Select Case intItemNo
                Case  0	'ステータス
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case  1	'ユーザ名
                    ' Under device authentication only the name is shown; under server
                    ' authentication a non-empty server name is appended, so user1 on server srv
                    ' reads "user1 - srv".
                    If IsAuthTypeDevice() Then
                        Return .AuthUserSetting.UserName
                    Else
                        If .AuthUserSetting.ServerName <> "" Then
                            Return .AuthUserSetting.UserName & " - " & .AuthUserSetting.ServerName
                        Else
                            Return .AuthUserSetting.UserName
                        End If
                    End If
                Case  2		'メールアドレス
                    Return .AuthUserSetting.Address
                Case  3		'自動印刷
                    Return m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting)
                Case  4		'カラーコピー（ボタン表示）
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.ColorPrint.IsPrint)
                Case  5		'白黒コピー（ボタン表示）
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.BwPrint.IsPrint)
                Case  6		'コピー（ボタン表示）
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableCopy)
                Case  7		'スキャン（ボタン表示）
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScan)
                Case  8		'FAX送信（ボタン表示）
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                Case  9		'ボックス（ボタン表示）
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableBox)
                Case  10		'印刷（ボタン表示）
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnablePrint)
                Case  11		'プリントスキャン（ボタン表示）
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                Case  12		'メール送信色
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.ColorSend.IsSend)
                Case  13		'総印刷枚数制限
                    ' The total limit text is built from the limit switch, the limit value and the
                    ' user's total counter together.
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn, .AuthUserSetting.TotalPrint.Limit, .AuthCounter.TotalCounter)
                Case  14	'カラー印刷枚数制限
                    ' The colour and black-and-white counters are read with the device's
                    ' UserAndTrack setting as argument, so the usage shown in these columns
                    ' depends on that authentication setting, not only on the user.
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn, .AuthUserSetting.ColorPrint.Limit, .AuthCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case  15	'白黒印刷枚数制限
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn, .AuthUserSetting.BwPrint.Limit, .AuthCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case  16	'ボックス数制限
                    Return m_ParameterInfo.GetBoxLimit(.AuthUserSetting.BoxNumberLimit.IsLimitOn, .AuthUserSetting.BoxNumberLimit.Limit)
                Case  17	'USBメモリスキャン（ボタン表示）
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                Case 18	'直接入力制限
                    Return m_ParameterInfo.GetAddressManualInputFunctionEnabled(.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                Case 19	'統合認証機能（ボタン表示）
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                Case 20	' Mobile Printing
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                Case 21	' Web Browser(Closed Network)
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                Case 22 'UsbRead対応
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                Case 23 'アカウント停止
                    ' Only the exact string "On" takes the first branch; every other value is
                    ' formatted through AccountNonStop.
                    If .AuthUserSetting.AccountStop = "On" Then
                        Return m_ParameterInfo(.AuthUserSetting.AccountStop)
                    Else
                        Return m_ParameterInfo.AccountNonStop(.AuthUserSetting.AccountStop)
                    End If
                Case Else
                    Return ""
            End Select
        End With
    End Function

    ''' <summary>
    ''' Rebuilds every row from the user collection: the status text becomes the item text, one
    ''' subitem is added for each visible column after the first, and Tag receives a running counter
    ''' that equals the collection index because IsView admits every user. Afterwards buttons and
    ''' the count label are refreshed.
    ''' </summary>
    Public Sub DispListView()
        Dim inti As Integer
        Dim intCnt As Integer = 0
        Dim lviItem As ListViewItem
        Dim udtUserInfo As CUserInfo

        ' The wait cursor stays up for the whole rebuild and is put back to the default at the end
        ' of the method.
        Cursor = Cursors.WaitCursor

        With lstUser
            ' BeginUpdate and EndUpdate suppress repainting while all rows are removed and
            ' recreated.
            .BeginUpdate()

            .SelectedIndices.Clear()
            .Items.Clear()
            ' Dropping the sorter keeps rows in insertion order, which is collection order; the
            ' all-items loops in the counter processes index the collection by row number and
            ' depend on this.
            .ListViewItemSorter = Nothing

            For Each udtUserInfo In m_DeviceInfo.DeviceData.Authentication.UserCollection

                If IsView(udtUserInfo) Then

                    ' The icon comes from the user's state, so it changes when the EditFlag
                    ' changes and DispListViewItem redraws the row.
                    lviItem = .Items.Add(GetItemData(udtUserInfo, 0), UCtlIconListAuth.GetImageIndex(udtUserInfo))

                    With lviItem
                        ' Column 0 is skipped because its text is the item text above; hidden
                        ' columns get no subitem, so subitem positions count only visible columns,
                        ' the same way DispListViewItem counts them.
                        For inti = 1 To m_ParameterInfo.UserListColumn.Count - 1
                            If m_ParameterInfo.UserListColumn.Item(inti).ColumnVisible Then
                                .SubItems.Add(GetItemData(udtUserInfo, m_ParameterInfo.UserListColumn.Item(inti).ItemNo))
                            End If
                        Next
                        ' The Tag is what GetObjectIndex reads back; it must equal the user's
                        ' position in UserCollection.
                        .Tag = intCnt
                    End With

                    intCnt += 1

                End If
            Next

            .EndUpdate()


            ' The selection was cleared above, so whenever the list has rows the first row ends up
            ' selected.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items.Item(0).Selected = True
            End If
        End With

        'ボタンの状態をセット
        SetButtonsEnabled()

        ' 総件数を取得
        GetDataCount()

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes text and icon of the existing rows in place without recreating them; used after
    ''' edits that change values but not how many users there are, so the selection is kept.
    ''' </summary>
    Private Sub UpDateListView()
        Dim item As ListViewItem

        For Each item In lstUser.Items
            DispListViewItem(item)
        Next
    End Sub

    ''' <summary>
    ''' Fills one row from the user found through its Tag. The counter intu advances only for
    ''' visible columns, mirroring how DispListView added subitems; if the column list changes
    ''' without a DispListView, the positions would no longer match, which is why the column setting
    ''' handler rebuilds the rows.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim inti As Integer
        Dim intu As Integer
        Dim objUserInfo As CUserInfo = Me.GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = UCtlIconListAuth.GetImageIndex(objUserInfo)
            With .SubItems
                intu = 0
                .Item(intu).Text = GetItemData(objUserInfo, 0)
                For inti = 1 To m_ParameterInfo.UserListColumn.Count - 1
                    If m_ParameterInfo.UserListColumn.Item(inti).ColumnVisible Then
                        intu += 1
                        .Item(intu).Text = GetItemData(objUserInfo, m_ParameterInfo.UserListColumn.Item(inti).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub
#End Region

#Region "リサイズ"
    '------------------------------------------------------------------------------------------------------
    '	+ 処理概要	: リサイズ処理
    '	+ 返値		: 
    '	+ 機能説明	：
    '	+ 備考		: 	
    '------------------------------------------------------------------------------------------------------
    Private Sub MfpUserSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub
#End Region

#Region "Formロード"
    '------------------------------------------------------------------------------------------------------
    '	+ 処理概要	: Formロード
    '	+ 返値		: 
    '	+ 機能説明	：
    '	+ 備考		: 	
    '------------------------------------------------------------------------------------------------------
    Private Sub MfpUserSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GetDataCount fills the count label and myEmptyCount first, because DispListView calls
        ' SetButtonsEnabled, which reads the free slot count, before it recounts.
        GetDataCount()

        DispListView()
    End Sub
#End Region

#Region "ツールバーボタン制御"
    ''' <summary>
    ''' Opens the column setting dialog on the current column list. On OK the returned list replaces
    ''' it, columns and their widths are rebuilt, and rows are recreated because the set of subitems
    ''' changes; any exception raised inside is shown as a message instead of propagating.
    ''' </summary>
    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        Using frmListColumnSetting As New GUI.Common.FListColumnSetting(m_ParameterInfo.UserListColumn, m_ParameterInfo.HelpFolderPath)
            Try
                With frmListColumnSetting
                    If .ShowDialog() = DialogResult.OK Then
                        m_ParameterInfo.UserListColumn = .ListColumnCollection

                        CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)

                        ' リストビューサイズ変更
                        CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserListColumn, lstUser)

                        ' 画面に表示
                        DispListView()

                        ' デバイスツリー更新
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    End If
                End With
            Catch ex As Exception
                myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 追加ボタン選択時の処理
    ''' </summary>
    ''' <remarks>
    '''   追加処理
    ''' </remarks>
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click

        ' A new user starts from a template. When the template auto-applies, the default entry of
        ' its user template list is converted directly; otherwise the operator picks one in FList,
        ' and cancelling leaves userInfo as Nothing so nothing is added.
        Dim d As v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()
        Dim userInfo As CUserInfo = Nothing

        If d.UserTemplateAutoApply Then
            ' The template is converted from the older data model into a CUserInfo before anything
            ' else touches it.
            userInfo = DataConvertV42.UnityToUnity.V20toV42.UserAuth.CUser.ConvertItem(d.UserTemplateList(d.UserTemplateList.DefaultIndex).Template, Nothing)
        Else
            Using frm As FList = New FList(m_ParameterInfo, m_DeviceInfo, True)
                If (frm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    userInfo = DataConvertV42.UnityToUnity.V20toV42.UserAuth.CUser.ConvertItem(frm.SelectedTemplate.Template, Nothing)
                End If
            End Using
        End If

        ' 何かしら取得した場合は追加処理しましょう
        If (userInfo IsNot Nothing) Then
            ' The converted user's group reference list is initialised before the edit dialog sees
            ' it.
            Utility.CUser.InitReferGroupList(userInfo)
            Using frm As FEdit = New FEdit(m_ParameterInfo, m_DeviceInfo, True)
                ' The flag is False only while the dialog edits the user and is set to True once
                ' the user is accepted.
                userInfo.IsDisplayValue = False
                With frm
                    ' The new user's row will be at the end of the list, so ListIndex equals the
                    ' current row count; with 20 rows it is 20.
                    .ListIndex = lstUser.Items.Count
                    .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
                    ' Edit and original are separate copies, so the dialog compares against an
                    ' untouched starting point and cancelling leaves the template data unchanged.
                    .EditUserInfo = userInfo.Copy()
                    .OriginalUserInfo = userInfo.Copy()
                    ' A user that does not exist yet owns no boxes, so the box count passed is 0.
                    .UserBoxCount = 0

                    If (frm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                        ' A newly added user is always Appended, whatever its contents, because
                        ' there is no baseline user for its position.
                        .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                        .EditUserInfo.IsDisplayValue = True
                        m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)

                        ' Recounting before the redraw makes the label and myEmptyCount include
                        ' the new user when DispListView recomputes the buttons.
                        Dim intAddCount As Integer = GetDataCount()

                        'データを表示する
                        DispListView()

                        'アイテムの選択を解除する
                        ClearSelectedRow()

                        ' データ追加行を選択する
                        lstUser.Items(lstUser.Items.Count - 1).Selected = True

                        'ボタンを制御する
                        SetButtonsEnabled()

                        ' デバイスツリー更新
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    End If
                End With
            End Using
        End If

        ' Focus returns to the list whether the user was added, cancelled or no template was
        ' chosen.
        lstUser.Focus()

    End Sub

    '-----------------------------------------------------------------------
    '	+ 処理概要	: 選択行を解除
    '	+ 返値		:	
    '	+ 機能説明	：
    '	+ 備考		: 	
    '-----------------------------------------------------------------------
    Private Sub ClearSelectedRow()
        ' Deselects rows one by one; DispListView has just selected the first row, and clearing it
        ' leaves only the added row selected.
        Dim item As ListViewItem
        For Each item In lstUser.SelectedItems
            item.Selected = False
        Next
    End Sub

    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' No selection shows an error, one row opens the single-user editor, and two or more rows
        ' open the bulk editor.
        Select Case lstUser.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Case 1
                SingleEdit()
            Case Else
                MultiEdit()
        End Select
    End Sub

    '------------------------------------------------------------------
    '	+ 処理概要	: 一括編集
    '	+ 返値		:	
    '	+ 機能説明	:
    '	+ 備考		: 
    '------------------------------------------------------------------
    Private Sub MultiEdit()
        ' Bulk edit: GetList merges the selected users into one CUserInfo while objEditState
        ' records, field by field, how the selection compares; the dialog edits that merged user
        ' against a default original, and on OK SetList pushes the result to every selected user.
        Dim editUser As CUserInfo
        Dim originalUser As CUserInfo
        Dim objEditState As New CUserEditState
        Dim dlg As FEdit

        editUser = GetList(objEditState)

        originalUser = New CUserInfo
        originalUser.SetDefault()

        dlg = New FEdit(m_ParameterInfo, m_DeviceInfo, False)
        With dlg
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
            ' -1 tells the dialog that no single row is being edited.
            .ListIndex = -1
            .EditState = objEditState
            .EditUserInfo = editUser
            .OriginalUserInfo = originalUser
            ' No single owner exists for a merged user, so the box count is 0.
            .UserBoxCount = 0

            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The number of users does not change, so rows are refreshed in place afterwards
                ' rather than rebuilt.
                SetList(.EditUserInfo, objEditState)

                'データを表示する
                UpDateListView()

                lstUser.Focus()

                ' デバイスツリー更新
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End With
        ' The dialog is not in a Using block, so it is disposed explicitly here on both the OK and
        ' the cancel path.
        dlg.Dispose()
        dlg = Nothing
    End Sub

    '------------------------------------------------------------------
    '	+ 処理概要	: 一括編集項目セット
    '	+ 返値		:	
    '	+ 機能説明	:
    '	+ 備考		: 
    '------------------------------------------------------------------
    Private Sub SetList(ByVal objEdit As CUserInfo, ByVal objEditState As CUserEditState)
        ' Applies the bulk edit to each selected row. For every field, the edit state's Move is
        ' given the dialog's value and the target user's value, covering the same fields GetList
        ' compared; a field added to one method needs adding to the other.
        Dim inti As Integer
        Dim intListIndex As Integer
        Dim objUserInfo As CUserInfo
        Dim objErrMessage As String = ""

        For inti = 0 To lstUser.SelectedItems.Count - 1
            ' The selected position is turned into a collection index through the row's Tag before
            ' the user is fetched.
            intListIndex = SelectedObjectIndex(inti)
            objUserInfo = Me.GetObject(intListIndex)

            With objEditState
                .PasswordText.Move(objEdit.AuthUserSetting.Password, objUserInfo.AuthUserSetting.Password)
                .MailAddressText.Move(objEdit.AuthUserSetting.Address, objUserInfo.AuthUserSetting.Address)
                .TrackCombo.Move(objEdit.AuthUserSetting.TrackName, objUserInfo.AuthUserSetting.TrackName)
                .ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, objUserInfo.AuthUserSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, objUserInfo.AuthUserSetting.BwPrint.IsPrint)
                .CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy)
                .ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan)
                .FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                .BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox)
                .PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint)
                .PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                .ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, objUserInfo.AuthUserSetting.ColorSend.IsSend)
                .ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                .AddressManualInputEnabled.Move(objEdit.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objUserInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                .EnableAuthDevice.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                .EnableMobilePrint.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                .EnableUsbRead.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                .EnableWebBrowser.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                .LimitSetting.Move(objEdit.AuthUserSetting, objUserInfo.AuthUserSetting, _
                                   objEdit.IsExecuteCounterClear, objUserInfo.IsExecuteCounterClear)
                .BoxLimitSetting.Move(objEdit.AuthUserSetting, objUserInfo.AuthUserSetting)
                .ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence, objUserInfo.AuthUserSetting.ReferLicence)
                .AccountStopSetting.Move(objEdit.AuthUserSetting.IsAccountStop, objUserInfo.AuthUserSetting.IsAccountStop)
            End With

            ' アイコンが指定されている場合のみ反映する
            If Not objEdit.AuthUserSetting.IconID.Length = 0 Then
                ' GetList empties the icon when the selected users had different icons, so an
                ' unchanged mixed icon leaves each user's own icon as it was.
                objUserInfo.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
            End If

            ' 入力チェックでエラーの場合はエラー状態にする
            If Not Utility.CUser.Validator(objUserInfo, _
                                         m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                           m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                          intListIndex, _
                                                   m_DeviceInfo.DeviceData.Authentication.UserCollection, _
                                                   m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                                                   Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                                          objErrMessage, _
                                                   m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                ' A user that fails validation is marked OnError and is not compared against the
                ' baseline.
                objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError
            Else
                ' Flag rule shared with SingleEdit: a position past the end of the baseline is
                ' Appended; otherwise Equals against the baseline user at the same position gives
                ' Registered or Modified. With 10 baseline users, index 10 is Appended, and index
                ' 3 equal to baseline user 3 is Registered.
                If (intListIndex + 1) > GetOriginalCollection.Count Then
                    objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    If objUserInfo.Equals(GetOriginalInfo(intListIndex)) Then
                        objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End If
        Next
    End Sub

    '------------------------------------------------------------------
    '	+ 処理概要	: 一括編集時選択データからの項目取得
    '	+ 返値		:	
    '	+ 機能説明	:
    '	+ 備考		: 
    '------------------------------------------------------------------
    Private Function GetList(ByVal objEditState As CUserEditState) As CUserInfo
        ' Builds the merged user shown by the bulk editor: a copy of the first selected user,
        ' against which each later selected user is compared field by field through the edit
        ' state.
        Dim inti As Integer
        Dim objUserInfo As CUserInfo
        Dim u As CUserInfo
        ' The icon survives only if every selected user has the same one; the first mismatch
        ' empties it, and an empty icon never matches a non-empty one afterwards, so it stays
        ' empty.
        Dim strIcon As String = Me.GetObject(SelectedObjectIndex(0)).AuthUserSetting.IconID

        u = Me.GetObject(SelectedObjectIndex(0)).Copy
        ' The merged user's name is replaced by the fixed text "U".
        u.AuthUserSetting.UserName = "U"

        ' The loop starts at 1 because the first selected user is the copy itself; MultiEdit is
        ' only reached with two or more rows selected.
        For inti = 1 To lstUser.SelectedItems.Count - 1

            objUserInfo = Me.GetObject(SelectedObjectIndex(inti))

            If strIcon <> objUserInfo.AuthUserSetting.IconID Then
                strIcon = ""
            End If

            With objEditState
                .PasswordText.Compare(u.AuthUserSetting.Password, objUserInfo.AuthUserSetting.Password)
                .MailAddressText.Compare(u.AuthUserSetting.Address, objUserInfo.AuthUserSetting.Address)
                .TrackCombo.Compare(u.AuthUserSetting.TrackName, objUserInfo.AuthUserSetting.TrackName)
                .ColorEnabledCheck.Compare(u.AuthUserSetting.ColorPrint.IsPrint, objUserInfo.AuthUserSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Compare(u.AuthUserSetting.BwPrint.IsPrint, objUserInfo.AuthUserSetting.BwPrint.IsPrint)
                .CopyEnabledCheck.Compare(u.AuthUserSetting.FunctionLimit.IsEnableCopy, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy)
                .ScanEnabledCheck.Compare(u.AuthUserSetting.FunctionLimit.IsEnableScan, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan)
                .FaxEnabledCheck.Compare(u.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                .BoxEnabledCheck.Compare(u.AuthUserSetting.FunctionLimit.IsEnableBox, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox)
                .PrintEnabledCheck.Compare(u.AuthUserSetting.FunctionLimit.IsEnablePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint)
                .PrintSendEnabledCheck.Compare(u.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                .ColorSendEnabledCheck.Compare(u.AuthUserSetting.ColorSend.IsSend, objUserInfo.AuthUserSetting.ColorSend.IsSend)
                .ScanToUSBEnabledCheck.Compare(u.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                .LimitSetting.Compare(u.AuthUserSetting, objUserInfo.AuthUserSetting, _
                                      u.IsExecuteCounterClear, objUserInfo.IsExecuteCounterClear)
                .BoxLimitSetting.Compare(u.AuthUserSetting, objUserInfo.AuthUserSetting)
                .ReferSetting.Compare(u.AuthUserSetting.ReferLicence, objUserInfo.AuthUserSetting.ReferLicence)
                .AddressManualInputEnabled.Compare(u.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objUserInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                .EnableAuthDevice.Compare(u.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                .EnableMobilePrint.Compare(u.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                .EnableUsbRead.Compare(u.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                .EnableWebBrowser.Compare(u.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                .AccountStopSetting.Compare(u.AuthUserSetting.IsAccountStop, objUserInfo.AuthUserSetting.IsAccountStop)
            End With
        Next inti

        ' The icon decided by the loop above replaces the copied one before the merged user is
        ' returned.
        u.AuthUserSetting.IconID = strIcon

        Return u
    End Function

    ''' <summary>
    ''' Baseline collection from DeviceDataB02; every EditFlag decision in this view compares
    ''' against it by position.
    ''' </summary>
    Private Function GetOriginalCollection() As CUserInfoCollection
        Return m_DeviceInfo.DeviceDataB02.Authentication.UserCollection
    End Function

    ''' <summary>
    ''' Returns Nothing for a position past the end of the baseline, which callers treat as a user
    ''' added in this session.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CUserInfo
        If intIndex > GetOriginalCollection.Count - 1 Then
            Return Nothing
        End If

        Return GetOriginalCollection.Item(intIndex)
    End Function

    '------------------------------------------------------------------
    '	+ 処理概要	: 単一項目編集
    '	+ 返値		:	
    '	+ 機能説明	:
    '	+ 備考		: 
    '------------------------------------------------------------------
    Private Sub SingleEdit()

        ' Edits a copy of the selected user, so cancelling leaves the collection untouched.
        Dim dlg As New FEdit(m_ParameterInfo, m_DeviceInfo, True)
        Dim listIndex As Integer = SelectedObjectIndex(0)
        Dim originalUser As CUserInfo

        With dlg
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
            .ListIndex = listIndex
            .EditUserInfo = Me.GetObject(listIndex).Copy()

            ' The dialog's original is a default user when the row is in error or newly appended,
            ' and a copy of the baseline user otherwise, so the dialog compares against what the
            ' baseline holds.
            If Me.GetObject(listIndex).IsError() Then
                originalUser = New CUserInfo()
                originalUser.SetDefault()
            Else
                If Me.GetObject(listIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                    originalUser = New CUserInfo()
                    originalUser.SetDefault()
                Else
                    originalUser = GetOriginalInfo(listIndex).Copy
                End If
            End If
            .OriginalUserInfo = originalUser
            ' The box count comes from the baseline box list, keyed by the original user's name
            ' and server name, with the server authentication state passed on.
            .UserBoxCount = CUser.GetUserBoxCount(originalUser.AuthUserSetting.UserName, originalUser.AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, _
                                                  m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo))

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Same flag rule as SetList: past the baseline end is Appended, equal to the
                ' baseline user is Registered, otherwise Modified.
                If (listIndex + 1) > GetOriginalCollection.Count Then
                    .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    If .EditUserInfo.Equals(GetOriginalInfo(listIndex)) Then
                        .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If

                ' The property setter replaces the user at that collection position with the
                ' dialog's edited copy.
                Me.GetObject(listIndex) = .EditUserInfo

                With m_DeviceInfo.DeviceData
                    ' AllValidator receives the whole edited collection together with the baseline
                    ' collection, not only the edited user.
                    Utility.CUser.AllValidator(.Authentication.AuthSetting, _
                                           .DeviceAdminSetting.PermanentSetting.Security, _
                                           .Authentication.TrackCollection, _
                                           Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                                           .Authentication.UserCollection, _
                                           m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, _
                                           .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
                End With

                ' 総件数を取得
                GetDataCount()

                ' 一覧を更新
                UpDateListView()

            End If
        End With

        ' Button states and the device tree are refreshed whether the dialog was accepted or
        ' cancelled.
        SetButtonsEnabled()

        dlg.Dispose()
        dlg = Nothing

        lstUser.Focus()

        ' デバイスツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Asks CUser.DataCount for the maximum, entry and free counts of the edited authentication
    ''' data, keeps the entry and free counts in fields, updates the label and returns the entry
    ''' count; the fourth output is discarded.
    ''' </summary>
    Private Function GetDataCount() As Integer
        Dim intTemp As Integer
        Dim intMaxCount As Integer

        CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intTemp)
        DispEntryCount(myEntryCount, intMaxCount)

        Return myEntryCount
    End Function

    ''' <summary>
    ''' With 12 entries and a maximum of 100 the label becomes "12 / 100" followed by the unit
    ''' captured in myInit.
    ''' </summary>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
        lblUserItemCount.Text = intEntryCount.ToString & mySpltUnit & intMaxCount.ToString & myItemUnit
    End Sub

    '-----------------------------------------------------------------------
    '	+ 処理概要	: Deleteボタン選択時の処理
    '	+ 返値		:	
    '	+ 機能説明	：選択されたデータのEditFlagをDeleteに設定します。
    '	+ 備考		:	
    '-----------------------------------------------------------------------
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim i As Integer
        Dim intListIndex As Integer
        Dim objOriginalInfo As CUserInfo
        Dim objEditInfoTemp As CUserInfo
        Dim hash As New Hashtable
        Dim strNo As String
        Dim strErrorUsers As String
        Dim strUserName As String
        Dim strErrorUser As String
        Dim editInfo As CUserInfo

        ' After confirmation, selected rows are visited from the last selection to the first, so
        ' removing a row does not shift the positions of selections still to be visited.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

            'Get LineIndex 
            For i = lstUser.SelectedItems.Count - 1 To 0 Step -1

                objEditInfoTemp = SelectedObject(i)

                ' A user with a non-empty AuthNo other than "0" who owns more than 150 boxes is
                ' not deleted; its name is recorded under its AuthNo for the error message, so
                ' rows sharing an AuthNo leave a single name.
                If objEditInfoTemp.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                    objEditInfoTemp.AuthUserSetting.AuthNo.Length > 0 AndAlso _
                    Not objEditInfoTemp.AuthUserSetting.AuthNo.Equals("0") AndAlso CountOwnerBox(objEditInfoTemp.AuthUserSetting.UserName) > 150 Then
                    hash(objEditInfoTemp.AuthUserSetting.AuthNo) = objEditInfoTemp.AuthUserSetting.UserName
                Else
                    objOriginalInfo = GetOriginalInfo(SelectedObjectIndex(i))
                    editInfo = objEditInfoTemp
                    strNo = editInfo.AuthUserSetting.AuthNo
                    ' A user with no baseline counterpart was added in this session and is removed
                    ' from both the collection and the list; a user present in the baseline is
                    ' only flagged Deleted and keeps its row.
                    If objOriginalInfo Is Nothing Then
                        m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objEditInfoTemp)
                        intListIndex = ((lstUser.SelectedIndices(i)))
                        lstUser.Items(intListIndex).Selected = False
                        lstUser.Items(intListIndex).Remove()
                    Else
                        editInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        editInfo.AuthUserSetting.AuthNo = strNo
                    End If
                End If
            Next

            If hash.Count > 0 Then
                strErrorUsers = ""
                ' With several refused users, each name is formatted on its own line and a summary
                ' message follows; with one, a single message is built from that name; both pass
                ' 151 as a format argument.
                If hash.Count > 1 Then
                    For Each strUserName In hash.Values
                        strErrorUser = String.Format(Library.CResource.GetResource("Message_Error_Users", "", ""), strUserName)
                        strErrorUsers += strErrorUser & ControlChars.NewLine
                    Next
                    myMessageBox.ShowErrorMsgJapanese(strErrorUsers & String.Format(Library.CResource.GetResource("Message_Error_TooMachUserslist", "", ""), 151), "")
                Else
                    For Each strUserName In hash.Values
                        strErrorUsers = strUserName
                    Next
                    myMessageBox.ShowErrorMsgJapanese(String.Format(Library.CResource.GetResource("Message_Error_TooMachUserBox", "", ""), strErrorUsers, 151), "")
                End If
            End If
            ' Rows are retagged 0 to Count - 1 because removals shift collection indices; this
            ' relies on the list holding one row per remaining user, in collection order.
            With m_DeviceInfo.DeviceData.Authentication
                If .UserCollection.Count > 0 Then
                    For i = 0 To .UserCollection.Count - 1
                        lstUser.Items(i).Tag = i.ToString()
                    Next
                End If
            End With

            '出力項目同期
            With m_DeviceInfo.DeviceData
                ' The whole collection is revalidated against the baseline after deletions.
                Utility.CUser.AllValidator(.Authentication.AuthSetting, _
                                           .DeviceAdminSetting.PermanentSetting.Security, _
                                           .Authentication.TrackCollection, _
                                           Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                                           .Authentication.UserCollection, _
                                           m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, _
                                           .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
            End With

            ' 総件数を取得
            GetDataCount()

            ' データ再表示
            UpDateListView()

            SetButtonsEnabled()

            lstUser.Focus()

            ' デバイスツリー更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub

    ''' <summary>
    ''' ListViewItemに設定されたユニークIDから、Listの要素を返す
    ''' </summary>
    ''' <param name="intObjectIndex">ListViewItemに設定されたユニークなタグ</param>
    ''' <remarks></remarks>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CUserInfo
        Get
            ' The index is a collection position taken from a row's Tag, not a row position; the
            ' setter replaces the user at that position.
            Return m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex)
        End Get

        Set(ByVal Value As CUserInfo)
            m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex) = Value
        End Set
    End Property

    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' The Tag holds an Integer after DispListView and a String after deletion retagging; CInt
        ' accepts both.
        Return CInt(intListViewItem.Tag)
    End Function

    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CUserInfo
        Dim intObjectIndex As Integer

        intObjectIndex = SelectedObjectIndex(intSelectedIndex)
        ' Nothing is returned when there are no rows or nothing is selected, since
        ' SelectedObjectIndex then gives -1.
        If intObjectIndex < 0 Then
            Return Nothing
        End If

        Return Me.GetObject(intObjectIndex)
    End Function

    ''' <summary>
    ''' ListViewの選択位置から、ListViewItemに設定されたユニークIDを返す
    ''' </summary>
    ''' <param name="intSelectedIndex">ListViewの選択位置</param>
    ''' <returns>ListViewItemに設定されたユニークなタグ</returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' -1 signals that there is no row or no selection to resolve.
        If lstUser.Items.Count = 0 Then Return -1
        If lstUser.SelectedItems.Count = 0 Then Return -1

        Return GetObjectIndex(lstUser.SelectedItems.Item(intSelectedIndex))
    End Function

    ''' <summary>
    ''' Recomputes the toolbar buttons, context menu items and main window menu items from the
    ''' current selection. Add depends only on device authentication and remaining free slots,
    ''' whatever the selection; Paste also needs users on the shared clipboard. The free-slot figure
    ''' is the one stored by the most recent GetDataCount.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim dataEmptyStatus As CParameterInfo.DataEmptyStatus
        Dim dataExistStatus As CParameterInfo.DataExistStatus
        Dim boolAllEdited As Boolean
        Dim boolDeleted As Boolean

        dataEmptyStatus = GetEmptyUnder()
        Select Case lstUser.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                SetEnabledCopyButton(False)
            Case 1
                ' With one row selected, editing, deleting and copying need the user to exist and
                ' not be flagged deleted.
                GetSelectedRowStatus(dataExistStatus, boolAllEdited, boolDeleted)
                If SelectedObject(0) IsNot Nothing AndAlso SelectedObject(0).IsExist Then
                    SetEnabledEditButton(Not boolDeleted)
                    SetEnabledDeleteButton(Not boolDeleted)
                    SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                    SetEnabledCopyButton(Not boolDeleted)
                Else
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                    SetEnabledCopyButton(False)
                End If
            Case Else
                ' With several rows, bulk edit also requires every selected user to be an entry;
                ' deleting and copying only require that none is deleted.
                GetSelectedRowStatus(dataExistStatus, boolAllEdited, boolDeleted)
                SetEnabledEditButton(boolAllEdited And Not boolDeleted)
                SetEnabledDeleteButton(Not boolDeleted)
                SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                SetEnabledCopyButton(Not boolDeleted)
        End Select
        SetEnabledPasteButton(IsAuthTypeDevice() And IsExistCopyData(dataEmptyStatus))

        ' 表示項目設定は常に有効とする
        SetEnabledSetDispItemButton(True)

        '--------------------- バグ1334対応 ：2013/11/18 -----------------
        '削除時エラーデータは復元して編集不可な為
        '選択に削除エラーデータが含まれる場合コピー制御を行う。
        If Me.isSelectedErrorData() = True Then
            ' This check runs last, so it overrides whatever the selection cases above set for
            ' Copy.
            SetEnabledCopyButton(False)
        End If
        '--------------------- バグ1334対応 ：2013/11/18 -----------------

    End Sub

    ''' <summary>
    ''' 選択行のステータスにエラーステータスのものが存在するか確認する
    ''' </summary>
    ''' <returns>true:存在する/false:存在しない</returns>
    ''' <remarks></remarks>
    Private Function isSelectedErrorData() As Boolean

        ' Returns True as soon as any selected user's EditFlag equals one of these two integer
        ' constants, and False when none does or nothing is selected.
        Dim _item As ListViewItem
        Const ERR_USELINE1 As Integer = 5
        Const ERR_USELINE2 As Integer = 6

        For Each _item In Me.lstUser.SelectedItems

            Select Case Me.GetObject(Me.GetObjectIndex(_item)).EditFlag
                Case ERR_USELINE1
                    Return True
                Case ERR_USELINE2
                    Return True
            End Select
        Next

        Return False

    End Function
    ''' <summary>
    ''' LimitOver when no free slot remains and Normal otherwise, derived from the free count kept
    ''' by GetDataCount.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        '余剰項目の存在確認
        If IsDataFull() = False Then
            Return CParameterInfo.DataEmptyStatus.LimitOver
        Else
            Return CParameterInfo.DataEmptyStatus.Normal
        End If
    End Function

    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' False when the shared clipboard holds no users or no free slot remains; a status other
        ' than the two listed leaves the function's default False.
        If m_ParameterInfo.FDeviceView.ClipBoardCountUser() = 0 Then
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
    ''' Maps the empty status to a Boolean: Normal gives True, LimitOver False.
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
    ''' Maps the exist status to a Boolean: ExistEntryData gives True, NoEntryData False.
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
    ''' True means free slots remain; it is False only when myEmptyCount is 0.
    ''' </summary>
    Private Function IsDataFull() As Boolean
        If myEmptyCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Counts entries, existing users and deleted users among the selected rows. Any selected row
    ''' without a user ends the scan, reporting NoEntryData with both flags False. Three selected
    ''' entries, one of them deleted, give ExistEntryData when any exists, all-edited True and
    ''' deleted True.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        Dim i As Integer
        Dim intEntryCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intDeleteCount As Integer = 0

        For i = 0 To lstUser.SelectedItems.Count - 1
            If SelectedObject(i) Is Nothing Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                bolAllEdited = False
                bolDeleted = False
                Exit Sub
            End If
            With SelectedObject(i)
                If .IsEntry Then intEntryCount += 1
                If .IsExist Then intExistCount += 1
                If .IsDeleted Then intDeleteCount += 1
            End With
        Next

        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If


        If intEntryCount = lstUser.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        If intDeleteCount > 0 Then
            bolDeleted = True
        Else
            bolDeleted = False
        End If

    End Sub
#End Region

#Region "ボタンの制御"
    ''' <summary>
    ''' Each setter keeps the toolbar button, the context menu item and the main window's menu item
    ''' in the same state.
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
    ''' Copy and Paste have no toolbar button here, only the context and main menu items.
    ''' </summary>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Keyboard selection changes need the buttons recomputed just like mouse ones.
    ''' </summary>
    Private Sub lstUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Double-click runs the same code path as pressing Edit, including the selection count
        ' check.
        btnEdit_AcsD.PerformClick()
    End Sub
#End Region

#Region "コピー・貼り付け"
    ''' <summary>
    ''' With no users at all an error is shown. Otherwise the target is the selection when rows are
    ''' selected and all rows when none are, and GetCountType fills the shared settings object with
    ''' how many targeted users have each limit on before the dialog opens. On OK each targeted user
    ''' is passed to UpdateCounterClearSettingUser and its row redrawn.
    ''' </summary>
    Public Sub ClearCounterProcess()
        If Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        Dim intLoop As Integer

        With myResultCounterLimitSetting
            .SelectedItemCount = lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        Using dlg As FCounterClear = _
                 New FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
            If dlg.ShowDialog() = DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        ' The all-items loop uses the row number as collection index, relying on
                        ' rows being in collection order.
                        For intLoop = 0 To lstUser.Items.Count - 1
                            'Counter Clear
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.GetObject(intLoop))
                            DispListViewItem(lstUser.Items(intLoop))
                        Next
                        ' Exit Select only leaves the Select; the method continues with the button
                        ' and tree refresh.
                        Exit Select
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For intLoop = 0 To lstUser.SelectedItems.Count - 1
                            'Counter Clear
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(SelectedObject(intLoop))
                            DispListViewItem(lstUser.SelectedItems(intLoop))
                        Next
                        Exit Select
                End Select
            End If
        End Using

        ' Buttons, focus and tree are refreshed even when the dialog was cancelled.
        SetButtonsEnabled()

        lstUser.Focus()

        ' デバイスツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Same flow as ClearCounterProcess, but the dialog sets print limits and each targeted user is
    ''' updated with the device's UserAndTrack setting as argument.
    ''' </summary>
    Public Sub CounterLimitSettingProcess()
        If Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        Dim intLoop As Integer

        With myResultCounterLimitSetting
            .SelectedItemCount = lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        Using dlg As FCounterLimit = _
                 New FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
            If dlg.ShowDialog() = DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        ' Row number and collection index coincide here for the same reason as in
                        ' the counter clear loop.
                        For intLoop = 0 To lstUser.Items.Count - 1
                            '枚数制限個数設定
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me.GetObject(intLoop), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            DispListViewItem(lstUser.Items(intLoop))
                        Next
                        Exit Select
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For intLoop = 0 To lstUser.SelectedItems.Count - 1
                            '枚数制限個数設定
                            myResultCounterLimitSetting.UpdateLimitSettingUser(SelectedObject(intLoop), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            DispListViewItem(lstUser.SelectedItems(intLoop))
                        Next

                        Exit Select
                End Select
            End If
        End Using

        SetButtonsEnabled()

        lstUser.Focus()

        ' デバイスツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Resets the three counts, then counts targeted users whose total, colour or black-and-white
    ''' limit is on; one user can add to several counts. Two selected users, one with total and
    ''' colour limits on and one with only black-and-white on, give 1, 1, 1 and a data count of 2.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, ByRef intTotalLimitOnCount As Integer, ByRef intColorLimitOnCount As Integer, _
                                                ByRef intBwLimitOnCount As Integer, ByRef intDataCount As Integer)
        Dim intLoop As Integer
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0
        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = lstUser.Items.Count
                With Me
                    For intLoop = 0 To lstUser.Items.Count - 1
                        Dim objAuth As CAuthUserSetting = .GetObject(intLoop).AuthUserSetting
                        If objAuth.TotalPrint.IsLimitOn Then
                            intTotalLimitOnCount += 1
                        End If
                        If objAuth.ColorPrint.IsLimitOn Then
                            intColorLimitOnCount += 1
                        End If
                        If objAuth.BwPrint.IsLimitOn Then
                            intBwLimitOnCount += 1
                        End If
                    Next
                End With
            Case CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = lstUser.SelectedItems.Count
                With Me
                    For intLoop = 0 To lstUser.SelectedItems.Count - 1
                        Dim objAuth As CAuthUserSetting = .SelectedObject(intLoop).AuthUserSetting
                        If objAuth.TotalPrint.IsLimitOn Then
                            intTotalLimitOnCount += 1
                        End If
                        If objAuth.ColorPrint.IsLimitOn Then
                            intColorLimitOnCount += 1
                        End If
                        If objAuth.BwPrint.IsLimitOn Then
                            intBwLimitOnCount += 1
                        End If
                    Next
                End With
        End Select
    End Sub

    '-----------------------------------------------------------------------
    '	+ 処理概要	: Editメニューの選択時の処理
    '	+ 返値		:	
    '	+ 機能説明	: 
    '	+ 備考		: 	
    '-----------------------------------------------------------------------
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Context menu items route to the button handlers, so both share the same checks and
        ' follow-up refresh.
        btnEdit_AcsD.PerformClick()
    End Sub

    '-----------------------------------------------------------------------
    '	+ 処理概要	: Removeメニューの選択時の処理
    '	+ 返値		:	
    '	+ 機能説明	: 
    '	+ 備考		: 	
    '-----------------------------------------------------------------------
    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        ' Deleting from the menu shows the same confirmation as the button.
        btnDelete_Acs.PerformClick()
    End Sub

    '------------------------------------------------------------------
    '	+ 処理概要	: ListSetting選択時の処理
    '	+ 返値		:	
    '	+ 機能説明	: 
    '	+ 備考		: 
    '------------------------------------------------------------------
    Private Sub ctmListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
        ' The menu opens the same column setting dialog as the toolbar.
        btnListColumnSetting_AcsD.PerformClick()
    End Sub

    '------------------------------------------------------------------
    '	+ 処理概要	: Addメニューの選択時の処理
    '	+ 返値		:	
    '	+ 機能説明	: 
    '	+ 備考		: 
    '------------------------------------------------------------------
    Private Sub ctmAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
        ' The menu starts the same template-based add as the toolbar.
        btnAdd_AcsD.PerformClick()
    End Sub

    '-----------------------------------------------------------------------
    '	+ 処理概要	: ページ貼り付け
    '	+ 返値		:	
    '	+ 機能説明	：ページ貼り付け処理メソッド
    '	+ 備考		: 	
    '-----------------------------------------------------------------------
    Public Sub PasteProcess()
        'クリップボードのデータを整理する
        Dim objPasteCollection As CUserInfoCollection = CUser.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo(), m_ParameterInfo.FDeviceView.ClipBoardPasteUser(), m_DeviceInfo, m_DeviceManagementInfo)

        ' When some clipboard users cannot be pasted the operator is asked whether to go on, and
        ' No aborts; the question is skipped when every clipboard user is pasteable.
        If objPasteCollection.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser() AndAlso myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
            Exit Sub
        End If

        ' With nothing pasteable the method ends quietly after the question.
        If objPasteCollection.Count = 0 Then
            Exit Sub
        End If

        Dim strListIndex As Integer
        ' Pasting starts at the first selected row, or at the list end when nothing is selected,
        ' in which case the search finds no slot and every user is appended.
        If lstUser.SelectedItems.Count = 0 Then
            strListIndex = lstUser.Items.Count
        Else
            strListIndex = lstUser.SelectedIndices(0)
        End If
        Dim intLine As Integer
        ' The array has one element more than the selection; slot 0 is unused and slots 1 to Count
        ' hold the selected row positions, restored after the redraw.
        Dim aryIndex(lstUser.SelectedItems.Count) As Integer
        Dim objEditFlag As Device.Common.CEnumDefine.EEditFlag
        Dim myPasteIndex As Integer
        Dim errMsg As String = ""
        Dim myPasteLine As Integer
        Dim AddCount As Integer
        Dim EntryCount As Integer
        Dim EmptyCount As Integer
        Dim intTemp As Integer
        Dim EntryNo As String
        Dim ret As Boolean

        If lstUser.SelectedItems.Count > 0 Then
            '選択行からの上書き
            For intLine = 0 To lstUser.SelectedItems.Count - 1
                aryIndex(intLine + 1) = lstUser.SelectedIndices(intLine)
            Next
        End If

        '軸の空を取得
        CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, AddCount, EntryCount, EmptyCount, intTemp)
        ' Each pasted user either overwrites the first empty row at or after strListIndex or, when
        ' none is found, is appended while the entry count is below the maximum; once the maximum
        ' is reached the remaining users are dropped.
        For intLine = 0 To objPasteCollection.Count - 1
            myPasteIndex = SearchPasteItemByList(strListIndex)

            With m_DeviceInfo.DeviceData.Authentication.UserCollection
                If myPasteIndex < 0 Then
                    '貼り付け可能行が無い場合は追加する
                    If EntryCount >= AddCount Then
                        Exit For
                    End If
                    ' Appended users get the new collection count as AuthNo text; with 20 users,
                    ' the appended one gets "21".
                    .Add(objPasteCollection.Item(intLine).Copy)
                    EntryCount += 1
                    myPasteLine = .Count - 1
                    EntryNo = (m_DeviceInfo.DeviceData.Authentication.UserCollection.Count).ToString
                    objEditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    '貼り付け可能行が存在する場合は上書きする
                    myPasteLine = myPasteIndex
                    ' An overwritten slot keeps its own AuthNo, read before the pasted copy
                    ' replaces the user.
                    EntryNo = .Item(myPasteLine).AuthUserSetting.AuthNo
                    objEditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    .Item(myPasteLine) = objPasteCollection.Item(intLine).Copy
                End If
                With .Item(myPasteLine)
                    .AuthUserSetting.AuthNo = EntryNo
                    ' Pasted users never carry a pending counter clear, whatever the copied user
                    ' had.
                    .EditFlag = objEditFlag
                    .IsExecuteCounterClear = False
                End With
                ' Each pasted user is validated in its final position against the full collection;
                ' a failure marks it OnError.
                ret = CUser.Validator(.Item(myPasteLine), _
                                     m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                       m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                      myPasteLine, _
                                               m_DeviceInfo.DeviceData.Authentication.UserCollection, _
                                               m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                                               Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                                      errMsg, _
                                      m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
                If (ret = False) Then
                    .Item(myPasteLine).EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError
                End If
            End With
            ' After an overwrite the search resumes after that row. Starting at row 3 with rows 3
            ' and 5 empty, the first user fills 3, the second fills 5, and the third finds nothing
            ' from 6 on and is appended.
            If myPasteIndex >= 0 Then strListIndex = myPasteIndex + 1
        Next intLine

        ' Rows are rebuilt because appends change their count.
        DispListView()

        'アイテムの選択を解除する
        lstUser.SelectedItems.Clear()

        ' An upper bound above 0 means rows were selected before pasting, and those positions are
        ' selected again.
        If UBound(aryIndex) > 0 Then
            'アイテムの選択(復元)
            For intLine = 1 To UBound(aryIndex)
                lstUser.Items(aryIndex(intLine)).Selected = True
            Next
        End If

        ' 総件数を取得
        GetDataCount()

        'ボタンを制御する
        SetButtonsEnabled()

        lstUser.Focus()

        ' デバイスツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Returns the first row position from intFirstListIndex onward whose user does not exist, or
    ''' -1 when the start is past the last row or no such row is found. It reads the rows present
    ''' before the paste started, since rows are only rebuilt after the loop.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intCount As Integer

        'デフォルトは見つからなかった
        SearchPasteItemByList = -1

        If intFirstListIndex <= lstUser.Items.Count - 1 Then
            For intCount = intFirstListIndex To lstUser.Items.Count - 1
                If Not Me.GetObject(GetObjectIndex(lstUser.Items(intCount))).IsExist Then
                    SearchPasteItemByList = intCount
                    Exit For
                End If
            Next
        End If
    End Function
#End Region

    ''' <summary>
    ''' Copies only selected users that are entries, each through Copy, and hands the collection to
    ''' FDeviceView, whose clipboard count and contents IsExistCopyData and PasteProcess read back.
    ''' </summary>
    Public Sub CopyProcess()
        Dim inti As Integer
        Dim objUserCollection As New CUserInfoCollection
        Dim objUserInfo As CUserInfo
        For inti = 0 To lstUser.SelectedItems.Count - 1
            objUserInfo = SelectedObject(inti).Copy()
            If objUserInfo.IsEntry Then
                ' When track settings are not shown for this device, the copied user's track ID
                ' and name are emptied.
                If Not CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                    objUserInfo.AuthUserSetting.TrackID = ""
                    objUserInfo.AuthUserSetting.TrackName = ""
                End If
                objUserCollection.Add(objUserInfo)
                ' updateForReffer runs on the whole collection gathered so far after each
                ' addition, with the device's reference licence setting.
                Utility.CUser.updateForReffer(objUserCollection, Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)

            End If
        Next inti
        m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objUserCollection)

        ' Buttons are recomputed so Paste becomes available once the clipboard holds users.
        SetButtonsEnabled()
    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        CopyProcess()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        PasteProcess()
    End Sub

#Region "ChangeDispInfo対応"
    ''' <summary>
    ''' 認証方式が装置認証か否かを判定する
    ''' </summary>
    ''' <returns>装置認証の場合：True/その他：False</returns>
    ''' <remarks></remarks>
    Private Function IsAuthTypeDevice() As Boolean

        ' Device authentication is taken as any authentication type that is not server
        ' authentication.
        Return Not m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo)

    End Function
#End Region

    Private Sub btnICCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnICCard.Click
        Me.CardIdSerialRead()
    End Sub

    ''' <summary>
    ''' Reads IC card IDs for all rows in one dialog session, and only when card authentication is
    ''' on in the baseline device settings.
    ''' </summary>
    Public Sub CardIdSerialRead()
        '　本体情報の認証システムの設定の中でICカード認証が設定されていない場合は処理終了する
        If m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = False Then
            Exit Sub
        End If

        Dim dlg As FICCardSerialRead = New FICCardSerialRead()
        dlg.SetHelpProvider(m_ParameterInfo.HelpFolderPath)

        ' When the dialog reports it is not installed, it is disposed and nothing else happens.
        If dlg.IsInstalled = False Then
            dlg.Dispose()
            Exit Sub
        End If

        Dim listviewItem As System.Windows.Forms.ListViewItem

        Dim userinfo As CUserInfo

        ' The baseline card type picks the dialog's card type; any value other than the two listed
        ' leaves CardType as the dialog has it.
        Select Case m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            Case "Felica"
                dlg.CardType = "TypeC"
            Case "Mifare"
                dlg.CardType = "TypeA"
        End Select

        '情報切替え用リスト格納
        Dim strAuthNoList As Specialized.StringCollection = New Specialized.StringCollection()
        Dim strUserNameList As Specialized.StringCollection = New Specialized.StringCollection()
        Dim strCardIDDisplayList As Specialized.StringCollection = New Specialized.StringCollection()
        Dim strCardIDHexList As Specialized.StringCollection = New Specialized.StringCollection()

        ' Four parallel lists are filled in row order, one element per row, so element i belongs
        ' to row i.
        For Each listviewItem In Me.lstUser.Items
            userinfo = Me.GetObject(Me.GetObjectIndex(listviewItem))

            ' AuthNo は表示されないけど IDの一致を図るため格納する。
            strAuthNoList.Add(userinfo.AuthUserSetting.AuthNo)

            strUserNameList.Add(userinfo.AuthUserSetting.UserName)
            strCardIDDisplayList.Add(userinfo.UserAuthData.AuthData)
            strCardIDHexList.Add("")    '初期は設定しない
        Next

        dlg.AuthNoList = strAuthNoList
        dlg.UserNameList = strUserNameList
        ' The dialog's CardTypeList receives the hex list and CardIDList receives the displayed ID
        ' list.
        dlg.CardTypeList = strCardIDHexList
        dlg.CardIDList = strCardIDDisplayList

        dlg.CardType2 = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2

        dlg.PrivateCardSetting = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData

        Dim originalinfo As CUserInfo
        Dim strCardID As String
        Dim strCardType As String

        ' After OK each row's card ID and type are read back from the same local lists by row
        ' position.
        If dlg.ShowDialog(Me) = DialogResult.OK Then

            For Each listviewItem In lstUser.Items
                userinfo = Me.GetObject(Me.GetObjectIndex(listviewItem))
                originalinfo = Me.GetOriginalInfo(Me.GetObjectIndex(listviewItem))
                ' The card is looked up by row, the order in which the lists were built.
                strCardID = strCardIDDisplayList.Item(listviewItem.Index)
                strCardType = strCardIDHexList.Item(listviewItem.Index)

                ' A card ID counts as changed when it differs from the baseline user's ID, or, for
                ' a user with no baseline, from the current ID; only then are ID, card type and
                ' the baseline device's authentication method written.
                If (originalinfo Is Nothing AndAlso strCardID.Equals(userinfo.UserAuthData.AuthData) = False) OrElse _
                   (originalinfo IsNot Nothing AndAlso strCardID.Equals(originalinfo.UserAuthData.AuthData) = False) Then
                    userinfo.UserAuthData.AuthData = strCardID
                    userinfo.UserAuthData.CardType = strCardType
                    userinfo.UserAuthData.DeviceAuthMethod = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

                    '追加したデータも考慮する為。other(Edit, Add, Error)

                    If originalinfo IsNot Nothing AndAlso GetOriginalInfo(Me.GetObjectIndex(listviewItem)).Equals(userinfo) = False Then
                        ' Only users with a baseline become Modified, and only when they now
                        ' differ from it.
                        userinfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                    ' The changed user is written back through the property setter at its
                    ' collection position.
                    Me.GetObject(Me.GetObjectIndex(listviewItem)) = userinfo

                End If
            Next
            ' Rows are refreshed in place, then buttons and the device tree, only when the dialog
            ' was accepted.
            Me.UpDateListView()
            Me.SetButtonsEnabled()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
        ' The dialog is disposed on both the accepted and the cancelled path.
        dlg.Dispose()

    End Sub
    ''' <summary>
    ''' 該当ユーザーボックス数
    ''' </summary>
    ''' <param name="sUserName"></param>
    ''' <returns></returns>
    Private Function CountOwnerBox(ByVal sUserName As String) As Integer
        ' Counts boxes owned by the name in the edited device's box list; an empty or missing
        ' name, or no list for that owner, gives 0.
        If sUserName Is Nothing OrElse sUserName.Length = 0 Then
            Return 0
        End If

        Dim _boxList As v4.DataObjectV42.Device.Box.CUserBoxList = Nothing
        _boxList = Me.m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByOwner(sUserName)
        If _boxList Is Nothing Then
            Return 0
        Else
            Return _boxList.Count
        End If
    End Function
End Class
End Namespace
