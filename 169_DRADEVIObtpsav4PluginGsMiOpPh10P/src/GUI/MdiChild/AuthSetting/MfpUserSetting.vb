' Shows the users of one device's authentication data in a list and lets the operator add, edit,
' delete, copy, paste, set counter limits, clear counters and read IC card IDs for them. Every
' change is made on the working collection in DeviceData, while the collection in DeviceDataB02
' serves as the baseline that decides whether a user is Appended, Modified or Registered. A list
' row reaches its user through the collection index stored in its Tag, and most code also treats a
' row's position as that same index, so rows and collection must stay in the same order. After a
' change, the handlers usually revalidate, call GetDataCount to refresh the entry and empty
' counts, redraw rows, call SetButtonsEnabled and update the tree. SetButtonsEnabled reads the
' empty count left by the last GetDataCount.
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.User
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box
Imports DRADEVIO.bt.Library.UserAuth.GUI

Namespace GUI.MdiChild.AuthSetting
''' <summary>
''' MDI child view for the device's authentication users, built on AbstractMfpView, which supplies
''' m_DeviceInfo, m_ParameterInfo and m_DeviceManagementInfo.
''' </summary>
Public Class MfpUserSetting
    Inherits AbstractMfpView

    ''' <summary>
    ''' Error and Yes/No dialogs, titled with the parameter info's message box title; created once
    ''' in myInit.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Unit text shown after the counts in lblUserItemCount; it is read from the label's designer
    ''' text during construction, before DispEntryCount first overwrites that text.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator between the entry count and the maximum count in the count label.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Free user slots reported by the last GetDataCount; zero makes IsDataFull return False, which
    ''' disables Add and Paste.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Registered user count from the last GetDataCount; shown in the label and returned by
    ''' GetDataCount.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' One instance shared by ClearCounterProcess and CounterLimitSettingProcess; both reset its
    ''' target and counts before they pass it to their dialog and read its results afterwards.
    ''' </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting

    ''' <summary>
    ''' InitializeComponent has to run before myInit, because myInit reads the count label's text
    ''' and attaches handlers to lstUser.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo,
                   ByVal _DeviceInfo As CDevice,
                   ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo,
                    _DeviceInfo,
                    _ParameterInfo)
        'デザイナでコンポーネント エディタを使用する場合必要
        InitializeComponent()
        'InitializeComponent()呼び出しの後で初期化を追加します。
        myInit()
    End Sub

#Region "初期化"
    ''' <summary>
    ''' 'コントロールオブジェクトの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()

        ' The title comes from the parameter info, so myInit needs the base constructor to have
        ' run first.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        ' Holds the target and counts for the counter dialogs; reused on every call instead of
        ' being created per dialog.
        myResultCounterLimitSetting = New CResultCounterLimitSetting

        'ボタンなどのコントロールの初期化
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        'Contextメニューの初期化
        CFormUtility.SetResourceContext(Me, EditContextMenuUser)

        'フォーマットが設定されたとき、または後で表示するリストを初期化
        Me.InitListView()

        ' Leading space keeps the unit apart from the number; for example, with 12 entries and a
        ' maximum of 100, DispEntryCount writes "12 / 100" followed by this unit.
        myItemUnit = Space(1) + lblUserItemCount.Text
        mySpltUnit = Space(1) + "/" + Space(1)

        ' Attached here rather than with Handles; mouse and key releases may change the selection,
        ' so both refresh the button states.
        AddHandler lstUser.MouseUp, AddressOf lstUser_MouseUp
        AddHandler lstUser.KeyUp, AddressOf lstUser_KeyUp
        AddHandler lstUser.DoubleClick, AddressOf lstUser_DoubleClick

        ' Button caption is set in code, so it replaces whatever the designer gave it.
        Me.btnICCard.Text = "ICカード情報連続読込み"

    End Sub

    ''' <summary>
    ''' Applies the common list style and context menu, then rebuilds the columns from the stored
    ''' column settings; DispListView later fills the rows to match these columns.
    ''' </summary>
    Private Sub InitListView()
        CFormUtility.SetListViewStyle(Me.lstUser,
                                      Me.EditContextMenuUser,
                                      Me.ctlIconList.Items,
                                      True)

        ' Column layout comes from UserListColumn, which the column setting dialog can later
        ' replace.
        CUser.ResetListColumns(m_ParameterInfo.UserListColumn,
                               lstUser)
    End Sub

#End Region

#Region "リストビュー表示にかかる処理"
    '表示対象のデータかどうかを判断する
    Private Function IsView(ByVal objUserInfo As CUserInfo) As Boolean
        ' Every user gets a row. DispListView numbers Tags only for rows it shows, so filtering
        ' users out here would give later rows Tags that no longer match their collection index.
        Return True
    End Function

    '対象データの指定列番号の内容を取得する
    Private Function GetItemData(ByVal objUserInfo As CUserInfo,
                                 ByVal intItemNo As Integer) As String
        ' Maps a column's item number to display text for one user; 0 is the edit status and 1 to
        ' 18 are user fields, while any other number yields an empty string.
        With objUserInfo
            Select Case intItemNo
                Case 0
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1
                    ' With device authentication only the name is shown; with server
                    ' authentication a non-empty server is appended, for example "taro - srv1".
                    If IsAuthTypeDevice() = True Then
                        Return .AuthUserSetting.UserName
                    Else
                        If .AuthUserSetting.ServerName <> "" Then
                            Return .AuthUserSetting.UserName & " - " & .AuthUserSetting.ServerName
                        Else
                            Return .AuthUserSetting.UserName
                        End If
                    End If

                Case 2
                    Return .AuthUserSetting.Address
                Case 3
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
                    ' Counter columns pass the limit flag, the limit value and the current
                    ' counter, so the text can show usage against the limit.
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn,
                           .AuthUserSetting.TotalPrint.Limit,
                           .AuthCounter.TotalCounter)
                Case 14
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn,
                                                           .AuthUserSetting.ColorPrint.Limit,
                                                           .AuthCounter.ColorCounter)
                Case 15
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn,
                                                           .AuthUserSetting.BwPrint.Limit,
                                                           .AuthCounter.BwCounter)
                Case 16
                    ' Box limit has no counter, so only the flag and the limit are formatted.
                    Return m_ParameterInfo.GetBoxLimit(.AuthUserSetting.BoxNumberLimit.IsLimitOn, .AuthUserSetting.BoxNumberLimit.Limit)
                Case 17
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                Case 18
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)
                ' Column settings whose item number has no case here show a blank cell rather than
                ' failing.
                Case Else
                    Return ""
            End Select
        End With
    End Function

    'リストビューの表示更新
    Public Sub DispListView()
        ' Rebuilds every row from the working collection; i counts the rows added and becomes each
        ' row's Tag, which is the collection index that GetObject expects.
        Dim i As Integer
        i = 0
        ' Wait cursor covers the full rebuild, including the count refresh at the end.
        Cursor = Cursors.WaitCursor
        With lstUser
            ' Painting is suspended until EndUpdate, so clearing and re-adding rows does not
            ' redraw per item.
            .BeginUpdate()
            .Items.Clear()
            ' Without a sorter, rows stay in collection order, so row position equals collection
            ' index. The counter processes, the paste search and the Tag renumbering after delete
            ' all rely on that.
            .ListViewItemSorter = Nothing
            For Each objUserInfo As CUserInfo In m_DeviceInfo.DeviceData.Authentication.UserCollection
                If Me.IsView(objUserInfo) Then
                    ' Item text is always item 0 (status) with the user's icon, whatever
                    ' UserListColumn(0) says; the loop below therefore starts at column 1.
                    With .Items.Add(Me.GetItemData(objUserInfo, 0), UCtlIconListAuth.GetImageIndex(objUserInfo))
                        Dim z As Integer
                        ' Hidden columns add no subitem, so subitem k is the k-th visible column
                        ' after the first. DispListViewItem walks the columns the same way to stay
                        ' aligned.
                        For z = 1 To m_ParameterInfo.UserListColumn.Count - 1
                            If m_ParameterInfo.UserListColumn(z).ColumnVisible Then
                                .SubItems.Add(Me.GetItemData(objUserInfo, m_ParameterInfo.UserListColumn(z).ItemNo))
                            End If
                        Next
                        ' Tag holds the collection index as an Integer; delete later rewrites Tags
                        ' as Strings, and GetObjectIndex converts both.
                        .Tag = i
                    End With
                    i += 1
                End If
            Next
            .EndUpdate()
            ' Items.Clear left nothing selected, so in practice a non-empty list ends with its
            ' first row selected.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items.Item(0).Selected = True
            End If
        End With

        ' SetButtonsEnabled uses myEmptyCount as left by the previous GetDataCount; Load and Add
        ' refresh the count before they call this method.
        SetButtonsEnabled()
        GetDataCount()
        Cursor = Cursors.Default

    End Sub

    'アイテム修正時に使用する
    Private Sub UpDateListView()

        'リストビューの表示更新
        Dim itemList As ListViewItem
        ' Rewrites the text of the existing rows only; no row is added or removed, so it needs the
        ' rows and visible columns built by the last DispListView.
        For Each itemList In lstUser.Items
            Me.DispListViewItem(itemList)
        Next
    End Sub

    'リストビューの指定された行の表示を更新
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' User is found through the row's Tag, not its position, so this works for any row passed
        ' in.
        Dim i As Integer, j As Integer
        Dim objUserInfo As CUserInfo = Me.GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = UCtlIconListAuth.GetImageIndex(objUserInfo)
            With .SubItems
                j = 0
                ' Subitem 0 is the item text, which is always the status.
                .Item(j).Text = GetItemData(objUserInfo, 0)
                ' j counts visible columns exactly as DispListView added subitems; if the column
                ' settings changed without a rebuild, Item(j) could point past the existing
                ' subitems.
                For i = 1 To m_ParameterInfo.UserListColumn.Count - 1
                    If m_ParameterInfo.UserListColumn(i).ColumnVisible Then
                        j += 1
                        .Item(j).Text = GetItemData(objUserInfo, m_ParameterInfo.UserListColumn(i).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

#End Region

#Region "各コントロールの処理"
    Private Sub MfpUserSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' Counts are computed first, so myEmptyCount is current when DispListView ends by setting the
    ''' buttons.
    ''' </summary>
    Private Sub MfpUserSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDataCount()
        DispListView()
    End Sub

    ''' <summary>
    ''' On OK, the new column set replaces the stored one, the columns are reset and resized, and
    ''' the rows are rebuilt, because the subitem layout has changed. Errors are shown as messages,
    ''' and the dialog is disposed in every case.
    ''' </summary>
    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnListColumnSetting_AcsD.Click
        Dim objForm As New FListColumnSetting(m_ParameterInfo.UserListColumn, m_ParameterInfo.HelpFolderPath)
        Try
            With objForm
                If .ShowDialog() = DialogResult.OK Then
                    'ユーザー情報の表示列を変更した時に行う処理
                    m_ParameterInfo.UserListColumn = .ListColumnCollection

                    'すでに設定されているユーザリストの幅をリセットする
                    CUser.ResetListColumns(m_ParameterInfo.UserListColumn,
                                           Me.lstUser)

                    ' Column widths are recalculated for the new column set after the reset.
                    CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserListColumn,
                                                      Me.lstUser)

                    'とりあえず計算させておく
                    Me.DispListView()

                    'TreeView更新（ListColumn）
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With
        Catch ex As Exception
            ' Any exception in the dialog or the refresh is shown to the user instead of
            ' propagating out of the click handler.
            myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
        Finally
            objForm.Dispose()
            objForm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' New users always start from a template: either the default template when auto-apply is on,
    ''' or one picked in the template list dialog. Cancelling that dialog leaves objUser as Nothing,
    ''' so nothing is added.
    ''' </summary>
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnAdd_AcsD.Click
        Dim objTemplate As CTemplate = m_ParameterInfo.FDeviceView.GetTemplate
        Dim objUser As CUserInfo = Nothing
        Dim intIndex As Integer

        ' With auto-apply, the template at DefaultIndex is converted directly and no picker is
        ' shown.
        If objTemplate.UserTemplateAutoApply = True Then
            objUser = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V20toV345.UserAuth.CUser _
                .ConvertItem(objTemplate.UserTemplateList(objTemplate.UserTemplateList.DefaultIndex).Template,
                                   Nothing)
        Else
            Dim objForm As GUI.Setting.Authentication.User.Template.FList = New GUI.Setting.Authentication.User.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
            With objForm
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    objUser = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V20toV345.UserAuth.CUser.ConvertItem(.SelectedTemplate.Template, Nothing)
                End If
                .Dispose()
            End With
            objForm = Nothing
        End If
        ' Only a converted template leads to the edit dialog; after a cancelled pick, only the
        ' focus is restored.
        If objUser IsNot Nothing Then
            'リスト上でのみ使用する項目がすでに存在する場合
            CUser.InitReferGroupList(objUser)

            Dim objForm As FEdit = New FEdit(m_ParameterInfo, m_DeviceInfo, True)
            With objForm
                ' Display values stay off while the dialog edits the user and are switched on for
                ' the copy that is added.
                objUser.IsDisplayValue = False
                ' A new user's list position is the current row count, the index it takes when
                ' appended.
                .ListIndex = lstUser.Items.Count
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
                ' Edit and original are separate copies of the template user, so the dialog
                ' compares edits against the template and changes to one copy do not reach the
                ' other.
                .EditUserInfo = objUser.Copy
                .OriginalUserInfo = objUser.Copy
                ' A new user owns no boxes yet.
                .UserBoxCount = 0
                If .ShowDialog = DialogResult.OK Then
                    ' Appended marks a user that is not in the DeviceDataB02 baseline.
                    .EditUserInfo.EditFlag = EEditFlag.Appended
                    .EditUserInfo.IsDisplayValue = True
                    ' Added at the end of the working collection, so after the rebuild it is the
                    ' last row.
                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)
                    ' Counts are refreshed before the rebuild, so the button states set inside
                    ' DispListView see the new empty count.
                    intIndex = GetDataCount()
                    DispListView()
                    ' DispListView selected the first row; clearing it leaves only the new last
                    ' row selected.
                    ClearSelectedRow()
                    ' The last row is the one just appended, because the collection order matches
                    ' the row order.
                    lstUser.Items(lstUser.Items.Count - 1).Selected = True

                    SetButtonsEnabled()


                    'TreeView更新
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With
            objForm.Dispose()
            objForm = Nothing
        End If
        ' Focus returns to the list whether the user was added or not.
        lstUser.Focus()
    End Sub

    '全ての行を未選択にする
    Private Sub ClearSelectedRow()
        For Each itemList As ListViewItem In lstUser.SelectedItems
            itemList.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' One selected row opens the full single editor; several rows open the merged multi-row
    ''' editor; with none selected, an error is shown.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        Select Case lstUser.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Exit Sub
            Case 1
                Me.SingleEdit()
            Case Else
                Me.MultiEdit()
        End Select
    End Sub

