' Shows and edits the users of a device's VLAN authentication data in a list view. It keeps a
' working collection (DeviceDataVLAN) apart from the device's original collection
' (DeviceDataB02VLAN), and each user's EditFlag is decided by comparing it with the original entry
' at the same index. Each row's Tag holds its user's index in the working collection, and
' GetObject, SelectedObject and every edit path rely on that index matching the row order. Add,
' edit, delete, paste, copy, card reading and the counter dialogs change the working collection,
' then redraw rows and call SetButtonsEnabled and UpdateTree. myEmptyCount, filled by
' GetDataCount, decides whether add and paste are offered.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Common
#End Region

Namespace GUI.MdiChild.AuthSettingVLAN
''' <summary>
''' The base form supplies m_DeviceInfo, m_ParameterInfo and m_DeviceManagementInfo from the
''' constructor arguments. Every command in this class writes straight into m_DeviceInfo's
''' collections; there is no separate apply step within the class.
''' </summary>
Public Class MfpUserSettingVLAN

#Region " Enum，Const定義 "
#End Region

#Region " Member Decrare "
    ''' <summary>メッセージボックス</summary>
    ''' <remarks></remarks>
    Private myMessageBox As CMessageBox
    ''' <summary>項目単位</summary>
    ''' <remarks></remarks>
    Private myItemUnit As String
    ''' <summary>ユーザ数の項目数と最大数間のスラッシュ用スペーシングフォーマット</summary>
    ''' <remarks></remarks>
    Private mySpltUnit As String
    ''' <summary>リストの空き数</summary>
    ''' <remarks></remarks>
    Private myEmptyCount As Integer
    ''' <summary>リストのエントリー数</summary>
    ''' <remarks></remarks>
    Private myEntryCount As Integer
    ''' <summary>結果表示用</summary>
    ''' <remarks></remarks>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting
#End Region

    '-------------------------------------------------------------------------------
    '　機能：コンストラクタ
    '　引数：なし
    '-------------------------------------------------------------------------------
#Region " Constracter "
    ''' <summary>
    ''' The three objects go to the base form first because myInit reads m_ParameterInfo and
    ''' m_DeviceInfo. InitializeComponent must run before myInit, since myInit reads
    ''' lblUserItemCount.Text and attaches handlers to lstUser.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DataObjectV71.CDevice, ByVal _ParameterInfo As CParameterInfo)

        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しは1度ビジュアル デザイナで必要です。
        InitializeComponent()

        '初期化
        myInit()
    End Sub
#End Region

#Region "Init"

    ''' <summary>
    ''' The unit text is taken from lblUserItemCount while that label still holds its designer text.
    ''' DispEntryCount later overwrites the label with the counts, so moving this capture after the
    ''' first GetDataCount would make the count itself part of the unit.
    ''' </summary>
    Private Sub myInit()
        ' 初期化
        myMessageBox = New CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)

        ' A single result object lives as long as the form and is reused by ClearCounterProcess
        ' and CounterLimitSettingProcess, which refill its target and counts before each dialog.
        myResultCounterLimitSetting = New CResultCounterLimitSetting()
        ' IsMonochrom is set once here from the device and is not refreshed anywhere else in this
        ' class.
        myResultCounterLimitSetting.IsMonochrom = Me.m_DeviceInfo.IsMonoMachine

        ' Set Properties(ToolTip, ContextMenuを設定）
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        ' The context menu attached here is the one whose items are enabled and disabled by the
        ' SetEnabled methods below.
        CFormUtility.SetResourceContext(Me, Me.EditContextMenuUser)

        'リスト設定
        Me.InitListView()
        'ユーザの項目単位を設定する
        myItemUnit = Space(1) & Me.lblUserItemCount.Text

        'ユーザ数の制限がスラッシュの前後とも有る場合に必要なスラッシュのためのスペーシングフォーマット
        mySpltUnit = Space(1) & "/" & Space(1)

        ' event handler
        AddHandler Me.lstUser.MouseUp, AddressOf Me.lstUser_MouseUp
        ' MouseUp and KeyUp both end in SetButtonsEnabled, so a selection change made with either
        ' the mouse or the keyboard refreshes the buttons and menu items. These three list
        ' handlers are attached here rather than with Handles clauses.
        AddHandler Me.lstUser.KeyUp, AddressOf Me.lstUser_KeyUp
        AddHandler Me.lstUser.DoubleClick, AddressOf Me.lstUser_DoubleClick

        ' The caption is set in code after InitializeComponent, so it replaces whatever text the
        ' designer gave the button.
        Me.btnICCard.Text = "ICカード情報連続読込み"
    End Sub
#End Region

#Region "Listview初期化"

    ''' <summary>
    ''' Applies the shared list style, icon list and context menu, then builds the columns from
    ''' UserVLANListColumn. DispListView and DispListViewItem fill sub-items by walking the same
    ''' collection, so the columns and the row contents must always come from it.
    ''' </summary>
    Private Sub InitListView()

        CFormUtility.SetListViewStyle(Me.lstUser, Me.EditContextMenuUser, Me.ctlIconList.Items, True)
        CUser.ResetListColumns(m_ParameterInfo.UserVLANListColumn, Me.lstUser)
    End Sub
#End Region

    '-------------------------------------------------------------------------------
    '　機能：内部処理関数
    '　引数：なし
    '-------------------------------------------------------------------------------
#Region " プライベートメソッド "

#Region "Listview描画"
    '-------------------------------------------------------------------------------
    '　機能：ユーザ一覧を指定されたListview(ListView1)に描画(一覧)する
    '　引数：なし
    '-------------------------------------------------------------------------------
    Private Function IsView(ByVal objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo) As Boolean

        ' Every user is shown. Because nothing is skipped, the running row counter in DispListView
        ' equals the collection index, which the paste, counter and card loops depend on when they
        ' use a row position as a collection index.
        Return True
    End Function

    '-------------------------------------------------------------------------------
    '　機能：ユーザ一覧を指定されたリストアイテムより取得する
    '　引数：なし
    '-------------------------------------------------------------------------------
    Private Function GetItemData(ByVal objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo, ByVal intItemNo As Integer) As String
        ' Maps one column item number to display text for a user. Item 0 is the status text
        ' derived from EditFlag, item numbers 1 to 23 each have a case (13 is listed last, which
        ' does not change matching), and any other number falls through to the empty string
        ' returned after the block.
        With objUserInfo
            Select Case intItemNo
                Case 0
                    Return Me.m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1
                    ' When IsAuthTypeDevice(False) is False, a non-empty server name is appended:
                    ' UserName user1 with ServerName srv shows as user1 - srv. An empty server
                    ' name shows the user name alone.
                    If Me.IsAuthTypeDevice(False) Then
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
                    ' The print column combines the user's setting with HDD presence, fax support
                    ' and a device model flag, all read from m_DeviceInfo again for every row
                    ' drawn.
                    Dim hddInstalled As Boolean = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting. _
                                                            DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
                    Dim faxSupported As Boolean = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting. _
                                            DeviceDetailInfo.SupportFunction.IsSupportFax
                    Dim isSparrow2AIO As Boolean = Me.m_DeviceInfo.IsSparrow_2_AIO_Device
                    Return Me.m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting, hddInstalled, faxSupported, isSparrow2AIO)
                Case 4
                    Return Me.m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableCopy2)
                Case 5
                    Return Me.m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableScan2)
                Case 6
                    Return Me.m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                Case 7
                    Return Me.m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableBox)
                Case 8
                    Return Me.m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnablePrint2)
                Case 9
                    Return Me.m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnablePrintSend2)
                Case 10
                    ' Counter columns pass the limit switch, the limit value and the current
                    ' counter. The total counter is picked by the mono flag, while the color and
                    ' B/W counters are picked by the UserAndTrack setting.
                    Return Me.m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn, .AuthUserSetting.TotalPrint.Limit, _
                                                               .AuthCounter.TotalCounter(Me.m_DeviceInfo.IsMonoMachine))
                Case 11
                    Return Me.m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn, .AuthUserSetting.ColorPrint.Limit, _
                                                               .AuthCounter.ColorCounter(Me.m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.UserAndTrack))
                Case 12
                    Return Me.m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn, .AuthUserSetting.BwPrint.Limit, _
                                                               .AuthCounter.BwCounter(Me.m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.UserAndTrack))
                Case 14
                    Return Me.m_ParameterInfo.GetBoxLimit(.AuthUserSetting.BoxNumberLimit.IsLimitOn, .AuthUserSetting.BoxNumberLimit.Limit)
                Case 15
                    Return Me.m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                Case 16
                    Return Me.m_ParameterInfo.GetAddressManualInputFunctionEnabled(.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                Case 17
                    Return Me.m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                Case 18
                    Return Me.m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                Case 19
                    Return Me.m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                Case 20
                    Return Me.m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFileUpload)
                Case 21
                    Return Me.m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFileDownload)
                Case 22
                    Return Me.m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                Case 23
                    ' AccountStop is compared with the literal string On; any other value, an
                    ' empty one included, is shown through AccountNonStop instead.
                    If .AuthUserSetting.AccountStop = "On" Then
                        Return Me.m_ParameterInfo(.AuthUserSetting.AccountStop)
                    Else
                        Return Me.m_ParameterInfo.AccountNonStop(.AuthUserSetting.AccountStop)
                    End If
                Case 13
                    ' Counts the user's boxes with CUser.GetUserBoxCount over DeviceDataB02's user
                    ' box list, passing the user name, the server name and the server-type flag
                    ' from IsAuthTypeServerVLAN.
                    Dim intUserBoxCount As Integer = CUser.GetUserBoxCount(.AuthUserSetting.UserName, .AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, Me.m_ParameterInfo.IsAuthTypeServerVLAN(Me.m_DeviceInfo, False))
                    Return intUserBoxCount.ToString
            End Select
        End With
        Return ""
    End Function

    ''' <summary>
    ''' Rebuilds every row from the working collection. It is needed whenever the number of users or
    ''' the visible columns change; UpDateListView only rewrites rows that already exist.
    ''' </summary>
    Public Sub DispListView()
        Dim listItemIndex As Integer = 0
        Dim listItem As System.Windows.Forms.ListViewItem
        Dim i As Integer

        ' The wait cursor covers the rebuild and the counting, and is reset at the end of the
        ' method.
        Me.Cursor = Cursors.WaitCursor

        With Me.lstUser
            .BeginUpdate()
            .SelectedIndices.Clear()
            .Items.Clear()
            ' With the sorter cleared, rows stay in collection order. Any sorting would break the
            ' row-position equals collection-index assumption used by the paste, counter-clear and
            ' limit loops.
            .ListViewItemSorter = Nothing

            For Each objInfo As DataObjectV71.Device.UserAuth.CUserInfo In Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection
                If Me.IsView(objInfo) Then
                    ' The main text is always item 0 (status), whatever column 0 of
                    ' UserVLANListColumn holds, and the icon comes from the user's state.
                    ' Sub-items are added only for visible columns, so sub-item positions count
                    ' visible columns rather than item numbers.
                    listItem = .Items.Add(Me.GetItemData(objInfo, 0), Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objInfo))
                    For i = 1 To Me.m_ParameterInfo.UserVLANListColumn.Count - 1
                        If Me.m_ParameterInfo.UserVLANListColumn.Item(i).ColumnVisible Then
                            listItem.SubItems.Add(Me.GetItemData(objInfo, Me.m_ParameterInfo.UserVLANListColumn.Item(i).ItemNo))
                        End If
                    Next
                    ' Tag is the index among shown users, stored here as an Integer. The delete
                    ' handler later stores it as a numeric String, and GetObjectIndex converts
                    ' either back.
                    listItem.Tag = listItemIndex
                    listItem = Nothing
                    listItemIndex += 1
                End If
            Next
            .EndUpdate()

            ' Items.Clear also dropped the selection, so after every rebuild the first row ends up
            ' selected whenever the list is not empty.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items.Item(0).Selected = True
            End If
        End With

        ' SetButtonsEnabled runs before GetDataCount here, so the add and paste states use
        ' myEmptyCount from the previous count. The add and paste commands call SetButtonsEnabled
        ' again after the rebuild, and Load counts before calling this method.
        Me.SetButtonsEnabled()

        Me.GetDataCount()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rewrites the icon and text of each existing row in place. It assumes rows and users are
    ''' still aligned one to one and that the column layout has not changed since the last
    ''' DispListView.
    ''' </summary>
    Private Sub UpDateListView()
        For Each itm As ListViewItem In lstUser.Items
            Me.DispListViewItem(itm)
        Next
    End Sub

    ''' <summary>
    ''' Resolves the row's user through its Tag, then walks the visible columns with cIndex counting
    ''' only visible ones, in the same order DispListView used. For example, with columns 1 and 3
    ''' visible and column 2 hidden, column 3's text goes to sub-item 2.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim userInfo As DataObjectV71.Device.UserAuth.CUserInfo
        userInfo = Me.GetObject(GetObjectIndex(objListViewItem))
        objListViewItem.ImageIndex = Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(userInfo)
        With objListViewItem.SubItems
            Dim cIndex As Integer = 0
            .Item(cIndex).Text = Me.GetItemData(userInfo, 0)
            Dim i As Integer
            For i = 1 To Me.m_ParameterInfo.UserVLANListColumn.Count - 1
                If Me.m_ParameterInfo.UserVLANListColumn.Item(i).ColumnVisible Then
                    cIndex += 1
                    .Item(cIndex).Text = Me.GetItemData(userInfo, Me.m_ParameterInfo.UserVLANListColumn.Item(i).ItemNo)
                End If
            Next
        End With
    End Sub

    Private Sub MfpUserSettingVLAN_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' Counts first so myEmptyCount is current when DispListView calls SetButtonsEnabled;
    ''' DispListView then counts once more at its end.
    ''' </summary>
    Private Sub MfpUserSettingVLAN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.GetDataCount()
        Me.DispListView()

    End Sub

