' Shows and edits a device's user authentication entries in a list view. It works on the device's
' current user collection. A second collection (DeviceDataB02) is the baseline that decides
' whether each user counts as appended, modified, registered or deleted. Each row's Tag holds its
' user's index in the current collection, so rows and collection must stay in the same order;
' DispListView rebuilds the rows and DispListViewItem refreshes one row in place. Add, edit,
' delete, copy, paste, counter and card commands change the collection, set EditFlag values and
' revalidate. They then refresh rows, counts and button states, and finally call UpdateTree on the
' shared parameter object.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.User
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace GUI.MdiChild.AuthSetting
''' <summary>
''' Built on AbstractMfpView, which receives the device management info, device info and parameter
''' info passed to the constructor.
''' </summary>
Public Class MfpUserSetting
    Inherits DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AbstractMfpView

#Region " Constructors"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV41.CDevice, ByVal _ParameterInfo As GUI.CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        '
        ' デザイナ サポートに必要です。
        '
        InitializeComponent()

        ' myInit runs after InitializeComponent because it reads and sets designer-created
        ' controls such as lblUserItemCount, lstUser and btnICCard.
        myInit()
    End Sub
#End Region

#Region " Declare "
    ''' <summary>
    ''' Error and confirmation dialogs shown by this view use the title from
    ''' m_ParameterInfo.MessageBoxTitle.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Unit text for the count label: a space followed by lblUserItemCount's design-time text,
    ''' captured in myInit before DispEntryCount overwrites the label.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator between entry count and maximum in the count label, a slash with a space on each
    ''' side.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Free slot count as last obtained through GetDataCount; IsDataFull, and through it the Add
    ''' and Paste commands, depend on it, so it must be refreshed after any add, delete or paste.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Entry count from the last GetDataCount call; it is shown on the label and returned to the
    ''' Add handler to locate the new row.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' One instance reused by ClearCounterProcess and CounterLimitSettingProcess; each call
    ''' overwrites its target, selected count and limit counts before the dialog reads it.
    ''' </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting

#End Region

#Region " Initialize "
    ''' <summary>
    ''' Sets up messages, control styles, columns and handlers once per view. The order matters:
    ''' InitListView needs the styled list, and the unit text must be read before any count is
    ''' displayed.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = New CResultCounterLimitSetting()

        'Controlにスタイル設定
        CFormUtility.SetControlStyle(Me, ToolTip1)

        CFormUtility.SetResourceContext(Me, EditContextMenuUser)
        'ListView初期状態設定
        InitListView()
        ' Read here, before GetDataCount first replaces the label text with a count string;
        ' reading it later would take the count instead of the unit.
        myItemUnit = Space(1) & lblUserItemCount.Text
        mySpltUnit = Space(1) & "/" & Space(1)
        ' Attached in code rather than with Handles: mouse and key selection changes then refresh
        ' the button states, and a double-click acts like the Edit button.
        AddHandler lstUser.MouseUp, AddressOf Me.lstUser_MouseUp
        AddHandler lstUser.KeyUp, AddressOf Me.lstUser_KeyUp
        AddHandler lstUser.DoubleClick, AddressOf Me.lstUser_DoubleClick
        ' Resource の設定
        btnICCard.Text = "ICカード情報連続読込み"

    End Sub
#End Region

#Region " DataBindLogic "
    ''ListView初期状態設定
    Private Sub InitListView()
        ' Applies the list style and context menu, then ResetListColumns builds the columns from
        ' m_ParameterInfo.UserListColumn, whose order and visibility drive the sub-item layout in
        ' DispListView and DispListViewItem.
        CFormUtility.SetListViewStyle(lstUser, EditContextMenuUser, Me.ctlIconList.Items, True)
        '情報量設定
        Utility.CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
    End Sub

    ''' <summary>
    ''' Row filter for DispListView; it returns True for every user, so each collection entry gets
    ''' exactly one row and a row's running index equals its collection index.
    ''' </summary>
    Private Function IsView(ByVal objUserInfo As DataObjectV41.Device.UserAuth.CUserInfo) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Turns one user into the display text for column number intItemNo, the ItemNo of a
    ''' UserListColumn entry, with 0 being the status column. Flags and limits are formatted through
    ''' m_ParameterInfo. Numbers outside 0 to 22 give an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objUserInfo As DataObjectV41.Device.UserAuth.CUserInfo, ByVal intItemNo As Integer) As String
        With objUserInfo
            Select Case intItemNo
                Case 0  '変更
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1  'ユーザ名
                    ' For server authentication the server name is appended when present: user
                    ' "user1" on server "srv1" shows as "user1 - srv1", while an empty ServerName
                    ' shows just "user1".
                    If IsAuthTypeDevice() Then
                        'デバイス認証
                        Return .AuthUserSetting.UserName
                    Else
                        '外部認証
                        If .AuthUserSetting.ServerName <> "" Then
                            Return .AuthUserSetting.UserName & " - " & .AuthUserSetting.ServerName
                        Else
                            'find by Name 時にserviceName設定されない
                            Return .AuthUserSetting.UserName
                        End If
                    End If
                Case 2  'アドレス
                    Return .AuthUserSetting.Address
                Case 3  '印刷
                    Return m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting)
                Case 4  'カラープリント
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.ColorPrint.IsPrint)
                Case 5  'モノクロプリント
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.BwPrint.IsPrint)
                Case 6  'コピー
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableCopy)
                Case 7  ' スキャン
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScan)
                Case 8  'ファクス送信
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                Case 9  'Box
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableBox)
                Case 10 'Print
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnablePrint)
                Case 11   'PrintSend
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                Case 12   'カラー送信
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.ColorSend.IsSend)
                Case 13 '総数 
                    ' Counter columns pass the limit switch, the limit and the current counter to
                    ' GetCounterLimit, which builds the shown text.
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn, .AuthUserSetting.TotalPrint.Limit, .AuthCounter.TotalCounter)
                Case 14 'カラー 
                    ' The color and black-and-white counters are looked up by the device's
                    ' UserAndTrack setting, so the same user can show a different counter when
                    ' that setting changes.
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn, .AuthUserSetting.ColorPrint.Limit, .AuthCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 15 '白黒 
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn, .AuthUserSetting.BwPrint.Limit, .AuthCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 16 'BOX数 
                    Return m_ParameterInfo.GetBoxLimit(.AuthUserSetting.BoxNumberLimit.IsLimitOn, .AuthUserSetting.BoxNumberLimit.Limit)
                Case 17
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                Case 18
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)
                Case 19 'EnableAuthDevice
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                Case 20
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                Case 21
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                Case 22
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                Case Else
                    Return ""
            End Select
        End With
    End Function

    ''' <summary>
    ''' Rebuilds every row from the current collection, inside BeginUpdate and EndUpdate so the list
    ''' redraws once. Removing the sorter keeps rows in collection order. Each row's Tag gets a
    ''' running index that equals the user's collection index, which GetObjectIndex relies on.
    ''' Sub-items are added only for visible columns after column 0, in column order. Button states
    ''' and the count label are refreshed at the end.
    ''' </summary>
    Public Sub DispListView()
        Dim intListCount As Integer
        Dim intListViewIndex As Integer = 0

        '処理中はカーソルをビジー状態にする
        Me.Cursor = Cursors.WaitCursor

        With lstUser
            .BeginUpdate()
            .Items.Clear()
            'Sort処理を一時解除
            .ListViewItemSorter = Nothing
            Dim objUserInfo As DataObjectV41.Device.UserAuth.CUserInfo
            Dim objListViewItem As ListViewItem
            For Each objUserInfo In m_DeviceInfo.DeviceData.Authentication.UserCollection
                If IsView(objUserInfo) Then
                    objListViewItem = .Items.Add(GetItemData(objUserInfo, 0), UserControl.UCtlIconListAuth.GetImageIndex(objUserInfo))
                    With objListViewItem
                        ' Example: with columns 1 to 3 and column 2 hidden, two sub-items are
                        ' added, holding the values for column 1 and column 3.
                        For intListCount = 1 To m_ParameterInfo.UserListColumn.Count - 1
                            If m_ParameterInfo.UserListColumn(intListCount).ColumnVisible = True Then
                                .SubItems.Add(GetItemData(objUserInfo, m_ParameterInfo.UserListColumn(intListCount).ItemNo))
                            End If
                        Next
                        .Tag = intListViewIndex
                    End With
                    intListViewIndex += 1
                End If
            Next objUserInfo
            .EndUpdate()
            'Item選択状態設定
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With

        'ボタン使用可不可
        SetButtonsEnabled()

        'データ件数表示
        GetDataCount()

        '処理が終わったらビジー状態を解除
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes the text and icon of the existing rows without rebuilding them, so selection and
    ''' order are kept; DispListView is needed instead when users were added or removed.
    ''' </summary>
    Private Sub UpDateListView()
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In Me.lstUser.Items
            DispListViewItem(objListViewItem)
        Next
    End Sub

    ''' <summary>
    ''' Rewrites one row in place from the user its Tag points to. intSubItemCount counts only
    ''' visible columns, so it matches the sub-item positions DispListView created: with columns 1
    ''' and 3 visible, column 3's text goes to sub-item 2. A change in column visibility therefore
    ''' needs a rebuild, which the column setting handler does.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim intItemCount As Integer
        Dim intSubItemCount As Integer
        With GetObject(GetObjectIndex(objListViewItem))
            objListViewItem.ImageIndex = UserControl.UCtlIconListAuth.GetImageIndex(GetObject(GetObjectIndex(objListViewItem)))
            objListViewItem.SubItems(0).Text = GetItemData(GetObject(GetObjectIndex(objListViewItem)), 0)
            With objListViewItem.SubItems
                intSubItemCount = 0
                For intItemCount = 1 To m_ParameterInfo.UserListColumn.Count - 1
                    If m_ParameterInfo.UserListColumn(intItemCount).ColumnVisible Then
                        intSubItemCount += 1
                        .Item(intSubItemCount).Text = GetItemData(GetObject(GetObjectIndex(objListViewItem)), m_ParameterInfo.UserListColumn(intItemCount).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub
#End Region

#Region " Control Event"
    Private Sub MfpUserSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub
    ''' <summary>
    ''' The count is read before the list is built, so myEmptyCount is current when DispListView
    ''' calls SetButtonsEnabled to decide on Add and Paste.
    ''' </summary>
    Private Sub MfpUserSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'データ件数表示
        GetDataCount()

        '一覧表示
        DispListView()

    End Sub

    ''' <summary>
    ''' Opens the column dialog on the current column settings. On OK the result replaces them, the
    ''' columns and widths are reset and all rows rebuilt so sub-items match the new visible
    ''' columns. Exceptions are shown in a message box, and Finally disposes the dialog on every
    ''' path.
    ''' </summary>
    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        Dim FormListColumnSetting As New FListColumnSetting(m_ParameterInfo.UserListColumn, m_ParameterInfo.HelpFolderPath)
        Try
            With FormListColumnSetting
                If .ShowDialog = DialogResult.OK Then
                    m_ParameterInfo.UserListColumn = .ListColumnCollection
                    Utility.CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
                    '情報量設定
                    CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserListColumn, lstUser)
                    'データ再設定
                    DispListView()

                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With

        Catch objException As Exception
            myMessageBox.ShowErrorMsgJapanese(objException.Message, "")
            Exit Sub
        Finally
            FormListColumnSetting.Dispose()
            FormListColumnSetting = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Adds one user. With automatic template use, the template list's default entry is converted
    ''' without asking. Otherwise the template chooser supplies the user, and cancelling it leaves
    ''' objUser Nothing, so no editor opens. The editor gets copies of the user and of the track
    ''' collection, so cancelling it leaves the device data unchanged.
    ''' </summary>
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click
        Dim frm As GUI.Setting.Authentication.User.Template.FList
        Dim fed As FEdit
        Dim i As Integer

        Dim template As v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate

        Dim objUser As DataObjectV41.Device.UserAuth.CUserInfo = Nothing
        ' templateが設定されている時は、選択Boxを表示しない
        If template.UserTemplateAutoApply Then
            objUser = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertItem(template.UserTemplateList(template.UserTemplateList.DefaultIndex).Template, Nothing)
        Else
            frm = New GUI.Setting.Authentication.User.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
            With frm
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    'templateか本体のコレクションから選択された時の処理
                    objUser = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertItem(.SelectedTemplate.Template, Nothing)
                End If
            End With
            frm.Dispose()
            frm = Nothing
        End If
        If Not objUser Is Nothing Then
            'for Viewer Logonmode Templete
            Utility.CUser.InitReferGroupList(objUser)
            fed = New GUI.Setting.Authentication.User.FEdit(m_ParameterInfo, m_DeviceInfo, True)
            With fed
                objUser.IsDisplayValue = False
                ' The new user's ListIndex is the current row count, the position it takes at the
                ' end of the list.
                .ListIndex = Me.lstUser.Items.Count
                .TrackInfoCollection = (Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy)
                .EditUserInfo = objUser.Copy
                .OriginalUserInfo = objUser.Copy()

                ' A user being added owns no boxes yet, so the editor is told zero.
                .UserBoxCount = 0

                If .ShowDialog = DialogResult.OK Then
                    ' Only on OK is the edited copy flagged Appended and added to the collection.
                    ' GetDataCount then returns the new entry count, and row count minus one is
                    ' selected as the new user: with 7 entries after adding, row 6 is selected.
                    .EditUserInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    .EditUserInfo.IsDisplayValue = True
                    Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)
                    'データの件数確認
                    i = GetDataCount()
                    'データ表示
                    DispListView()
                    'Item選択状態の解除
                    ClearSelectedRow()
                    '選択行設定
                    Me.lstUser.Items(i - 1).Selected = True
                    'ボタンの状態を設定
                    SetButtonsEnabled()

                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With
            fed.Dispose()
            fed = Nothing
        End If
        Me.lstUser.Focus()
    End Sub

    ''' <summary>
    ''' Deselects every selected row, so that after an add only the new row ends up selected.
    ''' </summary>
    Private Sub ClearSelectedRow()
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In Me.lstUser.SelectedItems
            objListViewItem.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Routes Edit by selection size: none shows an error, one opens the single-user editor, and
    ''' more opens the shared editor that applies one set of changes to all selected users.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Select Case Me.lstUser.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Case 1
                'Singleモード
                Me.SingleEdit()
            Case Else
                'Multiモード
                Me.MultiEdit()
        End Select
    End Sub

    ''' <summary>
    ''' Edits several users at once. GetList builds a merged user and records in EditState which
    ''' fields agree across the selection. The dialog compares against a default user instead of any
    ''' baseline, with ListIndex -1. On OK, SetList writes the result back to each selected user
    ''' through the same EditState, and the rows are refreshed in place.
    ''' </summary>
    Private Sub MultiEdit()
        Dim FEdit As FEdit
        Dim EditState As CUserEditState = New CUserEditState()
        Dim EditUserInfo As DataObjectV41.Device.UserAuth.CUserInfo = Me.GetList(EditState)
        Dim OriginalInfo As DataObjectV41.Device.UserAuth.CUserInfo = New DataObjectV41.Device.UserAuth.CUserInfo()
        OriginalInfo.SetDefault()

        FEdit = New GUI.Setting.Authentication.User.FEdit(m_ParameterInfo, m_DeviceInfo, False)

        With FEdit

            .TrackInfoCollection = (Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy)
            .ListIndex = -1
            .EditState = EditState
            .EditUserInfo = EditUserInfo
            .OriginalUserInfo = OriginalInfo
            .UserBoxCount = 0

            If .ShowDialog = DialogResult.OK Then
                Me.SetList(.EditUserInfo, EditState)
                Me.UpDateListView()
                Me.lstUser.Focus()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End With
        FEdit.Dispose()

    End Sub

    ''' <summary>
    ''' Applies the multi-edit result to each selected user. Each field goes through the Move of the
    ''' EditState member that GetList's Compare filled for that same field, so the two methods must
    ''' pair the same fields. An empty IconID, which GetList produces when icons differed, leaves
    ''' each user's own icon.
    ''' </summary>
    Private Sub SetList(ByVal objEdit As DataObjectV41.Device.UserAuth.CUserInfo, ByVal objEditState As CUserEditState)
        Dim intListCount As Integer
        Dim intListIndex As Integer
        Dim objUser As DataObjectV41.Device.UserAuth.CUserInfo
        Dim EditUser As String = ""

        For intListCount = 0 To Me.lstUser.SelectedItems.Count - 1
            intListIndex = Me.SelectedObjectIndex(intListCount)
            objUser = Me.GetObject(intListIndex)
            With objEditState
                'パスワード
                objEditState.PasswordText.Move(objEdit.AuthUserSetting.Password, objUser.AuthUserSetting.Password)
                'アドレス
                objEditState.MailAddressText.Move(objEdit.AuthUserSetting.Address, objUser.AuthUserSetting.Address)
                'トラック
                objEditState.TrackCombo.Move(objEdit.AuthUserSetting.TrackName, objUser.AuthUserSetting.TrackName)
                'カラープリント
                objEditState.ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, objUser.AuthUserSetting.ColorPrint.IsPrint)
                'モノクロプリント
                objEditState.BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, objUser.AuthUserSetting.BwPrint.IsPrint)
                'COPY
                objEditState.CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objUser.AuthUserSetting.FunctionLimit.IsEnableCopy)
                'SCAN
                objEditState.ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objUser.AuthUserSetting.FunctionLimit.IsEnableScan)
                'FAX
                objEditState.FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objUser.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                'Box
                objEditState.BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objUser.AuthUserSetting.FunctionLimit.IsEnableBox)
                'Print
                objEditState.PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objUser.AuthUserSetting.FunctionLimit.IsEnablePrint)
                'PrintSend
                objEditState.PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objUser.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                'カラー送信
                objEditState.ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, objUser.AuthUserSetting.ColorSend.IsSend)
                'Function権限
                objEditState.ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objUser.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                ' アドレス手入力
                objEditState.AddressManualInputEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput, objUser.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)
                'EnableAuthDevice
                objEditState.EnableAuthDevice.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objUser.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                ' Mobile
                objEditState.EnableMobilePrint.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objUser.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                'UsbRead
                objEditState.EnableUsbRead.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objUser.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                ' Web browser
                objEditState.EnableWebBrowser.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objUser.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                '--- リミット
                objEditState.LimitSetting.Move(objEdit.AuthUserSetting, objUser.AuthUserSetting, objEdit.IsExecuteCounterClear, objUser.IsExecuteCounterClear)

                'Box数
                objEditState.BoxLimitSetting.Move(objEdit.AuthUserSetting, objUser.AuthUserSetting)

                '参照ユーザー
                objEditState.ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence, objUser.AuthUserSetting.ReferLicence)

            End With
            If objEdit.AuthUserSetting.IconID.Length > 0 Then
                objUser.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
            End If

            'チェック
            If Not Utility.CUser.Validator(objUser, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceData.Authentication.AuthSetting, intListIndex, Me.m_DeviceInfo.DeviceData.Authentication.UserCollection, m_DeviceInfo.DeviceData.Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo), EditUser, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                objUser.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
            ElseIf intListIndex + 1 > GetOriginalCollection.Count Then
                objUser.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            ElseIf objUser.Equals(Me.GetOriginalInfo(intListIndex)) Then
                objUser.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Else
                objUser.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            End If
        Next intListCount
    End Sub

    ''' <summary>
    ''' Builds the user shown in the multi-edit dialog from a copy of the first selected user, with
    ''' the user name set to "U". For each further selected user, every EditState member compares
    ''' the base value with that user's value. At least one row must be selected. The icon survives
    ''' only if all selected users share it: icons A, A, B end as an empty IconID.
    ''' </summary>
    Private Function GetList(ByVal objEditState As CUserEditState) As DataObjectV41.Device.UserAuth.CUserInfo
        Dim intListCount As Integer
        Dim objUser As DataObjectV41.Device.UserAuth.CUserInfo
        Dim objTempUser As DataObjectV41.Device.UserAuth.CUserInfo
        Dim strIconID As String
        strIconID = Me.GetObject(Me.SelectedObjectIndex(0)).AuthUserSetting.IconID
        objUser = Me.GetObject(Me.SelectedObjectIndex(0)).Copy
        objUser.AuthUserSetting.UserName = "U"
        '表示初期化
        For intListCount = 1 To Me.lstUser.SelectedItems.Count - 1
            objTempUser = Me.GetObject(Me.SelectedObjectIndex(intListCount))
            '選択Itemのイメージ初期化
            If strIconID <> objTempUser.AuthUserSetting.IconID Then strIconID = ""
            With objEditState
                'パスワード
                objEditState.PasswordText.Compare(objUser.AuthUserSetting.Password, objTempUser.AuthUserSetting.Password)
                'アドレス
                objEditState.MailAddressText.Compare(objUser.AuthUserSetting.Address, objTempUser.AuthUserSetting.Address)
                'トラック
                objEditState.TrackCombo.Compare(objUser.AuthUserSetting.TrackName, objTempUser.AuthUserSetting.TrackName)
                'カラープリント
                objEditState.ColorEnabledCheck.Compare(objUser.AuthUserSetting.ColorPrint.IsPrint, objTempUser.AuthUserSetting.ColorPrint.IsPrint)
                'モノクロプリント
                objEditState.BwEnabledCheck.Compare(objUser.AuthUserSetting.BwPrint.IsPrint, objTempUser.AuthUserSetting.BwPrint.IsPrint)
                'COPY
                objEditState.CopyEnabledCheck.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnableCopy, objTempUser.AuthUserSetting.FunctionLimit.IsEnableCopy)
                'SCAN
                objEditState.ScanEnabledCheck.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnableScan, objTempUser.AuthUserSetting.FunctionLimit.IsEnableScan)
                'FAX
                objEditState.FaxEnabledCheck.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objTempUser.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                'Box
                objEditState.BoxEnabledCheck.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnableBox, objTempUser.AuthUserSetting.FunctionLimit.IsEnableBox)
                'Print
                objEditState.PrintEnabledCheck.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnablePrint, objTempUser.AuthUserSetting.FunctionLimit.IsEnablePrint)
                'PrintSend
                objEditState.PrintSendEnabledCheck.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objTempUser.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                'カラー送信
                objEditState.ColorSendEnabledCheck.Compare(objUser.AuthUserSetting.ColorSend.IsSend, objTempUser.AuthUserSetting.ColorSend.IsSend)
                'ScanToUsb
                objEditState.ScanToUSBEnabledCheck.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objTempUser.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                'リミット
                objEditState.LimitSetting.Compare(objUser.AuthUserSetting, objTempUser.AuthUserSetting, objUser.IsExecuteCounterClear, objTempUser.IsExecuteCounterClear)

                'Box数
                objEditState.BoxLimitSetting.Compare(objUser.AuthUserSetting, objTempUser.AuthUserSetting)

                '参照ユーザー
                objEditState.ReferSetting.Compare(objUser.AuthUserSetting.ReferLicence, objTempUser.AuthUserSetting.ReferLicence)

                'アドレス手入力
                objEditState.AddressManualInputEnabledCheck.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput, objTempUser.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)
                'EnableAuthDevice
                objEditState.EnableAuthDevice.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objTempUser.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                ' Mobile
                objEditState.EnableMobilePrint.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objTempUser.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                'UsbRead
                objEditState.EnableUsbRead.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objTempUser.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                ' Web browser
                objEditState.EnableWebBrowser.Compare(objUser.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objTempUser.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
            End With
        Next
        objUser.AuthUserSetting.IconID = strIconID
        Return objUser
    End Function

    ''' <summary>
    ''' Baseline collection from DeviceDataB02; entries are compared by index with the current
    ''' collection to choose EditFlag values, so index i in both is taken to be the same user.
    ''' </summary>
    Private Function GetOriginalCollection() As DataObjectV41.Device.UserAuth.CUserInfoCollection
        Return m_DeviceInfo.DeviceDataB02.Authentication.UserCollection
    End Function

    ''' <summary>
    ''' Returns Nothing for an index past the end of the baseline, which callers treat as a user
    ''' without a baseline, such as an appended one.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV41.Device.UserAuth.CUserInfo
        If intIndex > GetOriginalCollection.Count - 1 Then
            'カウント数を超えた場合は、nothing
            Return Nothing
        End If
        Return GetOriginalCollection.Item(intIndex)
    End Function

    ''' <summary>
    ''' Edits the first selected user on a copy. The dialog's baseline is a default user when the
    ''' entry is in error or appended, otherwise a copy of the baseline entry at the same index.
    ''' UserBoxCount counts boxes owned by that baseline's name and server in the DeviceDataB02 box
    ''' list.
    ''' </summary>
    Private Sub SingleEdit()
        Dim FEdit As New FEdit(m_ParameterInfo, m_DeviceInfo, True)
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(0)
        Dim OriginalInfo As DataObjectV41.Device.UserAuth.CUserInfo

        With FEdit
            .TrackInfoCollection = (Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy)
            .ListIndex = intObjectIndex
            .EditUserInfo = Me.GetObject(intObjectIndex).Copy
            If Me.GetObject(intObjectIndex).IsError Then
                'エラーの場合は新規として扱う
                OriginalInfo = New DataObjectV41.Device.UserAuth.CUserInfo
                Call OriginalInfo.SetDefault()
            ElseIf Me.GetObject(intObjectIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended Then
                OriginalInfo = New DataObjectV41.Device.UserAuth.CUserInfo
                Call OriginalInfo.SetDefault()
            Else
                OriginalInfo = Me.GetOriginalInfo(intObjectIndex).Copy
            End If
            .OriginalUserInfo = OriginalInfo


            .UserBoxCount = Utility.CUser.GetUserBoxCount(OriginalInfo.AuthUserSetting.UserName, OriginalInfo.AuthUserSetting.ServerName, Me.m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, Me.m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo))

            ' On OK the flag is chosen as in SetList but without Validator: past the baseline end
            ' gives Appended, equal to the baseline gives Registered, else Modified. The edited
            ' copy then replaces the collection entry. AllValidator is then given the whole
            ' current and baseline collections before counts and rows are refreshed.
            If .ShowDialog = DialogResult.OK Then
                If intObjectIndex + 1 > Me.GetOriginalCollection.Count Then
                    .EditUserInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                ElseIf .EditUserInfo.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                    .EditUserInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    .EditUserInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
                Me.GetObject(intObjectIndex) = .EditUserInfo
                With m_DeviceInfo.DeviceData
                    Utility.CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceData.Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo), .Authentication.UserCollection, m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)

                End With
                Me.GetDataCount()
                'データ再設定
                Me.UpDateListView()
            End If
        End With

        ' Item選択状態設定
        SetButtonsEnabled()

        FEdit.Dispose()
        FEdit = Nothing
        Me.lstUser.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Calls CUser.DataCount with the device's authentication data, passing myEntryCount and
    ''' myEmptyCount to receive the entry and free counts along with the maximum. It then updates
    ''' the label and returns the entry count. IsDataFull reads the free count, so this must run
    ''' after every change in the number of users.
    ''' </summary>
    Private Function GetDataCount() As Integer
        Dim intObjectMaxCount As Integer, intAuthCounter As Integer
        Utility.CUser.DataCount(Me.m_DeviceInfo.DeviceData.Authentication, intObjectMaxCount, myEntryCount, myEmptyCount, intAuthCounter)

        Me.DispEntryCount(myEntryCount, intObjectMaxCount)
        Return myEntryCount
    End Function

    ''' <summary>
    ''' Label format: entry count, the separator, the maximum, then the unit text; 12 entries of 100
    ''' read "12 / 100" followed by the label's design-time unit text.
    ''' </summary>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
        Me.lblUserItemCount.Text = intEntryCount.ToString & mySpltUnit & intMaxCount.ToString & myItemUnit
    End Sub

    ''' <summary>
    ''' Deletes the selected users after confirmation. Rows are visited from the last selected to
    ''' the first, so removing a row never shifts the selected positions still to be visited. A user
    ''' without a baseline entry is removed from the collection and the list. A user with one is
    ''' only flagged Deleted and stays in both.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim intListIndex As Integer
        Dim intListCount As Integer
        Dim objOriginal As DataObjectV41.Device.UserAuth.CUserInfo
        Dim objEdit As DataObjectV41.Device.UserAuth.CUserInfo
        Dim strAuthNo As String
        Dim userbox_user_authno As New Hashtable
        If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

            For intListCount = Me.lstUser.SelectedItems.Count - 1 To 0 Step -1

                '所有Box数が150を超える場合
                objEdit = Me.SelectedObject(intListCount)
                ' A user with a non-empty AuthNo other than "0" who owns more than 150 boxes is
                ' not deleted. The name is recorded in a Hashtable keyed by AuthNo, so a repeated
                ' AuthNo is listed once.
                If objEdit.AuthUserSetting.AuthNo IsNot Nothing AndAlso objEdit.AuthUserSetting.AuthNo.Length > 0 AndAlso Not objEdit.AuthUserSetting.AuthNo.Equals("0") AndAlso Me.CountOwnerBox(objEdit.AuthUserSetting.UserName) > 150 Then
                    userbox_user_authno(objEdit.AuthUserSetting.AuthNo) = objEdit.AuthUserSetting.UserName
                Else
                    objOriginal = Me.GetOriginalInfo(Me.SelectedObjectIndex(intListCount))
                    With objEdit
                        strAuthNo = .AuthUserSetting.AuthNo
                        If objOriginal Is Nothing Then
                            'オリジナルがない時は新規
                            Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objEdit)
                            intListIndex = lstUser.SelectedIndices(intListCount)
                            Me.lstUser.Items.Item(intListIndex).Selected = False
                            Me.lstUser.Items.Item(intListIndex).Remove()
                        Else
                            'Edit,None
                            .EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .AuthUserSetting.AuthNo = strAuthNo
                        End If
                    End With
                End If
            Next intListCount

            ' With several refused users, the message lists each name on its own line and then
            ' states the 150 limit; with one, its name and the limit go into a single message.
            If userbox_user_authno.Count > 0 Then
                Dim errmsg As String = ""
                If userbox_user_authno.Count > 1 Then
                    For Each userName As String In userbox_user_authno.Values
                        errmsg &= String.Format(CResource.GetResource("Message_Error_Users", "", ""), userName) + vbCrLf
                    Next
                    myMessageBox.ShowErrorMsgJapanese(errmsg + String.Format(CResource.GetResource("Message_Error_TooMachUserslist", "", ""), 150), "")
                Else
                    For Each userName As String In userbox_user_authno.Values
                        errmsg = userName
                    Next
                    myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachUserBox", "", ""), errmsg, 150), "")
                End If
            End If

            ' After removals the rows are renumbered so each Tag again equals its collection
            ' position; the Tags become strings here, which GetObjectIndex still converts with
            ' CInt.
            With Me.m_DeviceInfo.DeviceData.Authentication

                If .UserCollection.Count > 0 Then
                    For intListIndex = 0 To .UserCollection.Count - 1
                        Me.lstUser.Items(intListIndex).Tag = intListIndex.ToString
                    Next
                End If

            End With

            ' All users are revalidated against the baseline, then counts, rows, buttons and the
            ' tree are refreshed.
            With Me.m_DeviceInfo.DeviceData
                Utility.CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo), .Authentication.UserCollection, m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)

            End With
            Me.GetDataCount()
            Me.UpDateListView()

            'ボタンの動作制御
            Me.SetButtonsEnabled()
            Me.lstUser.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Reads or replaces the user at a collection index. Callers normally pass a row's Tag; some
    ''' loops pass row positions directly, which match because rows are built in collection order.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV41.Device.UserAuth.CUserInfo
        Get
            Return m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV41.Device.UserAuth.CUserInfo)
            m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Converts a row's Tag to a collection index; the Tag is an Integer set by DispListView or a
    ''' string set by the delete handler.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when the list is empty or nothing is selected, so callers that use the
    ''' result need a selection.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV41.Device.UserAuth.CUserInfo
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then Return Nothing
        Return Me.GetObject(intObjectIndex)
    End Function

    ''' <summary>
    ''' intSelectedIndex counts among selected rows only. The result is that row's Tag, or -1 for an
    ''' empty list or no selection.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If Me.lstUser.Items.Count = 0 Then Return -1
        If Me.lstUser.SelectedItems.Count = 0 Then Return -1
        Return Me.GetObjectIndex(Me.lstUser.SelectedItems.Item(intSelectedIndex))
    End Function

    ''' <summary>
    ''' Sets every command's enabled state from the selection. Add needs device authentication and
    ''' at least one free slot. With one row selected, Edit, Delete and Copy need an existing user
    ''' that is not deleted. With several, Edit also needs every selected user to be an entry. Paste
    ''' needs device authentication, clipboard data and a free slot, and any selected user in error
    ''' turns Copy off.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim DataExistStatus As CParameterInfo.DataExistStatus
        Dim bolAllEdited As Boolean
        Dim bolDeleted As Boolean
        Dim DataEmpty As CParameterInfo.DataEmptyStatus
        DataEmpty = Me.GetEmptyUnder

        Select Case Me.lstUser.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                SetEnabledCopyButton(False)
            Case 1
                Call GetSelectedRowStatus(DataExistStatus, bolAllEdited, bolDeleted)
                With Me.SelectedObject(0)
                    If .IsExist Then
                        SetEnabledEditButton(Not bolDeleted)
                        SetEnabledDeleteButton(Not bolDeleted)
                        SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                        SetEnabledCopyButton(Not bolDeleted)
                    Else
                        SetEnabledEditButton(False)
                        SetEnabledDeleteButton(False)
                        SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                        SetEnabledCopyButton(False)
                    End If
                End With
            Case Else
                Call GetSelectedRowStatus(DataExistStatus, bolAllEdited, bolDeleted)
                ' Example: 3 selected users, 2 of them entries and 1 deleted, give bolAllEdited
                ' False and bolDeleted True, so Edit, Delete and Copy are all off.
                SetEnabledEditButton(bolAllEdited And Not bolDeleted)
                SetEnabledDeleteButton(Not bolDeleted)
                SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                SetEnabledCopyButton(Not bolDeleted)
        End Select
        SetEnabledPasteButton(IsAuthTypeDevice() And IsExistCopyData(DataEmpty))
        SetEnabledSetDispItemButton(True)

        If Me.isSelectedErrorData() Then
            SetEnabledCopyButton(False)
        End If
    End Sub

    ''' <summary>
    ''' Maps the free slot count to a status: Normal while free slots remain, LimitOver when none
    ''' are left.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        If IsDataFull() Then
            Return CParameterInfo.DataEmptyStatus.Normal
        Else
            Return CParameterInfo.DataEmptyStatus.LimitOver
        End If
    End Function

    ''' <summary>
    ''' Stops at the first selected user flagged OnError or OnErrorDuplicate and returns True; with
    ''' none such, or no selection, it returns False.
    ''' </summary>
    Private Function isSelectedErrorData() As Boolean
        Dim objListViewItem As Windows.Forms.ListViewItem
        For Each objListViewItem In Me.lstUser.SelectedItems
            Select Case Me.GetObject(Me.GetObjectIndex(objListViewItem)).EditFlag()
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
        Next
        Return False
    End Function

    ''' <summary>
    ''' False when the clipboard holds no users. Otherwise it is True only for Normal, so pasting is
    ''' blocked when no free slot is left.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        'デバイスに貼り付け可能なデータあり時
        If m_ParameterInfo.FDeviceView.ClipBoardCountUser = 0 Then Return False
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Same Normal-to-True, LimitOver-to-False mapping as IsExistCopyData, without the clipboard
    ''' check.
    ''' </summary>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean


        'データ空データ数が0以上の時
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function

    ''' <summary>
    ''' True for ExistEntryData and False for NoEntryData.
    ''' </summary>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Returns True whenever myEmptyCount is not zero, that is while free slots remain, and False
    ''' at zero; the Add and Paste rules read it that way.
    ''' </summary>
    Private Function IsDataFull() As Boolean
        If myEmptyCount = 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Counts entries, existing users and deleted users across the selection. objDataExist reports
    ''' whether any selected user exists, bolAllEdited whether every selected user is an entry, and
    ''' bolDeleted whether at least one is deleted.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        Dim intListCount As Integer
        Dim intDeleteCount As Integer
        Dim intEntryCount As Integer = 0
        Dim intExistCount As Integer = 0

        With Me.lstUser
            For intListCount = 0 To .SelectedItems.Count - 1
                With Me.SelectedObject(intListCount)
                    If .IsEntry Then intEntryCount += 1
                    If .IsExist Then intExistCount += 1
                    If .IsDeleted Then intDeleteCount += 1
                End With
            Next intListCount
        End With
        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        If intEntryCount = Me.lstUser.SelectedItems.Count Then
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
    ''' <summary>
    ''' Each SetEnabled helper applies one state to the form control, its context menu item and the
    ''' matching menu item on the parent device view, keeping all three in step.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = blnEnabled
        Me.ctmRemove.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub
    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        Me.btnAdd_AcsD.Enabled = blnEnabled
        Me.ctmAppend.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        Me.btnListColumnSetting_AcsD.Enabled = blnEnabled
        Me.ctmListColumnSetting.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
    End Sub
    ''' <summary>
    ''' Copy and paste have no button on this form, so only the context menu item and the device
    ''' view menu item are switched.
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
        'データ選択状態によりボタンの状態を設定
        Me.SetButtonsEnabled()
    End Sub
    Private Sub lstUser_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears usage counters, showing an error and opening nothing when there are no users. The
    ''' target is the selected users if any, otherwise all users. GetCountType fills the shared
    ''' result object with how many targets have each limit on before the dialog opens. On OK each
    ''' target user is updated and its row redrawn in place.
    ''' </summary>
    Public Sub ClearCounterProcess()
        If (m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0) Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Return
        End If

        Dim FCounterClear As FCounterClear
        Dim intIndex As Integer

        With myResultCounterLimitSetting
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        FCounterClear = New FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)

        With FCounterClear
            If .ShowDialog = DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        ' In the all-items case row positions serve directly as collection
                        ' indexes, which match because rows are built in collection order.
                        For intIndex = 0 To Me.lstUser.Items.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.GetObject(intIndex))
                            'Item選択状態設定
                            Me.DispListViewItem(Me.lstUser.Items(intIndex))
                        Next intIndex
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For intIndex = 0 To Me.lstUser.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.SelectedObject(intIndex))
                            'Item選択状態設定
                            Me.DispListViewItem(Me.lstUser.SelectedItems(intIndex))
                        Next intIndex
                End Select
            End If
        End With

        Me.SetButtonsEnabled()
        FCounterClear.Dispose()
        FCounterClear = Nothing
        Me.lstUser.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Sets counter limits with the same target choice and counting as ClearCounterProcess. On OK
    ''' each target user is updated using the device's UserAndTrack setting, which also decides
    ''' which color and black-and-white counters the rows show.
    ''' </summary>
    Public Sub CounterLimitSettingProcess()
        If (m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0) Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Return
        End If

        Dim FCounterLimit As FCounterLimit
        Dim intIndex As Integer

        With myResultCounterLimitSetting
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        FCounterLimit = New FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)

        With FCounterLimit
            If .ShowDialog = DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        For intIndex = 0 To Me.lstUser.Items.Count - 1
                            'Set
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me.GetObject(intIndex), Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            'Item選択状態設定
                            Me.DispListViewItem(Me.lstUser.Items(intIndex))
                        Next intIndex
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For intIndex = 0 To Me.lstUser.SelectedItems.Count - 1
                            'Set
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me.SelectedObject(intIndex), Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            'Item選択状態設定
                            Me.DispListViewItem(Me.lstUser.SelectedItems(intIndex))
                        Next intIndex
                End Select
            End If
        End With

        Me.SetButtonsEnabled()
        FCounterLimit.Dispose()
        FCounterLimit = Nothing
        Me.lstUser.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Counts, among the targeted users, how many have the total, color and black-and-white limits
    ''' on, and returns how many are targeted. Example: 4 selected users, of which 2 have a total
    ''' limit and 1 a color limit, give 2, 1, 0 and 4.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, ByRef intTotalLimitOnCount As Integer, ByRef intColorLimitOnCount As Integer, ByRef intBwLimitOnCount As Integer, ByRef intDataCount As Integer)
        Dim intIndex As Integer
        Dim objAuthUserSetting As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0
        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = Me.lstUser.Items.Count
                For intIndex = 0 To Me.lstUser.Items.Count - 1
                    objAuthUserSetting = Me.GetObject(intIndex).AuthUserSetting
                    If objAuthUserSetting.TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                    If objAuthUserSetting.ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                    If objAuthUserSetting.BwPrint.IsLimitOn Then intBwLimitOnCount += 1
                Next intIndex
            Case CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = Me.lstUser.SelectedItems.Count
                For intIndex = 0 To Me.lstUser.SelectedItems.Count - 1
                    objAuthUserSetting = Me.SelectedObject(intIndex).AuthUserSetting
                    If objAuthUserSetting.TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                    If objAuthUserSetting.ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                    If objAuthUserSetting.BwPrint.IsLimitOn Then intBwLimitOnCount += 1
                Next intIndex
        End Select
    End Sub

    ''' <summary>
    ''' Context menu items forward to the form buttons with PerformClick, so both paths run the same
    ''' handler; PerformClick does nothing while the button is disabled.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub
    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub
    Private Sub ctmListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
        btnListColumnSetting_AcsD.PerformClick()
    End Sub
    Private Sub ctmAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
        btnAdd_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' Pastes clipboard users. GetPasteEnableData returns those that can be pasted here; if fewer
    ''' than were copied, the user may cancel. Placement starts at the first selected row, or at the
    ''' end. Each user fills the next row whose user does not exist, keeping that slot's AuthNo and
    ''' flagging it Modified. With no such row it is appended, until the entry count reaches the
    ''' maximum. Failed Validator checks flag users OnError.
    ''' </summary>
    Public Sub PasteProcess()
        Dim intListCount As Integer
        Dim intItemCount As Integer
        Dim intLastItemCount As Integer
        Dim objUserCollection As DataObjectV41.Device.UserAuth.CUserInfoCollection
        Dim intFirstItemIndex As Integer    '初回位置
        Dim intSetIndex As Integer
        Dim intObjectCount As Integer
        Dim intEntryCount As Integer
        Dim intEmptyCount As Integer
        Dim strAuthNo As String
        Dim EditUser As String = ""
        Dim EditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        Dim intUbound As Integer()
        'UI操作
        '貼り付けデータ取得
        objUserCollection = CUser.GetPasteEnableData(Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, Me.m_ParameterInfo.FDeviceView.ClipBoardPasteUser, Me.m_DeviceInfo, Me.m_DeviceManagementInfo)

        If objUserCollection.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                Exit Sub
            End If
        End If
        '処理データ件数判定
        If objUserCollection.Count = 0 Then
            'データがない時
            Exit Sub
        End If

        If Me.lstUser.SelectedItems.Count = 0 Then
            intFirstItemIndex = Me.lstUser.Items.Count
        Else
            intFirstItemIndex = Me.lstUser.SelectedIndices(0)
        End If
        '選択削除処理
        ReDim intUbound(Me.lstUser.SelectedItems.Count)
        If Me.lstUser.SelectedItems.Count > 0 Then
            For intListCount = 0 To Me.lstUser.SelectedItems.Count - 1
                intUbound(intListCount + 1) = (Me.lstUser.SelectedIndices(intListCount))
            Next
        End If

        'データ数の取得
        CUser.DataCount(Me.m_DeviceInfo.DeviceData.Authentication, intObjectCount, intEntryCount, intEmptyCount, intLastItemCount)

        For intItemCount = 0 To objUserCollection.Count - 1
            'Edit済みの時は、無視
            '選択された時の次のデータ取得
            intSetIndex = Me.SearchPasteItemByList(intFirstItemIndex)
            If intSetIndex < 0 Then
                ' The maximum from DataCount limits only appends; overwriting a free row adds no
                ' entry, so it is not checked there.
                If intEntryCount >= intObjectCount Then
                    Exit For
                End If
                '新規追加
                m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(objUserCollection.Item(intItemCount).Copy)
                intEntryCount = intEntryCount + 1
                intLastItemCount = m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1
                strAuthNo = (CInt(Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Count)).ToString
                EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            Else
                intLastItemCount = intSetIndex
                strAuthNo = m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intLastItemCount).AuthUserSetting.AuthNo
                EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                ' Overwriting keeps the slot's AuthNo, read before the copy replaces the entry and
                ' written back below.
                m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intLastItemCount) = objUserCollection.Item(intItemCount).Copy

            End If

            With m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intLastItemCount)
                .AuthUserSetting.AuthNo = strAuthNo
                .EditFlag = EditFlag
                ' Pasted users never carry a pending counter clear.
                .IsExecuteCounterClear = False
            End With
            '情報量チェック
            If Not Utility.CUser.Validator(m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intLastItemCount), m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceData.Authentication.AuthSetting, intLastItemCount, Me.m_DeviceInfo.DeviceData.Authentication.UserCollection, m_DeviceInfo.DeviceData.Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo), EditUser, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intLastItemCount).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
            End If

            ' After filling a row the search resumes at the next one, so successive users fill
            ' successive free rows; after an append the start stays, since no free row was found
            ' from there.
            If intSetIndex >= 0 Then intFirstItemIndex = intSetIndex + 1
        Next
        '表示
        DispListView()
        '選択解除
        Me.lstUser.SelectedItems.Clear()
        If UBound(intUbound) > 0 Then
            For intListCount = 1 To UBound(intUbound)
                Me.lstUser.Items.Item(intUbound(intListCount)).Selected = True
            Next
        End If
        'データ空を取得
        GetDataCount()
        'ボタンの状態を設定
        SetButtonsEnabled()
        Me.lstUser.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Returns the first row at or after intFirstListIndex whose user does not exist, or -1 when
    ''' there is none or the start lies past the last row. The caller uses the returned row position
    ''' as a collection index.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intRetrunValue As Integer = -1
        Dim intListCount As Integer

        'Listの一番末尾の時、データなし
        If intFirstListIndex <= Me.lstUser.Items.Count - 1 Then
            With Me.lstUser.Items
                For intListCount = intFirstListIndex To .Count - 1
                    If Me.GetObject(Me.GetObjectIndex(Me.lstUser.Items(intListCount))).IsExist = False Then
                        intRetrunValue = intListCount
                        Exit For
                    End If
                Next
            End With
        End If
        Return intRetrunValue
    End Function

    ''' <summary>
    ''' Copies the selected entry users to the device view's clipboard; rows that are not entries
    ''' are skipped. When the device hides track settings, the copies lose their track ID and name.
    ''' updateForReffer runs on the growing copy collection after each addition, using the device's
    ''' ReferLicenceSetting. An empty selection puts an empty collection on the clipboard.
    ''' </summary>
    Public Sub CopyProcess()
        Dim intListCount As Integer
        Dim objCopyData As DataObjectV41.Device.UserAuth.CUserInfoCollection = New DataObjectV41.Device.UserAuth.CUserInfoCollection
        Dim objCopyDataItem As DataObjectV41.Device.UserAuth.CUserInfo

        For intListCount = 0 To Me.lstUser.SelectedItems.Count - 1

            objCopyDataItem = Me.SelectedObject(intListCount).Copy

            If objCopyDataItem.IsEntry Then
                If Not Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo) Then
                    objCopyDataItem.AuthUserSetting.TrackID = ""
                    objCopyDataItem.AuthUserSetting.TrackName = ""
                End If
                objCopyData.Add(objCopyDataItem)
                Utility.CUser.updateForReffer(objCopyData, Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
            End If

        Next intListCount
        m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objCopyData)

        'ボタンの状態を設定
        SetButtonsEnabled()
    End Sub
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        CopyProcess()
    End Sub
    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        PasteProcess()
    End Sub

#End Region

    ''' <summary>
    ''' True for device authentication, meaning the parameter object does not report server
    ''' authentication for this device; it gates Add and Paste.
    ''' </summary>
    Private Function IsAuthTypeDevice() As Boolean
        Return Not m_ParameterInfo.IsAuthTypeServer(Me.m_DeviceInfo)
    End Function

    Private Sub btnICCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnICCard.Click
        CardIdSerialRead()
    End Sub
    ''' <summary>
    ''' Reads IC card IDs for all users in one dialog. It returns early when card authentication is
    ''' off in the baseline settings or the reader dialog reports it is not installed. The card type
    ''' is translated for the dialog: "Felica" becomes "TypeC" and "Mifare" becomes "TypeA", and
    ''' other types leave it unset.
    ''' </summary>
    Public Sub CardIdSerialRead()

        If Not Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
            Return
        End If

        Dim fIC As New DRADEVIO.bt.Library.UserAuth.GUI.FICCardSerialRead
        fIC.SetHelpProvider(m_ParameterInfo.HelpFolderPath)
        If Not fIC.IsInstalled Then
            ' The dialog is disposed on this early return as well as at the end of the method.
            fIC.Dispose()
            Return
        End If
        'タイプの指定
        Select Case Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            Case "Felica"
                fIC.CardType = "TypeC"
            Case "Mifare"
                fIC.CardType = "TypeA"
        End Select
        '引き継ぎデータ作成
        Dim listAuthNo As New Specialized.StringCollection
        Dim listName As New Specialized.StringCollection
        Dim listCardID As New Specialized.StringCollection
        Dim objUser As DataObjectV41.Device.UserAuth.CUserInfo
        Dim objEditInfo As DataObjectV41.Device.UserAuth.CUserInfo
        Dim listItemNew As ListViewItem
        Dim strAuthData As String
        'voセンサーに渡すデータ作成
        For Each listItemNew In Me.lstUser.Items
            objUser = Me.GetObject(Me.GetObjectIndex(listItemNew))
            listAuthNo.Add(objUser.AuthUserSetting.AuthNo)
            listName.Add(objUser.AuthUserSetting.UserName)
            listCardID.Add(objUser.UserAuthData.AuthData)
        Next

        fIC.AuthNoList = listAuthNo
        fIC.UserNameList = listName
        fIC.CardIDList = listCardID

        If fIC.ShowDialog(Me) = DialogResult.OK Then
            For Each listItemNew In Me.lstUser.Items
                'データ取り込み
                objUser = Me.GetObject(Me.GetObjectIndex(listItemNew))
                objEditInfo = Me.GetOriginalInfo(Me.GetObjectIndex(listItemNew))
                ' The read data is taken back by row, the order in which the lists were built.
                strAuthData = listCardID(listItemNew.Index)
                ' A user is updated when it has no baseline or the returned ID differs from the
                ' baseline's ID; the ID, the device's auth method and the card type are then set.
                ' Only users with a baseline that now differs are flagged Modified; others keep
                ' their flag.
                If objEditInfo Is Nothing OrElse Not strAuthData.Equals(objEditInfo.UserAuthData.AuthData) Then
                    '比較
                    '変更が見られたら、設定
                    objUser.UserAuthData.AuthData = strAuthData
                    objUser.UserAuthData.DeviceAuthMethod = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                    objUser.UserAuthData.CardType = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                    If objEditInfo IsNot Nothing AndAlso Not objEditInfo.Equals(objUser) Then
                        objUser.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                    Me.GetObject(Me.GetObjectIndex(listItemNew)) = objUser
                End If
            Next
            'データ再設定
            UpDateListView()
            'ボタンの状態を設定
            SetButtonsEnabled()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
        fIC.Dispose()


    End Sub

    ''' <summary>
    ''' Counts boxes owned by the given user name in the current box list. A Nothing or empty name,
    ''' or no boxes found for it, gives 0. The delete handler compares this count with 150.
    ''' </summary>
    Private Function CountOwnerBox(ByVal sUserName As String) As Integer
        If sUserName Is Nothing OrElse sUserName.Length = 0 Then
            Return 0
        End If

        Dim userColl As Box.CUserBoxList = Nothing
        userColl = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByOwner(sUserName)
        If userColl Is Nothing Then
            Return 0
        Else
            Return userColl.Count
        End If
    End Function

End Class
End Namespace