#End Region

#Region "MultiEditでの各値の設定"
    ''' <summary>
    ''' GetList merges the selected users into one user and records in objEditState which fields
    ''' differ. On OK, SetList writes the edited values back to each selected row, and the rows are
    ''' redrawn in place.
    ''' </summary>
    Private Sub MultiEdit()
        Dim objForm As FEdit
        Dim objEdit As CUserInfo
        Dim objOriginal As CUserInfo
        Dim objEditState As CUserEditState

        'ボタン開放状態の設定
        objEditState = New CUserEditState

        '編集の為の情報取得処理
        objEdit = Me.GetList(objEditState)
        ' With several rows there is no single baseline, so the dialog compares against a default
        ' user.
        objOriginal = New CUserInfo
        objOriginal.SetDefault()

        '設定フォームの表示
        objForm = New FEdit(m_ParameterInfo, m_DeviceInfo, False)

        With objForm
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
            ' Minus one tells the dialog that no single list row is being edited.
            .ListIndex = -1
            .EditState = objEditState
            .EditUserInfo = objEdit
            .OriginalUserInfo = objOriginal
            .UserBoxCount = 0
            'OKボタン押下後の処理
            If .ShowDialog() = DialogResult.OK Then
                ' Rows are only changed, never added or removed, so redrawing the existing rows is
                ' enough.
                Me.SetList(.EditUserInfo,
                           objEditState)
                Me.UpDateListView()

                'TreeView更新
                lstUser.Focus()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End With
        objForm.Dispose()
    End Sub
    ''' <summary>
    ''' For each selected row, every field of the merged user and the matching field of the row go
    ''' to the matching part of objEditState, which holds the per-field state gathered by GetList.
    ''' Each row is then validated and gets a new edit flag.
    ''' </summary>
    Private Sub SetList(ByVal objEdit As CUserInfo,
                        ByVal objEditState As CUserEditState)
        Dim i As Integer
        Dim intSelectedIndex As Integer
        Dim objUserInfo As CUserInfo
        Dim strMessage As String

        strMessage = ""
        'データの設定と検証を行う
        '選択された行の分だけ行う
        For i = 0 To lstUser.SelectedItems.Count - 1
            ' Converts the i-th selected row to its collection index through its Tag.
            intSelectedIndex = SelectedObjectIndex(i)
            objUserInfo = Me.GetObject(intSelectedIndex)

            ' Edited and target values go to the same state object that GetList filled for these
            ' rows, so the selection must not change between GetList and SetList.
            objEditState.PasswordText.Move(objEdit.AuthUserSetting.Password,
                                            objUserInfo.AuthUserSetting.Password)

            objEditState.MailAddressText.Move(objEdit.AuthUserSetting.Address,
                                              objUserInfo.AuthUserSetting.Address)

            objEditState.TrackCombo.Move(objEdit.AuthUserSetting.TrackName,
                                         objUserInfo.AuthUserSetting.TrackName)

            objEditState.ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint,
                                                objUserInfo.AuthUserSetting.ColorPrint.IsPrint)

            objEditState.BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint,
                                             objUserInfo.AuthUserSetting.BwPrint.IsPrint)

            objEditState.CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy,
                                               objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy)
            objEditState.ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan,
                                               objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan)
            objEditState.FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend,
                                              objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
            objEditState.BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox,
                                              objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox)
            objEditState.PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint,
                                                objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint)
            objEditState.PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend,
                                                    objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
            objEditState.ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend,
                                                    objUserInfo.AuthUserSetting.ColorSend.IsSend)
            objEditState.ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb,
                                                             objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

            objEditState.AddressManualInputEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput,
                                                         objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)

            ' Limit settings are moved together with the counter-clear flags of both users.
            objEditState.LimitSetting.Move(objEdit.AuthUserSetting,
                                           objUserInfo.AuthUserSetting,
                                           objEdit.IsExecuteCounterClear,
                                           objUserInfo.IsExecuteCounterClear)
            objEditState.BoxLimitSetting.Move(objEdit.AuthUserSetting,
                                              objUserInfo.AuthUserSetting)

            '参照設定の移動
            objEditState.ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence,
                                           objUserInfo.AuthUserSetting.ReferLicence)

            ' GetList empties the merged icon when the selected rows had different icons, so an
            ' empty icon leaves each row's own icon unchanged.
            If objEdit.AuthUserSetting.IconID.Length > 0 Then
                objUserInfo.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
            End If

            'EditFlagを検証する
            If Not Utility.CUser.Validator(objUserInfo,
                                           m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security,
                                           m_DeviceInfo.DeviceData.Authentication.AuthSetting,
                                           intSelectedIndex,
                                           m_DeviceInfo.DeviceData.Authentication.UserCollection,
                                           m_DeviceInfo.DeviceData.Authentication.TrackCollection,
                                           CUser.IsVisibleTrackSetting(m_DeviceInfo),
                                           strMessage,
                                           m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                ' Order of checks: a failed validation marks the row OnError, and no comparison
                ' with the baseline happens.
                objUserInfo.EditFlag = EEditFlag.OnError
            ElseIf intSelectedIndex + 1 > GetOriginalCollection.Count Then
                ' Rows whose index is past the baseline's end are new; for example, with 5
                ' baseline users, index 5 gives 6 > 5 and the row stays Appended.
                objUserInfo.EditFlag = EEditFlag.Appended
            ElseIf objUserInfo.Equals(Me.GetOriginalInfo(intSelectedIndex)) Then
                objUserInfo.EditFlag = EEditFlag.Registered
            Else
                objUserInfo.EditFlag = EEditFlag.Modified
            End If

        Next

    End Sub
    ''' <summary>
    ''' Starts from a copy of the first selected user and compares every other selected user with
    ''' it, field by field, recording in objEditState where they differ. The icon is kept only when
    ''' all selected users share it.
    ''' </summary>
    Private Function GetList(ByVal objEditState As CUserEditState) As CUserInfo
        Dim i As Integer
        Dim strIcon As String
        Dim objEdit As CUserInfo
        Dim objTarget As CUserInfo

        ' First row's icon is the candidate shared icon.
        strIcon = Me.GetObject(SelectedObjectIndex(0)).AuthUserSetting.IconID

        objEdit = Me.GetObject(SelectedObjectIndex(0)).Copy
        ' Merged copy's name is overwritten with "U"; SetList never moves the name back, so the
        ' rows keep their own names.
        objEdit.AuthUserSetting.UserName = "U"

        ' Index 0 is the base copy, so comparison starts with the second selected row.
        For i = 1 To lstUser.SelectedItems.Count - 1
            objTarget = Me.GetObject(SelectedObjectIndex(i))
            ' Once two icons differ the candidate becomes empty; later rows cannot restore it,
            ' because any icon compared with "" is either equal or clears it again.
            If strIcon <> objTarget.AuthUserSetting.IconID Then
                strIcon = ""
            End If
            objEditState.PasswordText.Compare(objEdit.AuthUserSetting.Password,
                                              objTarget.AuthUserSetting.Password)
            objEditState.MailAddressText.Compare(objEdit.AuthUserSetting.Address,
                                                 objTarget.AuthUserSetting.Address)
            objEditState.TrackCombo.Compare(objEdit.AuthUserSetting.TrackName,
                                            objTarget.AuthUserSetting.TrackName)
            objEditState.ColorEnabledCheck.Compare(objEdit.AuthUserSetting.ColorPrint.IsPrint,
                                                   objTarget.AuthUserSetting.ColorPrint.IsPrint)
            objEditState.BwEnabledCheck.Compare(objEdit.AuthUserSetting.BwPrint.IsPrint,
                                                objTarget.AuthUserSetting.BwPrint.IsPrint)
            objEditState.CopyEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy,
                                                  objTarget.AuthUserSetting.FunctionLimit.IsEnableCopy)
            objEditState.ScanEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan,
                                                  objTarget.AuthUserSetting.FunctionLimit.IsEnableScan)
            objEditState.FaxEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend,
                                                 objTarget.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
            objEditState.BoxEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox,
                                                 objTarget.AuthUserSetting.FunctionLimit.IsEnableBox)
            objEditState.PrintEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint,
                                                   objTarget.AuthUserSetting.FunctionLimit.IsEnablePrint)
            objEditState.PrintSendEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend,
                                                       objTarget.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
            objEditState.ColorSendEnabledCheck.Compare(objEdit.AuthUserSetting.ColorSend.IsSend,
                                                       objTarget.AuthUserSetting.ColorSend.IsSend)
            objEditState.ScanToUSBEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb,
                                                       objTarget.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
            objEditState.LimitSetting.Compare(objEdit.AuthUserSetting,
                                              objTarget.AuthUserSetting,
                                              objEdit.IsExecuteCounterClear,
                                              objTarget.IsExecuteCounterClear)
            objEditState.BoxLimitSetting.Compare(objEdit.AuthUserSetting,
                                                 objTarget.AuthUserSetting)
            objEditState.ReferSetting.Compare(objEdit.AuthUserSetting.ReferLicence,
                                              objTarget.AuthUserSetting.ReferLicence)


            objEditState.AddressManualInputEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput,
                                                         objTarget.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)


        Next
        ' Either the shared icon or an empty string, which SetList treats as "leave each row's
        ' icon".
        objEdit.AuthUserSetting.IconID = strIcon
        Return objEdit
    End Function
#End Region


#Region "Edit時の各値の設定"
    ''' <summary>
    ''' Baseline collection from DeviceDataB02; its indices match the working collection for users
    ''' that existed before editing.
    ''' </summary>
    Private Function GetOriginalCollection() As CUserInfoCollection
        Return m_DeviceInfo.DeviceDataB02.Authentication.UserCollection
    End Function
    ''' <summary>
    ''' Returns Nothing for indices past the baseline's end, which is how appended users are
    ''' recognised.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CUserInfo
        If intIndex > Me.GetOriginalCollection.Count - 1 Then
            Return Nothing
        End If
        Return Me.GetOriginalCollection.Item(intIndex)
    End Function
    ''' <summary>
    ''' Edits one user on a copy, so cancelling leaves the list untouched. On OK, the edit flag
    ''' comes from comparing with the baseline, the copy replaces the user, and the whole collection
    ''' is revalidated.
    ''' </summary>
    Private Sub SingleEdit()
        Dim objForm As FEdit
        Dim objOriginal As CUserInfo
        Dim intIndex As Integer

        objForm = New FEdit(m_ParameterInfo, m_DeviceInfo, True)
        intIndex = SelectedObjectIndex(0)

        With objForm
            'データを設定
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
            .ListIndex = intIndex
            ' Dialog works on a copy; the collection entry is replaced only on OK.
            .EditUserInfo = Me.GetObject(intIndex).Copy
            ' Error and appended users are compared with a default user; other users use a copy of
            ' the baseline entry at the same index. This expects any row past the baseline's end
            ' to be in error or Appended, since GetOriginalInfo returns Nothing there.
            If Me.GetObject(intIndex).IsError Then
                objOriginal = New CUserInfo
                objOriginal.SetDefault()
            Else
                If Me.GetObject(intIndex).EditFlag = EEditFlag.Appended Then
                    objOriginal = New CUserInfo
                    objOriginal.SetDefault()
                Else
                    objOriginal = Me.GetOriginalInfo(intIndex).Copy
                End If
            End If
            .OriginalUserInfo = objOriginal
            ' Box count is looked up with the baseline's name and server in the baseline box list;
            ' for a default original this is the default user's name.
            .UserBoxCount = CUser.GetUserBoxCount(objOriginal.AuthUserSetting.UserName,
                                                  objOriginal.AuthUserSetting.ServerName,
                                                  m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList,
                                                  MyClass.m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo))

            ' Flag rule: past the baseline's end means Appended, equal to the baseline means
            ' Registered, anything else means Modified; a user edited back to its loaded values
            ' thus returns to Registered.
            If .ShowDialog() = DialogResult.OK Then
                If intIndex + 1 > Me.GetOriginalCollection.Count Then
                    .EditUserInfo.EditFlag = EEditFlag.Appended
                Else
                    If .EditUserInfo.Equals(Me.GetOriginalInfo(intIndex)) Then
                        .EditUserInfo.EditFlag = EEditFlag.Registered
                    Else
                        .EditUserInfo.EditFlag = EEditFlag.Modified
                    End If
                End If

                ' Indexed property setter puts the edited copy into the working collection at the
                ' same index.
                Me.GetObject(intIndex) = .EditUserInfo

                'ユーザリスト検証
                With m_DeviceInfo.DeviceData
                    ' Whole working collection is revalidated against the baseline, not just the
                    ' edited user.
                    Utility.CUser.AllValidator(.Authentication.AuthSetting,
                                               .DeviceAdminSetting.PermanentSetting.Security,
                                               .Authentication.TrackCollection,
                                               Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo),
                                               .Authentication.UserCollection,
                                               m_DeviceInfo.DeviceDataB02.Authentication.UserCollection,
                                               .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
                End With

                Me.GetDataCount()
                UpDateListView()

            End If
        End With

        ' Buttons, focus and tree are refreshed even when the dialog was cancelled.
        SetButtonsEnabled()

        objForm.Dispose()
        objForm = Nothing
        lstUser.Focus()
        'TreeView更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
#End Region

#Region "データ数ラベルの表示とボタンの操作"
    ''' <summary>
    ''' Refreshes myEntryCount and myEmptyCount, shows the entry count against the maximum, and
    ''' returns the entry count; SetButtonsEnabled depends on the empty count set here.
    ''' </summary>
    Private Function GetDataCount() As Integer
        Dim intDummy As Integer
        Dim intMaxDeviceItemCount As Integer

        ' Four outputs are filled from the authentication data: maximum, entries, empty slots and
        ' one more that is discarded here.
        Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication,
                                intMaxDeviceItemCount,
                                myEntryCount,
                                myEmptyCount,
                                intDummy)
        ' For example, 12 entries with a maximum of 100 show "12 / 100" plus the unit.
        Me.DispEntryCount(myEntryCount, intMaxDeviceItemCount)
        Return myEntryCount
    End Function
    Private Sub DispEntryCount(ByVal intEntryCount As Integer,
                               ByVal intMaxCount As Integer)
        lblUserItemCount.Text = intEntryCount.ToString + mySpltUnit + intMaxCount.ToString + myItemUnit
    End Sub
#End Region

    ''' <summary>
    ''' After a Yes confirmation, each selected user is deleted. Users missing from the baseline are
    ''' removed from both the collection and the list; users in the baseline are only marked
    ''' Deleted. Users with a non-empty, non-"0" AuthNo that own more than 150 boxes are skipped and
    ''' reported afterwards.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        Dim i As Integer
        Dim index As Integer
        Dim objOrg As CUserInfo
        Dim objEdit As CUserInfo
        Dim hashTable As New Hashtable
        Dim listIndex As Integer
        Dim estr As String
        Dim lstUserName As String

        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            ' Walks the selection from last to first, so removing a row does not shift the
            ' positions of selected rows not yet processed.
            For i = lstUser.SelectedItems.Count - 1 To 0 Step -1
                '選択されたListViewItemから該当するCUserInfoを取得し、データを削除する
                objEdit = Me.SelectedObject(i)
                ' Box-owner check applies only to users with an AuthNo that is neither empty nor
                ' "0".
                If (Not objEdit.AuthUserSetting.AuthNo Is Nothing) AndAlso (objEdit.AuthUserSetting.AuthNo.Length > 0) AndAlso (Not objEdit.AuthUserSetting.AuthNo.Equals("0")) Then
                    If CountOwnerBox(objEdit.AuthUserSetting.UserName) > 150 Then
                        ' Keyed by AuthNo, so a user is reported once even if met twice; the
                        ' skipped user is neither removed nor flagged.
                        hashTable(objEdit.AuthUserSetting.AuthNo) = objEdit.AuthUserSetting.UserName 'hashTableに 重複防止(AuthNo)、userName
                        Continue For
                    End If
                End If

                ' Baseline entry at the same collection index; Nothing means the user was added in
                ' this session.
                objOrg = Me.GetOriginalInfo(SelectedObjectIndex(i))
                With objEdit
                    estr = .AuthUserSetting.AuthNo
                    ' Users unknown to the baseline vanish completely; baseline users stay
                    ' visible, flagged Deleted, so they can be shown and handled as deletions.
                    If objOrg Is Nothing Then
                        'もともとない場合は完全削除
                        m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objEdit)
                        'あるものは画面データを削除
                        index = lstUser.SelectedIndices(i)
                        lstUser.Items(index).Selected = False
                        lstUser.Items(index).Remove()
                    Else
                        '新規アイテムはAuthNoをのこしておく
                        .EditFlag = EEditFlag.Deleted
                        ' AuthNo is reassigned from the value saved before the flag change, so a
                        ' deleted user keeps its number.
                        .AuthUserSetting.AuthNo = estr
                    End If
                End With

            Next
            'hashTableの件数分条件分岐してmessageboxを表示
            If hashTable.Count > 0 Then 'count > 0 なら    
                lstUserName = ""
                ' Several skipped users get one line each followed by a single limit message; one
                ' user gets a single message naming that user, both with the limit of 150.
                If hashTable.Count > 1 Then '複数人数に超える場合
                    For Each objStrUserName As String In hashTable.Values
                        lstUserName &= String.Format(CResource.GetResource("Message_Error_Users", "", ""), objStrUserName) + vbCrLf
                    Next
                    myMessageBox.ShowErrorMsgJapanese(lstUserName + String.Format(CResource.GetResource("Message_Error_TooMachUserslist", "", ""), 150), "")
                Else
                    For Each objStrUserName As String In hashTable.Values
                        lstUserName = objStrUserName
                    Next
                    myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachUserBox", "", ""), lstUserName, 150), "")
                End If
            End If


            ' Removals shifted the collection indices, so each row's Tag is renumbered to its
            ' position; this relies on rows still matching the collection order one to one.
            With m_DeviceInfo.DeviceData.Authentication
                If .UserCollection.Count > 0 Then
                    For listIndex = 0 To .UserCollection.Count - 1
                        ' Tag becomes a String here, while DispListView stores an Integer;
                        ' GetObjectIndex converts both with CInt.
                        lstUser.Items(listIndex).Tag = listIndex.ToString
                    Next
                End If
            End With

            'ユーザリストのアイテムを削除した場合に行う処理
            With m_DeviceInfo.DeviceData
                ' Deleting may change validity for the remaining users, so all of them are
                ' revalidated against the baseline.
                Utility.CUser.AllValidator(.Authentication.AuthSetting,
                                           .DeviceAdminSetting.PermanentSetting.Security,
                                           .Authentication.TrackCollection,
                                           Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo),
                                           .Authentication.UserCollection,
                                           m_DeviceInfo.DeviceDataB02.Authentication.UserCollection,
                                           .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
            End With

            Me.GetDataCount()
            Me.UpDateListView()
            Me.SetButtonsEnabled()

            lstUser.Focus()
            'TreeView更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub

    '対象データの操作
    '指定されたオブジェクトインデックスのデータの取得と指定
    Private Property GetObject(ByVal intObjectIndex As Integer) As CUserInfo
        Get
            ' Index is a collection index, as given by a row's Tag, not a list position; the
            ' setter replaces the entry in place.
            Return m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex)
        End Get
        Set(ByVal Value As CUserInfo)
            m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex) = Value
        End Set
    End Property

    '指定されたリストビューアイテムと対象データのインデックスを取得
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' CInt accepts both the Integer Tags from DispListView and the String Tags written after a
        ' delete.
        Return CInt(intListViewItem.Tag)
    End Function

    '選択されている行の対象データを取得する
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CUserInfo
        ' Nothing means an empty list or no selection; callers that skip this check must already
        ' know a row is selected.
        Dim intObjectIndex As Integer
        intObjectIndex = Me.SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        End If

        Return Me.GetObject(intObjectIndex)
    End Function

    '選択されている行の対象データのインデックスを取得する
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' With rows selected, the argument must be below SelectedItems.Count; the result is the
        ' collection index from that row's Tag.
        If lstUser.Items.Count = 0 Then
            Return -1
        End If
        If lstUser.SelectedItems.Count = 0 Then
            Return -1
        End If

        Return Me.GetObjectIndex(lstUser.SelectedItems.Item(intSelectedIndex))

    End Function

    'ボタンの操作はここでやる。
    Public Sub SetButtonsEnabled()
        ' Edit, Delete, Add and Copy depend on the selection: none selected allows only Add, one
        ' row depends on whether the user exists and is deleted, and several rows allow Edit only
        ' when all are entries and none is deleted. Add and Paste also need device authentication
        ' and a free slot. Selected error rows disable Copy.
        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim bolAllEdited As Boolean
        Dim bolDeleted As Boolean
        Dim objDataEmpty As CParameterInfo.DataEmptyStatus

        objDataEmpty = GetEmptyUnder()

        Select Case lstUser.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledAddButton(Me.IsAuthTypeDevice() And Me.IsDataFull)
                SetEnabledCopyButton(False)
            Case 1
                GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)

                Dim objUserInfo As CUserInfo = Me.SelectedObject(0)
                If objUserInfo.IsExist Then
                    SetEnabledEditButton(Not bolDeleted)
                    SetEnabledDeleteButton(Not bolDeleted)
                    SetEnabledAddButton(Me.IsAuthTypeDevice() And Me.IsDataFull)
                    SetEnabledCopyButton(Not bolDeleted)
                Else
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(Me.IsAuthTypeDevice() And Me.IsDataFull)
                    SetEnabledCopyButton(False)
                End If
            Case Else
                GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)

                SetEnabledEditButton(bolAllEdited And Not bolDeleted)
                SetEnabledDeleteButton(Not bolDeleted)
                SetEnabledAddButton(Me.IsAuthTypeDevice() And Me.IsDataFull)
                SetEnabledCopyButton(Not bolDeleted)
        End Select

        SetEnabledPasteButton(Me.IsAuthTypeDevice() And Me.IsExistCopyData(objDataEmpty))
        SetEnabledSetDispItemButton(True)

        If isSelectedErrorData() = True Then
            '選択された状態にエラー状態のデータがある場合、Copyボタンを有効にすると、
            '後で貼り付け等に影響が出る為、無効にする
            SetEnabledCopyButton(False)
        End If
    End Sub
    ''' <summary>
    ''' Turns the free-slot check into the status IsExistCopyData expects; no free slot means
    ''' LimitOver.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        If Not Me.IsDataFull Then
            Return CParameterInfo.DataEmptyStatus.LimitOver
        Else
            Return CParameterInfo.DataEmptyStatus.Normal
        End If
    End Function

    ''' <summary>
    ''' True as soon as one selected user is flagged OnError or OnErrorDuplicate.
    ''' </summary>
    Private Function isSelectedErrorData() As Boolean
        '選択された行にエラー状態のデータが1件でも存在するか？
        Dim localItemList As ListViewItem
        For Each localItemList In lstUser.SelectedItems
            Select Case Me.GetObject(GetObjectIndex(localItemList)).EditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
        Next
        Return False
    End Function

    ''' <summary>
    ''' Paste needs users on the clipboard and a free slot; any other status value falls through and
    ''' the function returns the default False.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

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
    ''' Maps the empty status to a Boolean the same way IsExistCopyData does, without the clipboard
    ''' check.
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
    ''' No registered entry gives False and existing entries give True; other values return the
    ''' default False.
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
    ''' True whenever at least one free slot remains, based on the last GetDataCount.
    ''' </summary>
    Private Function IsDataFull() As Boolean
        If myEmptyCount = 0 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Counts entries, existing users and deleted users among the selected rows. For example, with
    ''' 3 rows selected and 2 of them entries, bolAllEdited is False, so multi-row Edit is disabled.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus,
                                     ByRef bolAllEdited As Boolean,
                                     ByRef bolDeleted As Boolean)
        Dim i As Integer
        Dim intEditCount As Integer
        Dim intRegistedCount As Integer
        Dim intDeleteCount As Integer
        Dim objUserInfo As CUserInfo

        intEditCount = 0
        intRegistedCount = 0
        intDeleteCount = 0
        For i = 0 To lstUser.SelectedItems.Count - 1
            objUserInfo = Me.SelectedObject(i)
            If objUserInfo.IsEntry Then
                intEditCount += 1
            End If
            If objUserInfo.IsExist Then
                intRegistedCount += 1
            End If
            If objUserInfo.IsDeleted Then
                intDeleteCount += 1
            End If
        Next
        If intRegistedCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If
        If intEditCount = lstUser.SelectedItems.Count Then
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
    ''' Each setter switches the button, the context menu item and the main window's menu item
    ''' together, so the three entry points stay consistent.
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
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub
    ''' <summary>
    ''' Key navigation can change the selection, so the button states are recomputed.
    ''' </summary>
    Private Sub lstUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        '選択項目を変えた時に行う処理
        SetButtonsEnabled()
    End Sub

    '操作ボタンと右クリックメニューの可否を設定する
    Private Sub lstUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '選択項目を変えた時に行う処理
        SetButtonsEnabled()
    End Sub

    'Doubleclick時、Editを起動
    Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'Editの起動
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears counters for the selected users, or for every user when nothing is selected.
    ''' GetCountType fills the shared settings object before FCounterClear opens, and on OK each
    ''' targeted user is updated and its row redrawn.
    ''' </summary>
    Public Sub ClearCounterProcess()
        Dim objForm As FCounterClear
        Dim intIndex As Integer
        If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If
        ' Having any selection switches the target from all users to the selected users.
        With myResultCounterLimitSetting
            .SelectedItemCount = lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            Me.GetCountType(.Target,
                            .TotalSettingItemCount,
                            .ColorSettingItemCount,
                            .BwSettingItemCount,
                            .DataCount)
        End With
        ' Dialog receives the shared settings object and leaves its choices there for the loop
        ' below.
        objForm = New FCounterClear(m_ParameterInfo,
                                     m_DeviceInfo,
                                     myResultCounterLimitSetting)
        With objForm
            If .ShowDialog() = DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        ' Uses row position as collection index, relying on rows matching the
                        ' collection order.
                        For intIndex = 0 To lstUser.Items.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.GetObject(intIndex))
                            Me.DispListViewItem(lstUser.Items(intIndex))
                        Next
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For intIndex = 0 To lstUser.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.SelectedObject(intIndex))
                            Me.DispListViewItem(lstUser.SelectedItems(intIndex))
                        Next
                End Select
            End If
        End With
        SetButtonsEnabled()
        objForm.Dispose()
        objForm = Nothing
        lstUser.Focus()
        'TreeView更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
    ''' <summary>
    ''' Same flow as ClearCounterProcess, but FCounterLimit is used and limits are applied with
    ''' UpdateLimitSettingUser.
    ''' </summary>
    Public Sub CounterLimitSettingProcess()
        Dim objForm As FCounterLimit
        Dim intIndex As Integer
        If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If
        With myResultCounterLimitSetting
            .SelectedItemCount = lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            Me.GetCountType(.Target,
                            .TotalSettingItemCount,
                            .ColorSettingItemCount,
                            .BwSettingItemCount,
                            .DataCount)
        End With
        objForm = New FCounterLimit(m_ParameterInfo,
                                     m_DeviceInfo,
                                     myResultCounterLimitSetting)
        With objForm
            If .ShowDialog() = DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        For intIndex = 0 To lstUser.Items.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me.GetObject(intIndex))
                            Me.DispListViewItem(lstUser.Items(intIndex))
                        Next
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For intIndex = 0 To lstUser.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me.SelectedObject(intIndex))
                            Me.DispListViewItem(lstUser.SelectedItems(intIndex))
                        Next
                End Select
            End If
        End With
        SetButtonsEnabled()
        objForm.Dispose()
        objForm = Nothing
        lstUser.Focus()
        'TreeView更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
    ''' <summary>
    ''' Counts how many targeted users have each of the total, color and black-and-white limits on,
    ''' and sets the target count. For example, with 4 selected users and 2 having the total limit
    ''' on, the total count is 2 and the data count is 4.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType,
                             ByRef intTotalLimitOnCount As Integer,
                             ByRef intColorLimitOnCount As Integer,
                             ByRef intBwLimitOnCount As Integer,
                             ByRef intDataCount As Integer)
        Dim i As Integer
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0
        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = lstUser.Items.Count
                For i = 0 To lstUser.Items.Count - 1
                    With Me.GetObject(i).AuthUserSetting
                        If .TotalPrint.IsLimitOn Then
                            intTotalLimitOnCount += 1
                        End If
                        If .ColorPrint.IsLimitOn Then
                            intColorLimitOnCount += 1
                        End If
                        If .BwPrint.IsLimitOn Then
                            intBwLimitOnCount += 1
                        End If
                    End With
                Next
            Case CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = lstUser.SelectedItems.Count
                For i = 0 To lstUser.SelectedItems.Count - 1
                    With Me.SelectedObject(i).AuthUserSetting
                        If .TotalPrint.IsLimitOn Then
                            intTotalLimitOnCount += 1
                        End If
                        If .ColorPrint.IsLimitOn Then
                            intColorLimitOnCount += 1
                        End If
                        If .BwPrint.IsLimitOn Then
                            intBwLimitOnCount += 1
                        End If
                    End With
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Context menu items reuse the buttons' click handlers through PerformClick, so menu and
    ''' button run the same code.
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
    ''' Fills empty slots (rows whose user does not exist) from the selected row onward with
    ''' clipboard users, and appends the rest while capacity remains. Pasted users keep the slot's
    ''' AuthNo or get a new one, are flagged and validated, and the previous selection is restored
    ''' after the rebuild.
    ''' </summary>
    Public Sub PasteProcess()
        '貼り付け処理実行

        'リストビューの選択行を記憶 2013/4/26修正
        Dim intSelRows() As Integer

        Dim i As Integer
        Dim j As Integer
        Dim intEntryCount As Integer
        Dim intEditCount As Integer
        Dim intDeleteCount As Integer
        Dim intDataCount As Integer
        Dim intIndex As Integer

        Dim strAuthNo As String
        Dim strMessage As String = ""
        Dim objEditFlag As EEditFlag

        '共通データ貼り付け
        Dim objUserInfoCollection As CUserInfoCollection = CUser.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo(), _
                                                                              m_ParameterInfo.FDeviceView.ClipBoardPasteUser(), m_DeviceInfo, m_DeviceManagementInfo)


        ' Some clipboard users cannot be pasted on this device; the operator decides whether to
        ' paste the rest.
        If objUserInfoCollection.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser() Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Nothing pasteable remains, so the list stays as it is.
        If objUserInfoCollection.Count = 0 Then Exit Sub

        Dim intListIndex As Integer
        ' With no selection the search starts past the last row, so every pasted user is appended.
        If lstUser.SelectedItems.Count = 0 Then
            intListIndex = lstUser.Items.Count
        Else
            ' Search for empty slots starts at the first selected row.
            intListIndex = lstUser.SelectedIndices(0)
        End If

        'リストビューの選択行を記憶 2013/4/26修正
        '配列の0は未使用
        ReDim intSelRows(lstUser.SelectedItems.Count)
        ' Saved positions refer to the list before pasting; appends only add rows at the end, so
        ' these positions still point at the same rows afterwards.
        If lstUser.SelectedItems.Count > 0 Then
            '配列の1から選択項目のインデックスを記録する
            For i = 0 To lstUser.SelectedItems.Count - 1
                ' Stored from index 1, matching the 1-based restore loop after the rebuild.
                intSelRows(i + 1) = lstUser.SelectedIndices(i)
            Next i
        End If

        ' intDataCount receives the maximum and intEntryCount the current entries; together they
        ' bound how many users may be appended.
        Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, _
                     intDataCount, _
                     intEntryCount, _
                     intEditCount, _
                     intDeleteCount)

        ' Each clipboard user either overwrites the next empty slot or is appended; the list rows
        ' are not rebuilt inside the loop, so the search only sees rows that existed before
        ' pasting.
        For i = 0 To objUserInfoCollection.Count - 1
            ' Result is a row position, later used directly as the collection index.
            intIndex = Me.SearchPasteItemByList(intListIndex)
            If intIndex < 0 Then
                ' At capacity, the loop stops and the remaining clipboard users are not pasted.
                If intEntryCount >= intDataCount Then
                    Exit For
                End If
                'リストビューにコピーデータが存在しない
                'データのコピーを行う
                m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(objUserInfoCollection.Item(i).Copy)
                intEntryCount += 1
                j = m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1
                ' New AuthNo is the collection size after the add; for example, 7 users plus one
                ' gives "8".
                strAuthNo = m_DeviceInfo.DeviceData.Authentication.UserCollection.Count.ToString
                objEditFlag = EEditFlag.Appended
            Else
                'リストビューにコピーデータが存在する
                'データの上書き
                j = intIndex

                ' Overwritten slot keeps its own AuthNo, which the copied user would otherwise
                ' replace.
                strAuthNo = m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(j).AuthUserSetting.AuthNo
                objEditFlag = EEditFlag.Modified

                m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(j) = objUserInfoCollection.Item(i).Copy

            End If

            ' Copy brought the clipboard user's AuthNo and flag with it, so both are set again
            ' here.
            With m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(j)
                .AuthUserSetting.AuthNo = strAuthNo
                .EditFlag = objEditFlag
                '貼り付け時チェックボックスの状態をクリアする
                .IsExecuteCounterClear = False
            End With

            With m_DeviceInfo.DeviceData.Authentication.UserCollection
                ' A pasted user that fails validation is flagged OnError; its data still stays in
                ' the collection.
                If Not Utility.CUser.Validator(.Item(j),
                                               m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security,
                                               m_DeviceInfo.DeviceData.Authentication.AuthSetting,
                                               j,
                                               m_DeviceInfo.DeviceData.Authentication.UserCollection,
                                               m_DeviceInfo.DeviceData.Authentication.TrackCollection,
                                               Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo),
                                               strMessage,
                                               m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                    '要注意項目が存在する場合
                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(j).EditFlag = EEditFlag.OnError
                End If
            End With


            'データの貼り付け
            If intIndex >= 0 Then intListIndex = intIndex + 1
        Next

        '貼り付け終了後、リストを再構成する
        Me.DispListView()

        '選択項目をすべてクリア
        lstUser.SelectedItems.Clear()

        'リストビューの選択行を復帰 2013/4/26修正
        '配列の0は未使用
        If (UBound(intSelRows) > 0) Then
            '配列の1から選択項目のインデックスを復帰する
            For i = 1 To UBound(intSelRows)
                ' DispListView selected the first row and the selection was then cleared, so only
                ' the saved rows end up selected.
                lstUser.Items(intSelRows(i)).Selected = True
            Next i
        End If
        'データ数表示
        Me.GetDataCount()
        ' Count refresh runs before the button update, so Add and Paste reflect the slots used by
        ' the paste.
        SetButtonsEnabled()
        lstUser.Focus()
        'TreeView更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
    ''' <summary>
    ''' Returns the position of the first row from the given position on whose user does not exist,
    ''' or -1 when the start is past the last row or no such row is found.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim i As Integer
        Dim intIndex As Integer

        intIndex = -1
        ' A start at or beyond the row count, such as the row count used when nothing is selected,
        ' skips the search.
        If intFirstListIndex <= lstUser.Items.Count - 1 Then
            For i = intFirstListIndex To lstUser.Items.Count - 1
                If Not Me.GetObject(GetObjectIndex(lstUser.Items.Item(i))).IsExist Then
                    intIndex = i
                    Exit For
                End If
            Next
        End If
        Return intIndex
    End Function

    ''' <summary>
    ''' Copies the selected entries to the shared clipboard; non-entries are left out. When the
    ''' track setting is not visible, track fields are emptied so that pasting does not carry them
    ''' over.
    ''' </summary>
    Public Sub CopyProcess()
        Dim i As Integer
        Dim objUserInfo As CUserInfo
        Dim objUserInfoCollection As New CUserInfoCollection
        '共通データのコピー
        For i = 0 To lstUser.SelectedItems.Count - 1
            ' Each clipboard user is a copy, so later edits in the list do not change the
            ' clipboard.
            objUserInfo = Me.SelectedObject(i).Copy
            If objUserInfo.IsEntry Then
                '非所有機においてTrackSettingの統一
                If Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo) = False Then
                    'してないときは削除
                    objUserInfo.AuthUserSetting.TrackID = ""
                    objUserInfo.AuthUserSetting.TrackName = ""
                End If
                objUserInfoCollection.Add(objUserInfo)
                ' Called after each add with the whole clipboard collection and the device's refer
                ' licence setting.
                Utility.CUser.updateForReffer(objUserInfoCollection, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
            End If
        Next
        ' Clipboard is held by the device view, so other views can paste these users.
        m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objUserInfoCollection)
        ' Paste availability depends on the clipboard count, which has just changed.
        Me.SetButtonsEnabled()
    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click

        CopyProcess()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click

        PasteProcess()

    End Sub

    ''' <summary>
    ''' Device authentication is simply "not server authentication" for this device.
    ''' </summary>
    Private Function IsAuthTypeDevice() As Boolean
        Return Not m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo)
    End Function

    Private Sub btnICCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnICCard.Click
        CardIdSerialRead()
    End Sub

    ''' <summary>
    ''' Runs only when card authentication is on and the reader component is installed. The card
    ''' data of every row is passed to the reader form, in row order; after OK, changed card data is
    ''' written back to the users together with the device's authentication method and card type.
    ''' </summary>
    Public Sub CardIdSerialRead()

        '認証情報を設定しない場合は処理なし
        If m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth() = False Then Exit Sub

        'ICカード読み込みコンポーネントの起動
        Dim frm As FICCardSerialRead = New FICCardSerialRead()
        ' Help path is set before the installation check, which may close the form immediately.
        frm.SetHelpProvider(m_ParameterInfo.HelpFolderPath)

        '非標準使用時
        If frm.IsInstalled = False Then
            frm.Dispose()
            Exit Sub
        End If

        'カード種類の設定を行う---------FICCardSerialReadフォームデフォルトの状態(FELICA(Standard))
        Select Case m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            Case "Felica"
                frm.CardType = "TypeC" '-------FELICA(Standard)
            Case "Mifare"
                frm.CardType = "TypeA" '-------MIFARE(A)
        End Select

        ' Three lists filled in row order, so entry k in each belongs to row k.
        Dim authNolist As StringCollection = New StringCollection()
        Dim userNamelist As StringCollection = New StringCollection()
        Dim userInfoList As StringCollection = New StringCollection()

        '画面上のデータをフォームに渡す
        Dim itemList As ListViewItem
        Dim userInfo As CUserInfo
        Dim PnlUserInfo As CUserInfo
        Dim pCardID As String
        ' Users are reached through Tags, while the lists follow row order.
        For Each itemList In lstUser.Items
            userInfo = Me.GetObject(Me.GetObjectIndex(itemList))
            authNolist.Add(userInfo.AuthUserSetting.AuthNo)
            userNamelist.Add(userInfo.AuthUserSetting.UserName)
            userInfoList.Add(userInfo.UserAuthData.AuthData)
        Next
        frm.AuthNoList = authNolist
        frm.UserNameList = userNamelist
        frm.CardIDList = userInfoList

        'ＩＣカード読み込みOK
        'OK押下で、該当データを更新する
        If frm.ShowDialog(Me) = DialogResult.OK Then

            ' New card data is read by row position from the same StringCollection passed to the
            ' form.
            For Each itemList In lstUser.Items
                userInfo = Me.GetObject(Me.GetObjectIndex(itemList))
                '変更前の値を取得しておく
                PnlUserInfo = Me.GetOriginalInfo(Me.GetObjectIndex(itemList))
                '認証データの設定
                pCardID = userInfoList.Item(itemList.Index)
                '前の値との比較
                If PnlUserInfo Is Nothing OrElse pCardID.Equals(userInfo.UserAuthData.AuthData) = False Then

                    ' Only new users or users whose card data changed get the card data, method
                    ' and card type from the baseline admin setting.
                    userInfo.UserAuthData.AuthData = pCardID
                    '認証デバイス設定
                    userInfo.UserAuthData.DeviceAuthMethod = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                    '認証カード種類設定
                    userInfo.UserAuthData.CardType = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                    '前の値と異なっていたら、編集フラグを修正対象に設定する
                    If PnlUserInfo IsNot Nothing AndAlso Me.GetOriginalInfo(Me.GetObjectIndex(itemList)).Equals(userInfo) = False Then
                        ' Only users in the baseline that now differ from it are flagged Modified;
                        ' new users keep their current flag.
                        userInfo.EditFlag = EEditFlag.Modified
                    End If
                    '設定した値をリストに設定
                    Me.GetObject(Me.GetObjectIndex(itemList)) = userInfo

                End If

            Next

            ' Only row text and icons change, so the rows are redrawn in place.
            Me.UpDateListView()
            Me.SetButtonsEnabled()

            'TreeView更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
        ' Form is disposed whether the dialog ended with OK or not.
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Number of user boxes owned by a name in the working box list; returns 0 for a null or empty
    ''' name and when the owner has no box list.
    ''' </summary>
    Private Function CountOwnerBox(ByVal sUserName As String) As Integer

        ' An empty or missing name owns no boxes, so the delete limit check never blocks such
        ' users.
        If sUserName Is Nothing Then Return 0
        If sUserName.Length = 0 Then Return 0

        Dim userBoxList As CUserBoxList = Nothing

        'オーナーのユーザBOXを取得
        userBoxList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByOwner(sUserName)

        ' No box list for the owner counts as zero boxes.
        If userBoxList Is Nothing Then Return 0
        Return userBoxList.Count
    End Function
End Class
End Namespace