#End Region

#Region "リストカラム設定"

    ''' <summary>
    ''' On OK the edited column collection is stored, the columns and their sizes are reset and
    ''' every row is rebuilt, since DispListViewItem cannot follow a changed layout. An exception
    ''' shows its message, and the dialog is disposed in the Finally block on every path.
    ''' </summary>
    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click

        Dim mfplcs As New FListColumnSetting(m_ParameterInfo.UserVLANListColumn, m_ParameterInfo.HelpFolderPath)

        Try
            With mfplcs
                If .ShowDialog() = DialogResult.OK Then
                    Me.m_ParameterInfo.UserVLANListColumn = .ListColumnCollection
                    CUser.ResetListColumns(Me.m_ParameterInfo.UserVLANListColumn, Me.lstUser)
                    CParameterInfo.ChangeListViewSize(Me.m_ParameterInfo.UserVLANListColumn, Me.lstUser)
                    Me.DispListView()
                    ' The tree is refreshed after a column change with all three flags False, the
                    ' same call the other commands make after edits.
                    Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
                End If
            End With
        Catch ex As Exception
            myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
        Finally
            mfplcs.Dispose()
            mfplcs = Nothing
        End Try
    End Sub

#End Region

#Region "Add"

    ' @@@ Add Data of Template mode setting by management by user 2005/11/20
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click
        ' Adding takes two steps: a template gives the starting values, either the default
        ' template when auto-apply is on or one chosen in FList, and FEditVLAN then edits the
        ' result. Cancelling either dialog adds nothing, and focus still returns to the list.
        Dim objTemplate As bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate
        Dim objAddInfo As DataObjectV71.Device.UserAuth.CUserInfo

        Dim idx As Integer

        ' For Add Session. 08/09/2005
        objTemplate = Me.m_ParameterInfo.FDeviceView.GetTemplate

        ' objAddInfo starts as Nothing and stays Nothing if the template dialog is cancelled,
        ' which skips the whole edit step below.
        objAddInfo = Nothing

        ' 3887対応：Template に登録されていない情報は、初期値で登録する　2008.09.16
        Dim isMono As Boolean = Me.m_DeviceInfo.IsMonoMachine
        Dim appOption2 As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption = CParameterInfo.GetAppOption
        If objTemplate.UserTemplateAutoApply Then
            ' With auto-apply on, the default template is taken from UserTemplateListV50 at its
            ' DefaultIndex and no dialog is shown.
            objAddInfo = V50toV71.UserAuth.CUser.ConvertItem(objTemplate.UserTemplateListV50(objTemplate.UserTemplateListV50.DefaultIndex).Template, objAddInfo, appOption2, isMono)
        Else
            Dim objEdit As New User.Template.FList(Me.m_ParameterInfo, Me.m_DeviceInfo, True)
            If objEdit.ShowDialog() = DialogResult.OK Then
                objAddInfo = V50toV71.UserAuth.CUser.ConvertItem(objEdit.SelectedTemplateV50.Template, objAddInfo, appOption2, isMono)
            End If
            objEdit.Dispose()
            objEdit = Nothing
        End If

        If Not (objAddInfo Is Nothing) Then
            ' On a mono device the B/W and color print limits are reset to their defaults after
            ' conversion, whatever the template held for them.
            If isMono Then
                ' Set up Default Value of BW/Color to use 
                objAddInfo.AuthUserSetting.BwPrint.SetDefault()
                objAddInfo.AuthUserSetting.ColorPrint.SetDefault()
            End If
            CUser.InitReferGroupList(objAddInfo)
            Dim objEdit As New User.FEditVLAN(Me.m_ParameterInfo, Me.m_DeviceInfo, True)
            ' The record built from the template is marked not for value display while the dialog
            ' works on copies; only the edited copy is marked displayable when it is added.
            objAddInfo.IsDisplayValue = False

            With objEdit
                ' ListIndex is the current row count, the position the new user takes at the end
                ' of the list, and UserBoxCount is set to 0.
                .ListIndex = lstUser.Items.Count
                .TrackInfoCollection = Me.m_DeviceInfo.DeviceDataVLAN.Authentication.TrackCollection.Copy()
                .EditUserInfo = objAddInfo.Copy()
                .OriginalUserInfo = objAddInfo.Copy()
                .UserBoxCount = 0

                If .ShowDialog() = DialogResult.OK Then
                    ' The new user is flagged Appended as soon as the dialog returns OK. Unlike
                    ' paste and multi-edit, this method sets the flag without calling Validator.
                    .EditUserInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                    .EditUserInfo.IsDisplayValue = True
                    Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Add(.EditUserInfo)
                    ' The collection count after adding gives the new user's row, the last one
                    ' (count - 1), since rows follow collection order.
                    idx = Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Count
                    Me.DispListView()
                    ' DispListView left row 0 selected, so the selection is cleared before the new
                    ' last row is selected, leaving only that row selected.
                    Me.ClearSelectedRow()
                    Me.lstUser.Items(idx - 1).Selected = True
                    Me.SetButtonsEnabled()
                    Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
                End If

            End With
            objEdit.Dispose()
        End If

        Me.lstUser.Focus()
    End Sub

    ''' <summary>
    ''' Deselects each selected row, so the caller can then select exactly one target row.
    ''' </summary>
    Private Sub ClearSelectedRow()
        For Each itm As ListViewItem In lstUser.SelectedItems
            itm.Selected = False
        Next
    End Sub
#End Region

#Region "Edit"

    ''' <summary>
    ''' No selected row shows an error. One row goes to SingleEdit, which compares with the device's
    ''' original entry; two or more go to MultiEdit, which merges the selection into one record.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Select Case Me.lstUser.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Exit Sub
            Case 1
                ' single edit
                Me.SingleEdit()
            Case Else
                ' multi edit
                Me.MultiEdit()
        End Select
    End Sub

    '編集状態クラスを使って複数編集

    Private Sub MultiEdit()

        ' GetList fills this edit state while merging the selected users, and SetList reads it
        ' when writing back, so the same CUserEditState instance must reach both calls and the
        ' dialog.
        Dim Editstate As New CUserEditState
        Dim listEdit As DataObjectV71.Device.UserAuth.CUserInfo = Me.GetList(Editstate)
        Dim listEditOriginal As New DataObjectV71.Device.UserAuth.CUserInfo

        ' The dialog's original is a default record rather than any one user's original data.
        listEditOriginal.SetDefault()

        Dim objEdit As New User.FEditVLAN(Me.m_ParameterInfo, Me.m_DeviceInfo, False)
        With objEdit
            .TrackInfoCollection = Me.m_DeviceInfo.DeviceDataVLAN.Authentication.TrackCollection.Copy()
            ' ListIndex is -1 here, where SingleEdit passes the row's collection index.
            .ListIndex = -1
            .EditState = Editstate
            .EditUserInfo = listEdit
            .OriginalUserInfo = listEditOriginal
            .UserBoxCount = 0   '編集中は一時的に0にする

            If .ShowDialog() = DialogResult.OK Then
                ' On OK the merged result is written back to every selected user. Rows are
                ' rewritten in place because the number and order of users did not change.
                Me.SetList(.EditUserInfo, Editstate)
                Me.UpDateListView()
                Me.lstUser.Focus()
                Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
            End If
        End With
        objEdit.Dispose()
    End Sub

    ''' <summary>
    ''' Applies the merged record to each selected user in selection order. Each state object's Move
    ''' receives the merged value and that user's field, the same pairs GetList passed to Compare,
    ''' so a field added to one of the two methods needs its matching line in the other.
    ''' </summary>
    Private Sub SetList(ByVal objEdit As DataObjectV71.Device.UserAuth.CUserInfo, ByVal objEditState As CUserEditState)
        Dim i As Integer
        Dim idx As Integer
        Dim itmEdit As DataObjectV71.Device.UserAuth.CUserInfo
        Dim strIconId As String = ""

        For i = 0 To Me.lstUser.SelectedItems.Count - 1
            ' idx is the user's collection index taken from the row Tag, and it is also the index
            ' used for the original entry and for validation.
            idx = Me.SelectedObjectIndex(i)
            itmEdit = Me.GetObject(idx)

            With objEditState
                .PasswordText.Move(objEdit.AuthUserSetting.Password, itmEdit.AuthUserSetting.Password)
                .MailAddressText.Move(objEdit.AuthUserSetting.Address, itmEdit.AuthUserSetting.Address)
                .PINCode.Move(objEdit.AuthUserSetting.PINCode, itmEdit.AuthUserSetting.PINCode)
                .TrackCombo.Move(objEdit.AuthUserSetting.TrackName, itmEdit.AuthUserSetting.TrackName)
                .ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, itmEdit.AuthUserSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, itmEdit.AuthUserSetting.BwPrint.IsPrint)

                .CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, itmEdit.AuthUserSetting.FunctionLimit.IsEnableCopy)
                .ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, itmEdit.AuthUserSetting.FunctionLimit.IsEnableScan)
                .FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, itmEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                .BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, itmEdit.AuthUserSetting.FunctionLimit.IsEnableBox)
                .PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, itmEdit.AuthUserSetting.FunctionLimit.IsEnablePrint)
                .PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, itmEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend)

                .ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, itmEdit.AuthUserSetting.ColorSend.IsSend)
                .ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, itmEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                .AddressManualInputEnabled.Move(objEdit.AuthUserSetting.FunctionLimit.EnableAddressManualInput, _
                                                itmEdit.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                .LimitSetting.Move(objEdit.AuthUserSetting, itmEdit.AuthUserSetting, objEdit.IsExecuteCounterClear, itmEdit.IsExecuteCounterClear)
                .BoxLimitSetting.Move(objEdit.AuthUserSetting, itmEdit.AuthUserSetting)
                .ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence, itmEdit.AuthUserSetting.ReferLicence)
                .AccountStopSetting.Move(objEdit.AuthUserSetting.IsAccountStop, itmEdit.AuthUserSetting.IsAccountStop)

                .EmpowermentAuthorityAdminSetting.Move(objEdit.AuthUserSetting.EmpowermentAuthority.IsAdmin, itmEdit.AuthUserSetting.EmpowermentAuthority.IsAdmin)
                .EmpowermentAuthorityBoxAdminSetting.Move(objEdit.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, itmEdit.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)

                .CopyCustomPatternEnable.Move(objEdit.AuthUserSetting.CopyCustomPattern.IsEnable, itmEdit.AuthUserSetting.CopyCustomPattern.IsEnable)
                .ScanCustomPatternEnable.Move(objEdit.AuthUserSetting.ScanCustomPattern.IsEnable, itmEdit.AuthUserSetting.ScanCustomPattern.IsEnable)

                .CopyCustomPattern.Move(objEdit.AuthUserSetting.CopyCustomPattern.CustomPattern, itmEdit.AuthUserSetting.CopyCustomPattern.CustomPattern)
                .ScanCustomPattern.Move(objEdit.AuthUserSetting.ScanCustomPattern.CustomPattern, itmEdit.AuthUserSetting.ScanCustomPattern.CustomPattern)

                .EnableAuthDevice.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, itmEdit.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                .EnableMobilePrint.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, itmEdit.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                .EnableUsbRead.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableUsbRead, itmEdit.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                .EnableWebBrowser.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, itmEdit.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                .EnableFileUpload.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFileUpload, itmEdit.AuthUserSetting.FunctionLimit.EnableFileUpload)
                .EnableFileDownload.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFileDownload, itmEdit.AuthUserSetting.FunctionLimit.EnableFileDownload)

                .CopyEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableCopy2, itmEdit.AuthUserSetting.FunctionLimit.EnableCopy2)
                .ScanEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableScan2, itmEdit.AuthUserSetting.FunctionLimit.EnableScan2)
                .FaxEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFaxSend2, itmEdit.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                .PrintEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrint2, itmEdit.AuthUserSetting.FunctionLimit.EnablePrint2)
                .PrintSendEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrintSend2, itmEdit.AuthUserSetting.FunctionLimit.EnablePrintSend2)
                .SynchronizedTrackEnable.Move(objEdit.AuthUserSetting.IsSynchronizedTrack, itmEdit.AuthUserSetting.IsSynchronizedTrack)

                ' The icon is copied only when the merged record has one. GetList clears it when
                ' the selected users had different icons, and in that case each user keeps its own
                ' icon.
                If objEdit.AuthUserSetting.IconID.Length > 0 Then
                    itmEdit.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
                End If

                ' Each user is validated against the whole working collection at its own index. A
                ' failure sets OnError and skips the Appended, Registered or Modified choice
                ' below.
                If Not CUser.Validator(itmEdit, Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, Me.m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting, _
                                       idx, Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection, _
                                        Me.m_DeviceInfo.DeviceDataVLAN.Authentication.TrackCollection, False, strIconId, Me.m_DeviceInfo.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                    itmEdit.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                Else
                    ' A collection index past the end of the device's original list means the user
                    ' was added locally. With 10 original users, index 10 is Appended. Otherwise
                    ' the flag depends on whether the edited user still equals its original.
                    If idx + 1 > GetOriginalCollection.Count Then
                        itmEdit.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                    Else
                        ' A multi-edit that leaves a user equal to its device entry therefore sets
                        ' Registered, replacing an earlier Modified flag.
                        If itmEdit.Equals(Me.GetOriginalInfo(idx)) Then
                            itmEdit.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                        Else
                            itmEdit.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                        End If
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Builds one record that stands for all selected users. It starts from a copy of the first
    ''' selected user and, for each further user, hands every field pair to its state object's
    ''' Compare in the order below.
    ''' </summary>
    Private Function GetList(ByVal objEditState As CUserEditState) As DataObjectV71.Device.UserAuth.CUserInfo
        Dim i As Integer
        Dim idx As Integer
        Dim itmEdit As DataObjectV71.Device.UserAuth.CUserInfo
        Dim itmMoto As DataObjectV71.Device.UserAuth.CUserInfo
        ' The icon check starts from the first selected user's IconID.
        Dim strIconId As String = Me.GetObject(Me.SelectedObjectIndex(0)).AuthUserSetting.IconID

        itmEdit = Me.GetObject(Me.SelectedObjectIndex(0)).Copy
        ' The merged copy's user name is overwritten with U, so the first user's name is not
        ' carried into the merged record.
        itmEdit.AuthUserSetting.UserName = "U"

        ' The loop starts at the second selected user, because the first one is the base copy.
        For i = 1 To Me.lstUser.SelectedItems.Count - 1
            idx = Me.SelectedObjectIndex(i)
            itmMoto = Me.GetObject(idx)

            ' The icon survives only while every user shares the first user's icon. For icons A,
            ' A, B it becomes empty at the third user and stays empty, since no later IconID
            ' equals an empty string unless that user has none.
            If strIconId <> itmMoto.AuthUserSetting.IconID Then
                strIconId = ""
            End If

            With objEditState

                'パスワード入力欄
                '-----------------------------------------------------------
                .PasswordText.Compare(itmEdit.AuthUserSetting.Password, itmMoto.AuthUserSetting.Password)

                'メールアドレス
                .MailAddressText.Compare(itmEdit.AuthUserSetting.Address, itmMoto.AuthUserSetting.Address)

                'PIN入力欄
                '-----------------------------------------------------------
                .PINCode.Compare(itmEdit.AuthUserSetting.PINCode, itmMoto.AuthUserSetting.PINCode)

                'トラック認証利用欄
                '-----------------------------------------------------------
                .TrackCombo.Compare(itmEdit.AuthUserSetting.TrackName, itmMoto.AuthUserSetting.TrackName)
                '使用不能
                '-----------------------------------------------------------
                .ColorEnabledCheck.Compare(itmEdit.AuthUserSetting.ColorPrint.IsPrint, _
                                     itmMoto.AuthUserSetting.ColorPrint.IsPrint)
                '使用不能
                '-----------------------------------------------------------
                .BwEnabledCheck.Compare(itmEdit.AuthUserSetting.BwPrint.IsPrint, _
                                     itmMoto.AuthUserSetting.BwPrint.IsPrint)
                'Copy
                '-----------------------------------------------------------
                .CopyEnabledCheck.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, _
                                     itmMoto.AuthUserSetting.FunctionLimit.IsEnableCopy)
                'Scan
                '-----------------------------------------------------------
                .ScanEnabledCheck.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnableScan, _
                                     itmMoto.AuthUserSetting.FunctionLimit.IsEnableScan)
                'Fax
                '-----------------------------------------------------------
                .FaxEnabledCheck.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, _
                                     itmMoto.AuthUserSetting.FunctionLimit.IsEnableFaxSend)

                'Box
                '-----------------------------------------------------------
                .BoxEnabledCheck.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnableBox, _
                                     itmMoto.AuthUserSetting.FunctionLimit.IsEnableBox)

                'Print
                '-----------------------------------------------------------
                .PrintEnabledCheck.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, _
                                     itmMoto.AuthUserSetting.FunctionLimit.IsEnablePrint)
                'PrintSend
                '-----------------------------------------------------------
                .PrintSendEnabledCheck.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, _
                                     itmMoto.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                'ColorSend
                '-----------------------------------------------------------
                .ColorSendEnabledCheck.Compare(itmEdit.AuthUserSetting.ColorSend.IsSend, _
                                               itmMoto.AuthUserSetting.ColorSend.IsSend)
                'ScanToUsb
                '-----------------------------------------------------------
                .ScanToUSBEnabledCheck.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, _
                                               itmMoto.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

                '回数制限
                '-----------------------------------------------------------
                .LimitSetting.Compare(itmEdit.AuthUserSetting, itmMoto.AuthUserSetting, itmEdit.IsExecuteCounterClear, itmMoto.IsExecuteCounterClear)

                'ボックス制限
                '-----------------------------------------------------------
                .BoxLimitSetting.Compare(itmEdit.AuthUserSetting, itmMoto.AuthUserSetting)

                '参照権限設定
                '-----------------------------------------------------------
                .ReferSetting.Compare(itmEdit.AuthUserSetting.ReferLicence, itmMoto.AuthUserSetting.ReferLicence)

                'AddressManualInput
                '-----------------------------------------------------------
                .AddressManualInputEnabled.Compare(itmEdit.AuthUserSetting.FunctionLimit.EnableAddressManualInput, _
                                                   itmMoto.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                '機器認証機能
                '-----------------------------------------------------------
                .EnableAuthDevice.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, _
                                     itmMoto.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)

                'モバイル印刷
                '-----------------------------------------------------------
                .EnableMobilePrint.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, _
                                     itmMoto.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)

                'USBメモリー印刷
                '-----------------------------------------------------------
                .EnableUsbRead.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnableUsbRead, _
                                     itmMoto.AuthUserSetting.FunctionLimit.IsEnableUsbRead)

                'Webブラウザ機能
                '-----------------------------------------------------------
                .EnableWebBrowser.Compare(itmEdit.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, _
                                     itmMoto.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                'File Upload
                '-----------------------------------------------------------
                .EnableFileUpload.Compare(itmEdit.AuthUserSetting.FunctionLimit.EnableFileUpload, _
                                     itmMoto.AuthUserSetting.FunctionLimit.EnableFileUpload)
                'File Download
                '-----------------------------------------------------------
                .EnableFileDownload.Compare(itmEdit.AuthUserSetting.FunctionLimit.EnableFileDownload, _
                                     itmMoto.AuthUserSetting.FunctionLimit.EnableFileDownload)

                'AccountStop機能
                '-----------------------------------------------------------
                .AccountStopSetting.Compare(itmEdit.AuthUserSetting.IsAccountStop, itmMoto.AuthUserSetting.IsAccountStop)

                '認証情報管理者権限設定

                .EmpowermentAuthorityAdminSetting.Compare(itmEdit.AuthUserSetting.EmpowermentAuthority.IsAdmin, itmMoto.AuthUserSetting.EmpowermentAuthority.IsAdmin)
                'ボックス権限設定
                .EmpowermentAuthorityBoxAdminSetting.Compare(itmEdit.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, itmMoto.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)

                'コピーカスタムパターンの許可不許可
                '-----------------------------------------------------------
                .CopyCustomPatternEnable.Compare(itmEdit.AuthUserSetting.CopyCustomPattern.IsEnable, _
                                     itmMoto.AuthUserSetting.CopyCustomPattern.IsEnable)
                'スキャンカスタムパターンの許可不許可
                '-----------------------------------------------------------
                .ScanCustomPatternEnable.Compare(itmEdit.AuthUserSetting.ScanCustomPattern.IsEnable, _
                                     itmMoto.AuthUserSetting.ScanCustomPattern.IsEnable)

                'コピーカスタムパターン
                '-----------------------------------------------------------
                .CopyCustomPattern.Compare(itmEdit.AuthUserSetting.CopyCustomPattern.CustomPattern, _
                                     itmMoto.AuthUserSetting.CopyCustomPattern.CustomPattern)
                'スキャンカスタムパターン
                '-----------------------------------------------------------
                .ScanCustomPattern.Compare(itmEdit.AuthUserSetting.ScanCustomPattern.CustomPattern, _
                                     itmMoto.AuthUserSetting.ScanCustomPattern.CustomPattern)

                'Copy New Item
                '-----------------------------------------------------------
                .CopyEnabledCheck2.Compare(itmEdit.AuthUserSetting.FunctionLimit.EnableCopy2, _
                                          itmMoto.AuthUserSetting.FunctionLimit.EnableCopy2)
                'Scan New Item
                '-----------------------------------------------------------
                .ScanEnabledCheck2.Compare(itmEdit.AuthUserSetting.FunctionLimit.EnableScan2, _
                                     itmMoto.AuthUserSetting.FunctionLimit.EnableScan2)
                'Fax New Item
                '-----------------------------------------------------------
                .FaxEnabledCheck2.Compare(itmEdit.AuthUserSetting.FunctionLimit.EnableFaxSend2, _
                                     itmMoto.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                'Print New Item
                '-----------------------------------------------------------
                .PrintEnabledCheck2.Compare(itmEdit.AuthUserSetting.FunctionLimit.EnablePrint2, _
                                     itmMoto.AuthUserSetting.FunctionLimit.EnablePrint2)
                'PrintSend New Item
                '-----------------------------------------------------------
                .PrintSendEnabledCheck2.Compare(itmEdit.AuthUserSetting.FunctionLimit.EnablePrintSend2, _
                                     itmMoto.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                ' SynchronizedTrack is the last compared field; SetList has the matching Move for
                ' it.
                .SynchronizedTrackEnable.Compare(itmEdit.AuthUserSetting.IsSynchronizedTrack, _
                                     itmMoto.AuthUserSetting.IsSynchronizedTrack)

            End With
        Next

        ' The icon result is written to the merged record only after all users were compared.
        itmEdit.AuthUserSetting.IconID = strIconId

        Return itmEdit
    End Function

    ''' <summary>
    ''' Returns the device's original user list, which is kept apart from the working DeviceDataVLAN
    ''' list. Every flag decision compares a working user with the entry at the same index in this
    ''' list.
    ''' </summary>
    Private Function GetOriginalCollection() As DataObjectV71.Device.UserAuth.CUserInfoCollection
        Return Me.m_DeviceInfo.DeviceDataB02VLAN.Authentication.UserCollection
    End Function

    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV71.Device.UserAuth.CUserInfo
        ' Indexes past the end return Nothing, which callers read as a user added here: with 10
        ' original users, index 10 gives Nothing.
        If intIndex > Me.GetOriginalCollection.Count - 1 Then
            Return Nothing
        Else
            Return Me.GetOriginalCollection.Item(intIndex)
        End If
    End Function

    ''' <summary>
    ''' Opens FEditVLAN on a copy of one user. The dialog's original is a default record for a user
    ''' in error or one added here, and otherwise a copy of the device's entry at the same index.
    ''' </summary>
    Private Sub SingleEdit()
        Dim objEdit As New User.FEditVLAN(m_ParameterInfo, Me.m_DeviceInfo, True)
        Dim idx As Integer = Me.SelectedObjectIndex(0)
        ' 追加したデータを参照コピーして編集した際のoriginal dataは初期値としている
        Dim objOriginal As DataObjectV71.Device.UserAuth.CUserInfo

        With objEdit
            .TrackInfoCollection = Me.m_DeviceInfo.DeviceDataVLAN.Authentication.TrackCollection.Copy()
            .ListIndex = idx
            .EditUserInfo = Me.GetObject(idx).Copy
            ' The error check comes first, so a user in error gets a default original even when an
            ' entry for it exists in the original list.
            If Me.GetObject(idx).IsError Then
                objOriginal = New DataObjectV71.Device.UserAuth.CUserInfo
                objOriginal.SetDefault()
            Else
                If Me.GetObject(idx).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    objOriginal = New DataObjectV71.Device.UserAuth.CUserInfo
                    objOriginal.SetDefault()
                Else
                    objOriginal = Me.GetOriginalInfo(idx).Copy()
                End If
            End If
            .OriginalUserInfo = objOriginal
            ' UserBoxCount uses the names in the chosen original; for a default original those are
            ' the default record's names, not the edited user's.
            .UserBoxCount = CUser.GetUserBoxCount(objOriginal.AuthUserSetting.UserName, objOriginal.AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, Me.m_ParameterInfo.IsAuthTypeServerVLAN(Me.m_DeviceInfo, False))
            If .ShowDialog() = DialogResult.OK Then
                ' The flag rule is the same as in SetList: past the original list means Appended;
                ' otherwise Registered or Modified by equality.
                If idx + 1 > Me.GetOriginalCollection.Count Then
                    .EditUserInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    If .EditUserInfo.Equals(Me.GetOriginalInfo(idx)) Then
                        .EditUserInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        .EditUserInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If

                ' The dialog's copy replaces the collection entry through the default property
                ' setter.
                Me.GetObject(idx) = .EditUserInfo
                With Me.m_DeviceInfo.DeviceDataVLAN
                    ' The whole working collection is revalidated against the original list with
                    ' AllValidator, rather than this one user with Validator as SetList does; the
                    ' count and all rows are refreshed afterwards.
                    CUser.AllValidator(.Authentication.AuthSetting, Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, False, .Authentication.UserCollection, Me.m_DeviceInfo.DeviceDataB02VLAN.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, Me.m_DeviceInfo.IsMonoMachine)
                End With
                GetDataCount()
                Me.UpDateListView()
            End If
        End With
        ' Buttons, focus and the tree are refreshed even when the dialog was cancelled.
        Me.SetButtonsEnabled()
        objEdit.Dispose()
        Me.lstUser.Focus()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub
#End Region

#Region "データカウンタ"

    '-------------------------------------------------------------------------------
    '　機能：エントリ数を取得する
    '　引数：なし
    '-------------------------------------------------------------------------------
    Private Function GetDataCount() As Integer
        ' CUser.DataCount fills the maximum, entry, empty and default counts through its ByRef
        ' arguments. Entry and empty counts are kept in fields, and myEmptyCount is what
        ' IsDataFull reads; the maximum is used only for the label.
        Dim intMaxCount As Integer
        Dim intDefaultCount As Integer

        CUser.DataCount(Me.m_DeviceInfo.DeviceDataVLAN.Authentication, intMaxCount, Me.myEntryCount, Me.myEmptyCount, intDefaultCount)

        DispEntryCount(Me.myEntryCount, intMaxCount)

        Return Me.myEntryCount
    End Function

    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
        ' The label shows the entry count, the spaced slash, the maximum and the unit captured in
        ' myInit: with 5 entries and a maximum of 100 it begins with 5 / 100.
        Me.lblUserItemCount.Text() = intEntryCount.ToString() & Me.mySpltUnit & intMaxCount.ToString() & Me.myItemUnit
    End Sub

#End Region

#End Region

    '-------------------------------------------------------------------------------
    '　機能：処理関数
    '　引数：なし
    '-------------------------------------------------------------------------------
#Region " プロセス関数 "

#Region "Delete"

    ' Delete another User's Box. 08/09/2005

    Private Function UpdataBoxStatus4DeleteUser(ByVal objUser As DataObjectV71.Device.UserAuth.CUserInfo, ByVal BoxOption As String) As Boolean
        ' Walks DeviceData's user box list and changes each private box created by the user. With
        ' Delete the box is flagged Deleted; with Public it becomes public, loses its creator name
        ' and is flagged Modified. Group boxes and boxes of other users are left alone, any other
        ' BoxOption changes nothing, and the result is True only when at least one box changed.
        Dim increment As Integer
        UpdataBoxStatus4DeleteUser = False
        With Me.m_DeviceInfo.DeviceData.DeviceBox
            For increment = 0 To .UserBoxList.Count - 1
                'グループボックスに関する削除を防ぐコードを追加
                If .UserBoxList(increment).ComInf.BoxAttribute.Attribute <> "Group" Then
                    ' The creator name must match the user name exactly, using String.Equals with
                    ' ordinal, case-sensitive comparison.
                    If .UserBoxList(increment).CreateInf.UserName.Equals(objUser.AuthUserSetting.UserName) Then
                        If .UserBoxList(increment).ComInf.BoxAttribute.Attribute = "Private" Then
                            If BoxOption = "Delete" Then
                                .UserBoxList(increment).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                UpdataBoxStatus4DeleteUser = True
                                Continue For
                            Else
                                If BoxOption = "Public" Then
                                    .UserBoxList(increment).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                    .UserBoxList(increment).ComInf.BoxAttribute.Attribute = "Public"
                                    ' With the creator name cleared, the box no longer matches
                                    ' this user in later passes or in CountOwnerBox.
                                    .UserBoxList(increment).CreateInf.UserName = ""
                                    UpdataBoxStatus4DeleteUser = True
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Deleting runs in three stages: decide how boxes owned by selected users are handled, then
    ''' remove or mark each selected user, then renumber row tags, revalidate the whole collection
    ''' and refresh the display.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim objSearch As New Hashtable
        Dim increment As Integer
        Dim intIndex As Integer
        Dim objDelete As DataObjectV71.Device.UserAuth.CUserInfo
        Dim BoxUpdateFlag As Boolean = False
        Dim CheckDataFlag As Boolean = False
        Dim AuthName As String = String.Empty

        'Added for GroupBox in AddressBook
        For increment = Me.lstUser.SelectedItems.Count - 1 To 0 Step -1
            ' The search stops at the first selected user who owns any box; only in that case is
            ' the box dialog shown instead of the plain yes/no confirmation.
            objDelete = Me.SelectedObject(increment)
            If Me.CountOwnerBox(objDelete.AuthUserSetting.UserName) > 0 Then
                CheckDataFlag = True
                Exit For
            End If
        Next

        If CheckDataFlag Then
            Dim objDialogBoxDelete As New FDialogBoxDelete(Me.m_ParameterInfo, "")
            objDialogBoxDelete.HelpKeyWord = "/data/PSDA_1deviceAuthSetting.html#user"
            objDialogBoxDelete.ParentType = "user"
            If objDialogBoxDelete.ShowDialog = DialogResult.OK Then
                ' BOXDeleteOption chooses between deleting the owner's private boxes and making
                ' them public; UserTrackBoxDeleteON is set on the shared parameters only when
                ' deleting.
                If objDialogBoxDelete.BOXDeleteOption Then
                    AuthName = "Delete"
                    Me.m_ParameterInfo.UserTrackBoxDeleteON = True
                Else
                    AuthName = "Public"
                End If
            Else
                ' Cancelling the box dialog disposes it and leaves all users and boxes unchanged.
                objDialogBoxDelete.Dispose()
                Exit Sub
            End If
            objDialogBoxDelete.Dispose()
        Else
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes Then
                Exit Sub
            End If
        End If

        ' Selected users are handled from last to first. Removing an added user's row and
        ' collection entry then shifts only positions that were already processed, so the tags and
        ' selected positions still to be visited stay valid.
        For increment = Me.lstUser.SelectedItems.Count - 1 To 0 Step -1

            objDelete = Me.SelectedObject(increment)
            ' A user with a non-empty AuthNo other than 0 who owns more than 150 boxes is not
            ' deleted; the name is recorded under that AuthNo for the error message. A user with
            ' exactly 150 boxes is deleted normally, and two such users with the same AuthNo share
            ' one entry.
            If (Not (objDelete.AuthUserSetting.AuthNo Is Nothing)) AndAlso objDelete.AuthUserSetting.AuthNo.Length > 0 AndAlso _
                     Not (objDelete.AuthUserSetting.AuthNo.Equals("0")) AndAlso _
                     Me.CountOwnerBox(objDelete.AuthUserSetting.UserName) > 150 Then

                objSearch(objDelete.AuthUserSetting.AuthNo) = objDelete.AuthUserSetting.UserName
            Else

                With objDelete
                    ' The original entry is looked up at the same collection index as the selected
                    ' user.
                    Dim oldInfo As DataObjectV71.Device.UserAuth.CUserInfo = Me.GetOriginalInfo(Me.SelectedObjectIndex(increment))
                    Dim tempAuthNo As String = .AuthUserSetting.AuthNo
                    ' No original entry means the user was added locally and never sent to the
                    ' device. It is removed outright. Users known to the device instead stay in
                    ' the list, flagged Deleted.
                    If oldInfo Is Nothing Then
                        ' 追加エントリーを削除する場合、
                        ' Entryを削除する
                        Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Remove(objDelete)
                        ' The selected index is read before the row is deselected, because
                        ' deselecting removes it from SelectedIndices and would shift the position
                        ' being read.
                        intIndex = Me.lstUser.SelectedIndices(increment)
                        Me.lstUser.Items(intIndex).Selected = False
                        Me.lstUser.Items(intIndex).Remove()
                    Else
                        .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                        .AuthUserSetting.AuthNo = tempAuthNo
                        ' Without the box dialog AuthName is still empty here, so a user known to
                        ' the device gets Public as its box operation.
                        If AuthName = String.Empty Then
                            AuthName = "Public"
                        End If
                        .AuthUserSetting.BoxOperation = AuthName
                        ' The Or keeps BoxUpdateFlag True once any deleted user had one of its
                        ' boxes changed.
                        BoxUpdateFlag = BoxUpdateFlag Or UpdataBoxStatus4DeleteUser(objDelete, AuthName)
                    End If
                End With
            End If
        Next
        Dim orKey As Object
        Dim damessage As String
        Dim userName As String

        ' Users kept back for owning too many boxes are reported together: with two or more, one
        ' line per user and a closing line; with one, a single message naming that user. Both
        ' messages receive the number 151.
        If objSearch.Count > 0 Then
            damessage = ""
            If objSearch.Count > 1 Then
                For Each orKey In objSearch.Values
                    userName = CStr(orKey)
                    damessage = damessage & String.Format(CResource.GetResource("Message_Error_Users", "", ""), userName) & vbCrLf

                Next orKey
                myMessageBox.ShowErrorMsgJapanese( _
                        damessage & String.Format(CResource.GetResource("Message_Error_TooMachUserslist", "", ""), _
                        151), "")
            Else
                ' With a single entry, the loop just takes that one name.
                For Each orKey In objSearch.Values
                    damessage = CStr(orKey)
                Next orKey
                myMessageBox.ShowErrorMsgJapanese( _
                String.Format(CResource.GetResource("Message_Error_TooMachUserBox", "", ""), _
                 damessage, 151), "")
            End If
        End If

        ' Each row's Tag is reset to its position, as a String, so tags match collection indexes
        ' again after added users were removed. Rows and collection have the same count here,
        ' since each removal took one of each.
        With Me.m_DeviceInfo.DeviceDataVLAN.Authentication
            If .UserCollection.Count > 0 Then
                For increment = 0 To .UserCollection.Count - 1
                    Me.lstUser.Items(increment).Tag = increment.ToString
                Next increment
            End If
        End With

        With Me.m_DeviceInfo.DeviceDataVLAN
            ' The whole working collection is revalidated against the original list after
            ' deletion, as SingleEdit does.
            CUser.AllValidator(.Authentication.AuthSetting, Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, False, _
                       .Authentication.UserCollection, Me.m_DeviceInfo.DeviceDataB02VLAN.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, Me.m_DeviceInfo.IsMonoMachine)
        End With

        Me.GetDataCount()
        Me.UpDateListView()

        Me.SetButtonsEnabled()
        Me.lstUser.Focus()
        ' The delete command is the only one in this class that passes True as the last UpdateTree
        ' argument.
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, True)
    End Sub
#End Region

#Region "Edit"

    ''' <summary>
    ''' Default property that reads or replaces a user in the working collection by collection
    ''' index. Most callers get that index from a row Tag; the counter, paste and card loops use a
    ''' row position, relying on rows being in collection order.
    ''' </summary>
    Friend Default Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV71.Device.UserAuth.CUserInfo
        Get
            Return Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Item(intObjectIndex)
        End Get

        Set(ByVal value As DataObjectV71.Device.UserAuth.CUserInfo)
            Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Item(intObjectIndex) = value
        End Set
    End Property

    Private Function GetObjectIndex(ByVal intListViewItem As System.Windows.Forms.ListViewItem) As Integer
        ' Tag may hold an Integer set by DispListView or a numeric String set by the delete
        ' handler; CType converts both to Integer.
        Return CType(intListViewItem.Tag, Integer)
    End Function

    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV71.Device.UserAuth.CUserInfo
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)

        ' Returns Nothing when there are no rows or no selection, since the index is then -1.
        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return Me.GetObject(intObjectIndex)
        End If
    End Function

    ''' <summary>
    ''' Maps the i-th selected row, in row order, to its user's collection index; -1 when the list
    ''' or the selection is empty.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If Me.lstUser.Items.Count = 0 Then
            Return -1
        End If
        If Me.lstUser.SelectedItems.Count = 0 Then
            Return -1
        End If

        Return Me.GetObjectIndex(Me.lstUser.SelectedItems(intSelectedIndex))
    End Function

    '-------------------------------------------------------------------------------
    '　機能：ボタンの状態を設定する処理
    '       データの状態とＩＦの状態に及ぼす状態より設定する
    '　引数：なし
    '-------------------------------------------------------------------------------
    Public Sub SetButtonsEnabled()
        ' Derives each command's enabled state from the selection and the data. Add needs device
        ' authentication and a free slot; edit, delete and copy need a selected user that exists
        ' and is not marked deleted; paste needs device authentication, users on the clipboard and
        ' a free slot. The column setting command is always enabled.
        Dim objDataExistStatus As CParameterInfo.DataExistStatus
        Dim blnAllEdited As Boolean
        Dim blnDeleted As Boolean
        Dim enumDataEmptyStatus As CParameterInfo.DataEmptyStatus

        enumDataEmptyStatus = Me.GetEmptyUnder()

        Select Case Me.lstUser.SelectedItems.Count
            Case 0
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
                Me.SetEnabledAddButton(Me.IsAuthTypeDevice(True) And Me.IsDataFull())
                Me.SetEnabledCopyButton(False)
            Case 1
                ' The selection status is gathered first; only the all-edited and deleted results
                ' are used below.
                Me.GetSelectedRowStatus(objDataExistStatus, blnAllEdited, blnDeleted)

                Dim userInfo As DataObjectV71.Device.UserAuth.CUserInfo = Me.SelectedObject(0)
                ' With one row, edit, delete and copy are enabled only when its user exists and is
                ' not marked deleted; a row whose user does not exist disables all three.
                If Not (Me.SelectedObject(0) Is Nothing) AndAlso userInfo.IsExist Then
                    Me.SetEnabledEditButton(Not (blnDeleted))
                    Me.SetEnabledDeleteButton(Not (blnDeleted))
                    Me.SetEnabledAddButton(Me.IsAuthTypeDevice(True) And Me.IsDataFull())
                    Me.SetEnabledCopyButton(Not (blnDeleted))
                Else
                    Me.SetEnabledEditButton(False)
                    Me.SetEnabledDeleteButton(False)
                    Me.SetEnabledAddButton(Me.IsAuthTypeDevice(True) And Me.IsDataFull())
                    Me.SetEnabledCopyButton(False)
                End If
            Case Else
                Me.GetSelectedRowStatus(objDataExistStatus, blnAllEdited, blnDeleted)

                ' With several rows, edit also needs every selected user to be an entry, while
                ' delete and copy only need none of them to be marked deleted.
                Me.SetEnabledEditButton(blnAllEdited And Not (blnDeleted))
                Me.SetEnabledDeleteButton(Not (blnDeleted))
                Me.SetEnabledAddButton(Me.IsAuthTypeDevice(True) And Me.IsDataFull())
                Me.SetEnabledCopyButton(Not (blnDeleted))
        End Select

        Me.SetEnabledPasteButton(Me.IsAuthTypeDevice(True) And Me.IsExistCopyData(enumDataEmptyStatus))

        Me.SetEnabledSetDispItemButton(True)

        ' Copy is switched off last when any selected user is in error, overriding whatever state
        ' the cases above set.
        If Me.isSelectedErrorData Then
            Me.SetEnabledCopyButton(False)
        End If
    End Sub

    ''' <summary>
    ''' Maps the free-slot state to DataEmptyStatus: LimitOver when no slot is free, Normal
    ''' otherwise.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        'データに空きが無い
        If Me.IsDataFull() = False Then
            Return CParameterInfo.DataEmptyStatus.LimitOver
        End If

        'データに空きがある
        Return CParameterInfo.DataEmptyStatus.Normal
    End Function

    '選択アイテムの中にエラーデータがあればTrue
    Private Function isSelectedErrorData() As Boolean
        For Each itm As ListViewItem In lstUser.SelectedItems
            ' Both error flags count; the first selected user in either state ends the search.
            Select Case Me.GetObject(GetObjectIndex(itm)).EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError,
                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
        Next
        Return False
    End Function


    '-------------------------------------------------------------------------------
    '　機能：Pasteボタンの状態を取得する処理
    '　引数：objDataEmpty：データの状態
    '-------------------------------------------------------------------------------
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        'クリップボードにデータが無ければ
        If Me.m_ParameterInfo.FDeviceView.ClipBoardCountUser() = 0 Then
            ' An empty user clipboard disables paste. Otherwise only Normal returns True, so a
            ' full list also blocks paste; any other status leaves the Select and returns the
            ' Boolean default, False.
            Return False
        End If

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal : Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver : Return False
        End Select

    End Function

    '-------------------------------------------------------------------------------
    '　機能：ペースト機能にて参照する選択された先頭項目のデータの状態が
    '　　　　適切であればＴｒｕｅを返す
    '　引数：objDataEmpty：選択された先頭項目の状態
    '-------------------------------------------------------------------------------
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' Same mapping as IsExistCopyData without the clipboard check; any other status returns
        ' the default False.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal : Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver : Return False
        End Select
    End Function

    '-------------------------------------------------------------------------------
    '　機能：リストエントリー状態に基づき登録されている場合はtrueを返す
    '　引数：objDataExist：データの状態
    '-------------------------------------------------------------------------------
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' ExistEntryData gives True, NoEntryData gives False, and any other status returns the
        ' default False.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
        End Select
    End Function

    '-------------------------------------------------------------------------------
    '　機能：データの満杯状態を取得する処理
    '　引数：なし
    '-------------------------------------------------------------------------------
    Private Function IsDataFull() As Boolean
        ' True while at least one free slot remains according to the last GetDataCount; False when
        ' myEmptyCount is 0, and only then.
        If Me.myEmptyCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    '-------------------------------------------------------------------------------
    '　機能：指定リストアイテムの状態を取得する処理
    '　引数：objDataExist : データの状態
    '　引数：bolAllEdited : 全てエントリーされているかの状態
    '　引数：bolDeleted   : 指定内に一件でも削除予定した項目があるかの状態
    '-------------------------------------------------------------------------------
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                       ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        ' Counts entry, existing and deleted users among the selected rows. If a selected row has
        ' no user, all outputs are set to their negative state and counting stops. For three rows
        ' with two entries and one deleted, bolAllEdited is False and bolDeleted is True.
        Dim increment As Integer
        Dim intEntryCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intDeleteCount As Integer = 0

        For increment = 0 To Me.lstUser.SelectedItems.Count - 1
            If Me.SelectedObject(increment) Is Nothing Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                bolAllEdited = False
                bolDeleted = False
                Exit Sub
            End If

            With Me.SelectedObject(increment)
                If .IsEntry = True Then
                    intEntryCount += 1
                End If
                If .IsExist = True Then
                    intExistCount += 1
                End If
                If .IsDeleted = True Then
                    intDeleteCount += 1
                End If
            End With

        Next

        ' One existing user in the selection is enough for ExistEntryData.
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

    '-------------------------------------------------------------------------------
    '　機能：編集ボタンの状態を設定する処理
    '　引数：blnEnabled：ボタンの可視、不可視状態
    '-------------------------------------------------------------------------------
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Keeps the edit button, its context menu item and the main window's Modify menu item in
        ' the same state.
        Me.btnEdit_AcsD.Enabled = blnEnabled
        'Add ContextMenu Items 08/09/2005
        Me.ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：削除ボタンの状態を設定する処理
    '　引数：blnEnabled：ボタンの可視、不可視状態
    '-------------------------------------------------------------------------------
    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        ' Keeps the delete button, its context menu item and the main window's Remove menu item in
        ' the same state.
        Me.btnDelete_Acs.Enabled = blnEnabled
        'Add ContextMenu Items 08/09/2005
        Me.ctmRemove.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：追加ボタンの状態を設定する処理
    '　引数：blnEnabled：ボタンの可視、不可視状態
    '-------------------------------------------------------------------------------
    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        ' Keeps the add button, its context menu item and the main window's Add menu item in the
        ' same state.
        Me.btnAdd_AcsD.Enabled = blnEnabled
        'Add ContextMenu Item 08/09/2005
        Me.ctmAppend.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：表示項目設定ボタンの状態を設定する処理
    '　引数：blnEnabled：ボタンの可視、不可視状態
    '-------------------------------------------------------------------------------
    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        ' Keeps the column setting button, its context menu item and the main window's menu item
        ' in the same state.
        Me.btnListColumnSetting_AcsD.Enabled = blnEnabled
        'Add ContextMenu Item 08/09/2005
        Me.ctmListColumnSetting.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：表示項目設定ボタンの状態を設定する処理
    '　引数：bEnabled：ボタンの可視、不可視状態
    '-------------------------------------------------------------------------------
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ' Copy has no form button, so only the context menu item and the main window's menu item
        ' change.
        Me.ctmCopy.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ペーストボタン(ペースト機能無き場合)の状態を設定する処理
    '　引数：bEnabled：ボタンの可視、不可視状態
    '-------------------------------------------------------------------------------
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ' Paste also has no form button; only the context menu item and the main window's menu
        ' item change.
        Me.ctmPaste.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    Private Sub lstUser_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Refreshes the commands after a keyboard selection change.
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Refreshes the commands after a mouse selection change.
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PerformClick raises Click only when the button can be selected, so a double-click
        ' follows the edit button's enabled state and then the same selection-count checks.
        Me.btnEdit_AcsD.PerformClick()
    End Sub

#End Region

#Region "Counter clear"
    ' Summary of Culture "Counter Clear" execution method
    Public Sub ClearCounterProcess()
        ' Needs at least one user. The target is the selection when rows are selected and all
        ' users otherwise, and the limit counts for that target are written into the shared result
        ' object before FCounterClear opens with it.
        If Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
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

        Dim objCounterClear As New User.FCounterClear(Me.m_ParameterInfo, Me.m_DeviceInfo, myResultCounterLimitSetting)
        Dim increment As Integer

        If objCounterClear.ShowDialog() = DialogResult.OK Then
            ' The target is read again from the result object after the dialog, which was given
            ' that object. Each affected user is updated and only its row is redrawn.
            Select Case myResultCounterLimitSetting.Target
                Case CResultCounterLimitSetting.TargetType.SelectedItem
                    For increment = 0 To Me.lstUser.SelectedItems.Count - 1
                        myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.SelectedObject(increment))
                        DispListViewItem(Me.lstUser.SelectedItems.Item(increment))
                    Next

                Case CResultCounterLimitSetting.TargetType.AllItem
                    For increment = 0 To Me.lstUser.Items.Count - 1
                        ' For all users the row position is used as the collection index, which
                        ' holds because rows follow collection order.
                        myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.GetObject(increment))
                        DispListViewItem(Me.lstUser.Items(increment))
                    Next
            End Select
        End If

        Me.SetButtonsEnabled()

        objCounterClear.Dispose()
        objCounterClear = Nothing

        Me.lstUser.Focus()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)

    End Sub

#End Region

#Region "Counter limit setting"
    ' Summary of Culture "Counter Limit" execution method
    Public Sub CounterLimitSettingProcess()
        ' Same flow as ClearCounterProcess but with FCounterLimit; the UserAndTrack setting is
        ' also passed when each user's limits are updated.
        If Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        With myResultCounterLimitSetting
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)

        End With

        Dim objCounterLimit As New User.FCounterLimit(Me.m_ParameterInfo, Me.m_DeviceInfo, myResultCounterLimitSetting)
        Dim increment As Integer

        If objCounterLimit.ShowDialog() = DialogResult.OK Then
            Select Case myResultCounterLimitSetting.Target
                Case CResultCounterLimitSetting.TargetType.SelectedItem
                    For increment = 0 To Me.lstUser.SelectedItems.Count - 1
                        ' Each selected user is updated and its row redrawn in place, so the limit
                        ' columns show the new values at once.
                        myResultCounterLimitSetting.UpdateLimitSettingUser(Me.SelectedObject(increment), _
                                                                              Me.m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.UserAndTrack)
                        DispListViewItem(Me.lstUser.SelectedItems.Item(increment))
                    Next

                Case CResultCounterLimitSetting.TargetType.AllItem
                    For increment = 0 To Me.lstUser.Items.Count - 1
                        myResultCounterLimitSetting.UpdateLimitSettingUser(Me.GetObject(increment), _
                                                                              Me.m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.UserAndTrack)
                        DispListViewItem(Me.lstUser.Items(increment))
                    Next
            End Select
        End If
        Me.SetButtonsEnabled()

        objCounterLimit.Dispose()
        objCounterLimit = Nothing

        Me.lstUser.Focus()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' Counts users whose total, color and B/W limits are on within the target, and sets
    ''' intDataCount to the number of target users. For 4 selected users with 2 total limits and 1
    ''' color limit it gives 2, 1, 0 and 4.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                             ByRef intTotalLimitOnCount As Integer, ByRef intColorLimitOnCount As Integer, ByRef intBwLimitOnCount As Integer, ByRef intDataCount As Integer)
        Dim increment As Integer
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0

        Select Case objTargetType

            Case CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = Me.lstUser.SelectedItems.Count

                For increment = 0 To Me.lstUser.SelectedItems.Count - 1
                    With Me.SelectedObject(increment).AuthUserSetting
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

            Case CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = Me.lstUser.Items.Count

                For increment = 0 To Me.lstUser.Items.Count - 1
                    With Me.GetObject(increment).AuthUserSetting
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
#End Region

#Region "メニュー"

    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Context menu items forward to the buttons through PerformClick, so they run the same
        ' code and follow the same enabled state.
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
        Me.btnListColumnSetting_AcsD.PerformClick()
    End Sub

    Private Sub ctmAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
        Me.btnAdd_AcsD.PerformClick()
    End Sub

#End Region

#Region "Paste"

    ''' <summary>
    ''' Pastes clipboard users by filling rows whose user does not exist, from the first selected
    ''' row downward, and appending the rest while the maximum allows. Overwritten users keep the
    ''' row's AuthNo and are flagged Modified; appended ones get a new number and Appended. Every
    ''' pasted user is validated.
    ''' </summary>
    Public Sub PasteProcess()
        Dim objPasteCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection
        Dim increment As Integer
        Dim intFirstListIndex As Integer
        Dim intThanCount As Integer
        Dim intPasteObjectIndex As Integer
        Dim strNo As String

        Dim intResetIndex As Integer
        Dim editFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
        Dim intSerialNo As Integer
        Dim intPasteCount As Integer
        Dim intEmptyCount As Integer
        Dim strAddAddressBook As String = ""

        objPasteCollection = CUser.GetPasteEnableDataVLAN(Me.m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, _
                                                          Me.m_ParameterInfo.FDeviceView.ClipBoardPasteUser, Me.m_DeviceInfo, Me.m_DeviceManagementInfo)

        ' GetPasteEnableDataVLAN may return fewer users than the clipboard holds; the user is then
        ' asked whether to go on, and No cancels. When the counts match, no question is asked.
        If objPasteCollection.Count = Me.m_ParameterInfo.FDeviceView.ClipBoardCountUser Then
        ElseIf myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        If objPasteCollection.Count = 0 Then
            Exit Sub
        End If

        If Me.lstUser.SelectedItems.Count = 0 Then
            ' Without a selection the search starts past the last row, so nothing is overwritten
            ' and every pasted user is appended.
            intFirstListIndex = Me.lstUser.Items.Count
        Else
            intFirstListIndex = Me.lstUser.SelectedIndices(0)
        End If

        '削除対象になった時undo処理の為消去しない
        strNo = ""

        ' The array has one more slot than there are selected rows; slot 0 stays at zero and
        ' selected row indexes are stored from slot 1 to restore the selection after the rebuild.
        ' These indexes stay valid because paste only adds rows at the end.
        Dim selectedIndices(Me.lstUser.SelectedItems.Count) As Integer
        If Me.lstUser.SelectedItems.Count > 0 Then
            For increment = 0 To Me.lstUser.SelectedItems.Count - 1
                selectedIndices(increment + 1) = Me.lstUser.SelectedIndices(increment)
            Next
        End If
        ' DataCount puts the maximum in intSerialNo and the current entries in intPasteCount. Each
        ' append raises intPasteCount, and the loop ends once it reaches the maximum: with a
        ' maximum of 100, 98 entries and five users to append, two are added.
        CUser.DataCount(Me.m_DeviceInfo.DeviceDataVLAN.Authentication, intSerialNo, intPasteCount, intEmptyCount, intThanCount)

        For increment = 0 To objPasteCollection.Count - 1
            ' The row index found is used directly as the collection index below, which holds
            ' because rows follow collection order.
            intPasteObjectIndex = SearchPasteItemByList(intFirstListIndex)

            With Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection
                If intPasteObjectIndex < 0 Then
                    If (intPasteCount >= intSerialNo) Then
                        Exit For
                    End If
                    .Add(objPasteCollection.Item(increment).Copy)
                    intPasteCount += 1

                    intResetIndex = .Count - 1
                    ' An appended user's AuthNo is the collection count after adding, as text:
                    ' with 10 users, the new one gets 11.
                    strNo = CStr(Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Count)
                    ' @@@ Add Setting of Add report of output process 08/09/2005
                    editFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    intResetIndex = intPasteObjectIndex
                    ' An overwritten slot keeps the AuthNo of the user it replaces, and the pasted
                    ' copy's own number is discarded.
                    strNo = .Item(intResetIndex).AuthUserSetting.AuthNo
                    '' @@@ Add Setting of Edit report of output process 08/09/2005 
                    editFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified

                    .Item(intResetIndex) = objPasteCollection.Item(increment).Copy
                End If

                With .Item(intResetIndex)
                    .AuthUserSetting.AuthNo = strNo
                    .EditFlag = editFlag
                    ' A pasted user starts without a pending counter clear, whatever the copied
                    ' user had.
                    .IsExecuteCounterClear = False
                End With
                ' Each pasted user is validated against the whole working collection at its index;
                ' a failure replaces the flag just set with OnError.
                If Not CUser.Validator(.Item(intResetIndex), Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, Me.m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting, intResetIndex, _
                    Me.m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection, _
                    Me.m_DeviceInfo.DeviceDataVLAN.Authentication.TrackCollection, False, strAddAddressBook, Me.m_DeviceInfo.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                    .Item(intResetIndex).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                End If
                ' After an append the start is kept, since no empty row remains from there on.
                ' The list view is not redrawn inside this loop, so appended users are never
                ' candidates for overwriting.
                If intPasteObjectIndex >= 0 Then intFirstListIndex = intPasteObjectIndex + 1
            End With

        Next

        ' The rows are rebuilt once after all users are pasted, then the earlier selection is
        ' restored by index.
        Me.DispListView()
        Me.lstUser.SelectedItems.Clear()
        If UBound(selectedIndices) > 0 Then
            For increment = 1 To UBound(selectedIndices)
                Me.lstUser.Items(selectedIndices(increment)).Selected = True
            Next increment
        End If

        Me.GetDataCount()
        Me.SetButtonsEnabled()
        Me.lstUser.Focus()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Returns the first row at or after intFirstListIndex whose user does not exist, or -1 when
    ''' the start is past the end or no such row remains. For rows 0 to 5 with rows 2 and 4 empty
    ''' and a start of 3, it returns 4.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim increment As Integer
        Dim intObjectIndex As Integer = -1

        If intFirstListIndex > Me.lstUser.Items.Count - 1 Then
            Return intObjectIndex
        End If

        For increment = intFirstListIndex To Me.lstUser.Items.Count - 1
            If Me.GetObject(GetObjectIndex(Me.lstUser.Items(increment))).IsExist <> True Then
                intObjectIndex = increment
                Exit For
            End If
        Next

        Return intObjectIndex

    End Function

#End Region

#Region "Copy"

    ''' <summary>
    ''' Sends copies of the selected entry users to the user clipboard with their track ID and name
    ''' cleared. Users that are not entries are skipped, and objCopy is handed to ClipBoardCopyUser
    ''' even when none qualified.
    ''' </summary>
    Public Sub CopyProcess()
        Dim increment As Integer
        Dim objInfo As DataObjectV71.Device.UserAuth.CUserInfo
        Dim objCopy As New DataObjectV71.Device.UserAuth.CUserInfoCollection

        For increment = 0 To Me.lstUser.SelectedItems.Count - 1
            objInfo = Me.SelectedObject(increment).Copy

            If objInfo.IsEntry Then

                '@@@ Clear Track Information of Refer from Copied User. 08/09/2005
                objInfo.AuthUserSetting.TrackID = ""
                objInfo.AuthUserSetting.TrackName = ""

                ' updateForReffer runs over the whole collection built so far after each add, not
                ' once after the loop.
                objCopy.Add(objInfo)
                '参照グループの登録を追加
                CUser.updateForReffer(objCopy, Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)

            End If
        Next

        Me.m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objCopy)
        ' Buttons are refreshed so paste can become enabled now that the clipboard holds users.
        Me.SetButtonsEnabled()
    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        Me.CopyProcess()
    End Sub

#End Region

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        Me.PasteProcess()
    End Sub

    ''' <summary>
    ''' True when IsAuthTypeServerVLAN returns False. The parameter only chooses the second argument
    ''' passed to it: the default True passes False, and False passes True.
    ''' </summary>
    Private Function IsAuthTypeDevice(Optional ByVal blnIncludeDeviceAndServer As Boolean = True) As Boolean
        If blnIncludeDeviceAndServer Then
            Return Not (Me.m_ParameterInfo.IsAuthTypeServerVLAN(Me.m_DeviceInfo, False))
        Else
            Return Not (Me.m_ParameterInfo.IsAuthTypeServerVLAN(Me.m_DeviceInfo, True))
        End If
    End Function


    Private Sub btnICCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnICCard.Click
        Me.CardIdSerialRead()
    End Sub

    ''' <summary>
    ''' Reads IC card IDs for all listed users in one dialog. It returns early unless card
    ''' authentication is on in the original settings and the reader reports IsInstalled. It then
    ''' gives the dialog parallel lists of AuthNo, user name, card ID and an empty card type for
    ''' each row, and on OK writes changed card data back to the users.
    ''' </summary>
    Public Sub CardIdSerialRead()

        ' ユーザー認証オプションチェック    (V3.1.1追加 2010.02.02)
        If Not m_DeviceInfo.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
            Return
        End If

        Dim fIsCardSerialRead As New bt.Library.UserAuth.GUI.FICCardSerialRead()
        fIsCardSerialRead.SetHelpProvider(m_ParameterInfo.HelpFolderPath)
        If Not fIsCardSerialRead.IsInstalled Then
            fIsCardSerialRead.Dispose()
            Return
        End If
        Dim NoList As New System.Collections.Specialized.StringCollection
        Dim UserNameList As New System.Collections.Specialized.StringCollection
        Dim CardIDList As New System.Collections.Specialized.StringCollection
        Dim CardTypeList As New System.Collections.Specialized.StringCollection

        Dim Info As DataObjectV71.Device.UserAuth.CUserInfo

        ' The lists are filled in row order, so a list position equals the row's Index when the
        ' results are read back.
        For Each itm As ListViewItem In lstUser.Items
            Info = Me.GetObject(GetObjectIndex(itm))
            NoList.Add(Info.AuthUserSetting.AuthNo)
            UserNameList.Add(Info.AuthUserSetting.UserName)
            CardIDList.Add(Info.UserAuthData.AuthData)
            CardTypeList.Add("")
        Next

        fIsCardSerialRead.AuthNoList = NoList
        fIsCardSerialRead.UserNameList = UserNameList
        fIsCardSerialRead.CardTypeList = CardTypeList
        fIsCardSerialRead.CardIDList = CardIDList

        ' The private card driver data comes from the original device settings, not from the
        ' working copy.
        fIsCardSerialRead.PrivateCardSetting = m_DeviceInfo.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData


        Dim dlgResult As Windows.Forms.DialogResult = fIsCardSerialRead.ShowDialog(Me)
        ' The dialog is disposed before the lists are read; the lists themselves were created by
        ' this method.
        fIsCardSerialRead.Dispose()
        ' Any result other than OK leaves every user unchanged.
        If dlgResult <> Windows.Forms.DialogResult.OK Then Return

        Dim OldInfo As DataObjectV71.Device.UserAuth.CUserInfo
        Dim NewCardID As String, NewCardType As String

        For Each itm As ListViewItem In lstUser.Items
            Info = Me.GetObject(GetObjectIndex(itm))
            OldInfo = Me.GetOriginalInfo(GetObjectIndex(itm))
            ' Results are read back by row from the same lists handed to the dialog.
            NewCardID = CardIDList(itm.Index)
            NewCardType = CardTypeList(itm.Index)
            ' The new card ID is compared with the device's original data, not the working copy.
            ' The card ID, type and auth method are written when there is no original or they
            ' differ from it.
            If OldInfo Is Nothing OrElse Not NewCardID.Equals(OldInfo.UserAuthData.AuthData) Then
                Info.UserAuthData.AuthData = NewCardID
                Info.UserAuthData.CardType = NewCardType
                ' The authentication method from the original settings is set together with the
                ' new card ID and card type.
                Info.UserAuthData.DeviceAuthMethod = m_DeviceInfo.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

                ' Only users that have an original entry and now differ from it become Modified;
                ' users added here keep their flag.
                If OldInfo IsNot Nothing AndAlso Not OldInfo.Equals(Info) Then
                    Info.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
                Me.GetObject(GetObjectIndex(itm)) = Info
            End If
        Next
        ' Rows are rewritten in place because only user data changed, not the number of users.
        Me.UpDateListView()
        Me.SetButtonsEnabled()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)

    End Sub

    ' Get the number "CObject" box names are given. 08/09/2005
    Private Function CountOwnerBox(ByVal sUserName As String) As Integer
        ' Counts the boxes in DeviceData's box list that ItemByOwner returns for the name; a
        ' Nothing or empty name and a Nothing result both give 0.
        If sUserName Is Nothing OrElse sUserName.Length = 0 Then
            Return 0
        End If

        Dim Boxes As DataObjectV71.Device.Box.CUserBoxList = Nothing

        Boxes = Me.m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByOwner(sUserName)
        If Boxes Is Nothing Then
            Return 0
        End If
        Return Boxes.Count
    End Function
#End Region

End Class
End Namespace
