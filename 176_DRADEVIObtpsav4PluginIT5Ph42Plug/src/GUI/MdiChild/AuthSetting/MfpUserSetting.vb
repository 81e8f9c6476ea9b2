' Shows and edits the device's user list in a ListView. Each row is built from one entry of
' m_DeviceInfo.DeviceData.Authentication.UserCollection, and the row's Tag holds that entry's
' index, which GetObject, SelectedObject and SearchPasteItemByList use to map rows back to users.
' Add, single and multiple edit, delete, paste, counter clear, counter limit and card reading all
' change that collection. They then set each touched user's EditFlag by comparing it with the
' entry at the same index in DeviceDataB02's user collection, which serves as the original. Most
' operations end by redrawing rows with DispListView or UpDateListView, refreshing the count label
' through GetDataCount and the buttons through SetButtonsEnabled, then calling
' m_ParameterInfo.UpdateTree. SetButtonsEnabled reads myEmptyCount, which only GetDataCount
' updates, so the add and paste buttons follow the last count taken.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.User
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.User.Template
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility

Namespace GUI.MdiChild.AuthSetting
Partial Public Class MfpUserSetting
    Inherits AbstractMfpView

    ''' <summary>
    ''' Shows error, yes/no and resource-keyed messages with the title from m_ParameterInfo; it is
    ''' created in myInit, so it is Nothing until the constructor has run that method.
    ''' </summary>
    Private myMessageBox As CMessageBox
    '--- 戻り値を格納するフィールド ---
    Private myItemUnit As String
    ''' <summary>
    ''' Separator placed between the entry count and the maximum in the count label; it is built
    ''' once in myInit together with myItemUnit and reused by DispEntryCount.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Number of free user slots as reported by CUser.DataCount and refreshed only in GetDataCount;
    ''' IsDataFull and GetEmptyUnder read it, so a stale value leaves the add and paste commands in
    ''' their old state.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Number of registered users as reported by CUser.DataCount; GetDataCount writes it, shows it
    ''' in the count label and returns it.
    ''' </summary>
    Private myEntryCount As Integer
    '--- 処理種類毎に必要となる項目設定状況 ---
    Private myResultCounterLimitSetting As CResultCounterLimitSetting

    ''' <summary>
    ''' myInit must run after InitializeComponent because it reads designer controls such as
    ''' lblUserItemCount and lstUser and attaches handlers to lstUser.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo _
            , ByVal _DeviceInfo As CDevice _
            , ByVal _ParameterInfo As CParameterInfo)

        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' メモ このコンストラクタには、デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼出しの後で初期化を追加します。

        '初期化
        Call myInit()
    End Sub

    '------------------------------------------------------------------------
    ' 機能： メンバー初期化処理
    '
    ' 備考： 
    '------------------------------------------------------------------------
    Private Sub myInit()

        'For IDM_PS_40_02
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        ' Shared by ClearCounterProcess and CounterLimitSettingProcess, which fill in its target
        ' and counts before handing it to their dialogs; the monochrome flag is set once here from
        ' the device.
        myResultCounterLimitSetting = New CResultCounterLimitSetting
        myResultCounterLimitSetting.IsMonochrom = m_DeviceInfo.IsMonoMachine

        '表示文字の設定
        Call CFormUtility.SetControlStyle(Me, ToolTip1)
        Call CFormUtility.SetResourceContext(Me, EditContextMenuUser)

        ' Sets the font, context menu and icons, then the column titles from
        ' m_ParameterInfo.UserListColumn; DispListView later adds subitems in the same column
        ' order, so both must read the same column collection.
        Call InitListView()

        '件数表示に使用する単位
        myItemUnit = Space(1) + lblUserItemCount.Text
        '件数表示に使用する記号
        mySpltUnit = Space(1) + "/" + Space(1)

        ' These handlers are attached in code rather than with Handles. Key and mouse releases
        ' refresh the button states after any change of selection, and double-click is routed
        ' through the edit button.
        AddHandler lstUser.MouseUp, AddressOf lstUser_MouseUp
        AddHandler lstUser.KeyUp, AddressOf lstUser_KeyUp
        AddHandler lstUser.DoubleClick, AddressOf lstUser_DoubleClick

        'For IDM_Stop6
        btnICCard.Text = "ICカード情報連続読込み"
    End Sub
    '************************************************************************
    ' 機能: リストビューのスタイル設定
    '
    ' 引数:
    '   なし
    ' 戻り値:
    '   なし
    '
    ' 機能説明:
    '   リストビューのスタイルを設定する
    '
    ' 備考:
    '************************************************************************
    Private Sub InitListView()
        '表示フォントの設定
        Call CFormUtility.SetListViewStyle(lstUser, EditContextMenuUser, ctlIconList.Items, True)
        '列のタイトル文字設定
        Call CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
    End Sub

    ''' <summary>
    ''' 表示
    ''' </summary>
    ''' <param name="objUserInfo"></param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objUserInfo As CUserInfo) As Boolean
        ' Every user is shown. DispListView numbers Tags only for users that pass this check, so a
        ' Tag equals the collection index only while this returns True for all users.
        Return True
    End Function

    ''' <summary>
    ''' データ番号
    ''' </summary>
    ''' <param name="objUserInfo"></param>
    ''' <param name="intItemNo"></param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objUserInfo As CUserInfo, ByVal intItemNo As Integer) As String
        ' Maps a column item number, as stored in UserListColumn.ItemNo, to the text shown for one
        ' user. Most cases pass a setting to a CParameterInfo formatter, and a number without a
        ' case returns an empty string, so that column stays blank.
        With objUserInfo
            Select Case intItemNo
                Case 0 '状態
                    '状態設定
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                ' IsAuthTypeDevice(False) is the negation of IsAuthTypeServer with its flag set to
                ' True; then only the name is shown. Otherwise a non-empty server name is
                ' appended, so UserName "user1" with ServerName "srv" shows "user1 - srv", and
                ' with an empty server it shows just "user1".
                Case 1 'ユーザ名   
                    'ユーザ認証(端末認証)時はユーザ名のみ表示とする 
                    If IsAuthTypeDevice(False) Then
                        Return .AuthUserSetting.UserName
                    Else
                        If .AuthUserSetting.ServerName <> "" Then
                            Return .AuthUserSetting.UserName + " - " + .AuthUserSetting.ServerName
                        Else
                            Return .AuthUserSetting.UserName
                        End If
                    End If
                Case 2 'メールアドレス 
                    Return .AuthUserSetting.Address
                Case 3 'プリンタージョブ
                    'プリンターの許可設定の取得
                    Return m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting)
                Case 4 'コピー  
                    'コピーの機能設定
                    Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableCopy2)
                Case 5 'スキャン
                    'スキャンの機能設定
                    Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableScan2)
                Case 6 'Fax
                    'Faxの機能設定
                    Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                Case 7 'ボックス
                    'ボックスの機能設定
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableBox)
                Case 8 'プリント
                    'プリントの機能設定
                    Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnablePrint2)
                Case 9 '転送
                    Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnablePrintSend2)
                ' The counter passed with each limit comes from AuthCounter: the monochrome flag
                ' chooses the total counter, and the UserAndTrack setting chooses the color and
                ' black-and-white counters.
                Case 10 '合計(制限)  
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn _
                                                           , .AuthUserSetting.TotalPrint.Limit _
                                                           , .AuthCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))
                Case 11
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn _
                                                           , .AuthUserSetting.ColorPrint.Limit _
                                                           , .AuthCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 12
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn _
                                                           , .AuthUserSetting.BwPrint.Limit _
                                                           , .AuthCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 14
                    Return m_ParameterInfo.GetBoxLimit(.AuthUserSetting.BoxNumberLimit.IsLimitOn _
                                                       , .AuthUserSetting.BoxNumberLimit.Limit)

                Case 15
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                Case 16
                    Return m_ParameterInfo.GetAddressManualInputFunctionEnabled(.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                Case 17
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)

                Case 18
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)

                Case 19
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)

                Case 20
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFileUpload)

                Case 21
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFileDownload)

                Case 22
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableUsbRead)

                Case 23
                    ' AccountStop is compared as a string. The exact value "On" is shown through
                    ' m_ParameterInfo's default indexer, and any other value goes through
                    ' AccountNonStop.
                    If .AuthUserSetting.AccountStop = "On" Then
                        Return m_ParameterInfo("On")
                    Else
                        Return m_ParameterInfo.AccountNonStop(.AuthUserSetting.AccountStop)
                    End If
                ' The box count is taken from DeviceDataB02's user box list, the same data object
                ' GetOriginalCollection reads. The user name, server name and
                ' server-authentication flag are passed to CUser.GetUserBoxCount.
                Case 13
                    Return CUser.GetUserBoxCount(.AuthUserSetting.UserName, .AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False)).ToString 'count

                ' Case order does not matter in Select Case; item 13 is placed after 23 but is
                ' matched like any other.
                Case Else
                    Return ""
            End Select
        End With
    End Function

    ''' <summary>
    ''' ユーザーリストの表示
    ''' </summary>
    Public Sub DispListView()

        Dim J As Integer
        Dim I As Integer = 0

        ' Every row is rebuilt from the user collection, so the previous selection is lost;
        ' callers that need a particular selection, such as add and paste, set it again
        ' afterwards.
        Me.Cursor = Cursors.WaitCursor

        With lstUser
            .BeginUpdate()
            .SelectedIndices.Clear()
            .Items.Clear()
            ' The sorter is removed before adding so rows stay in collection order, which keeps
            ' row position, Tag and collection index equal.
            .ListViewItemSorter = Nothing

            For Each objUserInfo As CUserInfo In m_DeviceInfo.DeviceData.Authentication.UserCollection
                If IsView(objUserInfo) Then
                    ' Column 0 always holds the status text from item 0, together with the user's
                    ' icon. Only columns from index 1 that are marked visible get a subitem, in
                    ' the order of UserListColumn.
                    Dim objListItem As ListViewItem = .Items.Add(GetItemData(objUserInfo, 0), UCtlIconListAuth.GetImageIndex(objUserInfo))
                    For J = 1 To m_ParameterInfo.UserListColumn.Count - 1
                        If m_ParameterInfo.UserListColumn.Item(J).ColumnVisible Then
                            objListItem.SubItems.Add(GetItemData(objUserInfo, m_ParameterInfo.UserListColumn.Item(J).ItemNo))
                        End If
                    Next
                    objListItem.Tag = I
                    objListItem = Nothing
                    I += 1
                End If
            Next
            Call .EndUpdate()
            ' The clear above leaves nothing selected, so the first row becomes the selection
            ' whenever the list has rows. An empty list stays unselected, and SetButtonsEnabled
            ' then takes its zero-selection branch.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With

        'ボタンの有効無効の設定
        Call SetButtonsEnabled()

        'データ件数の取得と表示
        Call GetDataCount()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rewrites the text and icon of the existing rows in place without adding or removing any, so
    ''' it is only correct while the rows still match the collection one to one, as after edits,
    ''' counter changes or card reads.
    ''' </summary>
    Private Sub UpDateListView()
        For Each objItem As ListViewItem In lstUser.Items
            DispListViewItem(objItem)
        Next
    End Sub

    ''' <summary>
    ''' Recomputes one row from the user its Tag points at. intColIndex advances only on visible
    ''' columns, mirroring how DispListView added subitems. If the visible columns changed after the
    ''' row was built, SubItems.Item would be out of range, which is why the column dialog rebuilds
    ''' the rows with DispListView.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim objUserInfo As CUserInfo = GetObject(GetObjectIndex(objListViewItem))
        Dim i As Integer
        Dim intColIndex As Integer

        objListViewItem.ImageIndex = UCtlIconListAuth.GetImageIndex(objUserInfo)
        With objListViewItem.SubItems
            intColIndex = 0
            .Item(intColIndex).Text = GetItemData(objUserInfo, 0)
            For i = 1 To m_ParameterInfo.UserListColumn.Count - 1
                If m_ParameterInfo.UserListColumn.Item(i).ColumnVisible Then
                    intColIndex += 1
                    .Item(intColIndex).Text = GetItemData(objUserInfo, m_ParameterInfo.UserListColumn.Item(i).ItemNo)
                End If
            Next
        End With

    End Sub

    Private Sub MfpUserSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' The count is read first so that myEmptyCount is set before DispListView calls
    ''' SetButtonsEnabled, which reads it to enable add and paste; DispListView itself counts only
    ''' after setting the buttons.
    ''' </summary>
    Private Sub MfpUserSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDataCount()
        Call DispListView()
    End Sub

    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        Dim objItemSetting As Common.FListColumnSetting
        Dim objResult As DialogResult
        objItemSetting = New Common.FListColumnSetting( _
                                    m_ParameterInfo.UserListColumn _
                                    , m_ParameterInfo.HelpFolderPath)
        ' On OK the new column collection replaces the old one, the ListView columns and widths
        ' are reset, and the rows are fully rebuilt, because existing rows hold subitems for the
        ' old columns. Any exception shows its message, and the dialog is disposed in Finally in
        ' every case.
        Try
            With objItemSetting
                objResult = .ShowDialog()
                If objResult = DialogResult.OK Then
                    m_ParameterInfo.UserListColumn = .ListColumnCollection
                    CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
                    CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserListColumn, lstUser)
                    Call DispListView()
                    Call m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If
            End With
        Catch ex As System.Exception
            myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
        Finally
            objItemSetting.Dispose()
            objItemSetting = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 追加ボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click

        '--- 保持済みものをセット
        Dim objTemplate As v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate
        Dim objUserInfo As CUserInfo = Nothing
        Dim intLastIndex As Integer
        Dim isMonochrom As Boolean = m_DeviceInfo.IsMonoMachine
        Dim appOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption = CParameterInfo.GetAppOption

        ' When the template is set to apply automatically, its default V50 template is converted
        ' straight into a new user. Otherwise the template chooser decides, and cancelling it
        ' leaves objUserInfo as Nothing, so no user is added.
        If (objTemplate.UserTemplateAutoApply) Then
            ' ConvertItem receives the stored V50 template, the still-empty user, the app options
            ' and the monochrome flag, and its result becomes the user handed to the editor.
            objUserInfo = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.UserAuth.CUser.ConvertItem(objTemplate.UserTemplateListV50(objTemplate.UserTemplateListV50.DefaultIndex).Template, objUserInfo, appOption, isMonochrom)
        Else

            '--- テンプレート選択画面出力 GUI.Setting.Authentication.User.Templateパッケージの「クラスFList」---
            Dim Template As New Template.FList(m_ParameterInfo, m_DeviceInfo, True)
            If Template.ShowDialog() = DialogResult.OK Then
                objUserInfo = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.UserAuth.CUser.ConvertItem(Template.SelectedTemplateV50.Template, objUserInfo, appOption, isMonochrom)
            End If
            Template.Dispose()
            Template = Nothing
        End If

        If Not objUserInfo Is Nothing Then
            ' On a monochrome device the color and black-and-white print limits are reset to their
            ' defaults, so values from a template do not carry over.
            If isMonochrom = True Then
                objUserInfo.AuthUserSetting.BwPrint.SetDefault()
                objUserInfo.AuthUserSetting.ColorPrint.SetDefault()
            End If
            CUser.InitReferGroupList(objUserInfo)

            ' The edit and original users are both taken from the same new user. ListIndex is the
            ' current row count, which is the index the new user will take, and a new user starts
            ' with a box count of 0.
            Dim objAdd As New FEdit(m_ParameterInfo, m_DeviceInfo, True)

            ' IsDisplayValue is cleared before the copies are made and is set again only on the
            ' user stored after OK.
            objUserInfo.IsDisplayValue = False
            With objAdd

                .ListIndex = lstUser.Items.Count
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
                .EditUserInfo = objUserInfo.Copy
                .OriginalUserInfo = objUserInfo.Copy
                .UserBoxCount = 0

                If .ShowDialog() = DialogResult.OK Then
                    .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended

                    .EditUserInfo.IsDisplayValue = True

                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)

                    ' The count is refreshed before DispListView so that the button update it
                    ' performs sees the free-slot count that includes the new user.
                    intLastIndex = GetDataCount()
                    DispListView()
                    ' DispListView selected the first row; clearing that selection first leaves
                    ' only the new last row selected.
                    Call ClearSelectedRow()
                    ' Selects the last row, which is the appended user because rows follow
                    ' collection order.
                    lstUser.Items(lstUser.Items.Count - 1).Selected = True
                    ' The buttons are computed again because DispListView computed them for the
                    ' first row, not for the new one.
                    Call SetButtonsEnabled()

                    Call m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If

            End With

            objAdd.Dispose()
        End If

        ' Focus returns to the list whether the user was added, cancelled, or no template was
        ' chosen.
        lstUser.Focus()
    End Sub

    ''' <summary>
    ''' Sets Selected to False on each currently selected row, so the list ends with no selection
    ''' before a new row is selected.
    ''' </summary>
    Private Sub ClearSelectedRow()

        For Each objItem As ListViewItem In lstUser.SelectedItems
            objItem.Selected = False
        Next

    End Sub

    '------------------------------------------------
    '   修正ボタン
    '------------------------------------------------
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' With nothing selected an error is shown. One selected row opens the full single-user
        ' editor, and two or more open the shared editor, whose result SetList writes into each
        ' selected user.
        Select Case lstUser.SelectedItems.Count
            Case Is = 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")

            Case Is = 1
                SingleEdit()
            Case Else
                MultiEdit()
        End Select

    End Sub
    ''' <summary>
    ''' GetList fills objEditState through its Compare calls. The same state object is then given to
    ''' the dialog and afterwards to SetList, so it links what the dialog shows with what is written
    ''' back. ListIndex -1 means no single row is being edited, a default user serves as the
    ''' original, and the box count is 0.
    ''' </summary>
    Private Sub MultiEdit()

        '編集内容の格納用に設定情報を作成する。
        Dim objEditState As New CUserEditState

        '編集データの選択項目の格納用に１件分のデータを作成する。
        Dim objSelectItems As CUserInfo = GetList(objEditState)

        '編集前（項目のクリア）を作成する。
        Dim objDefaultState As New CUserInfo()

        ' The original passed to the dialog is a default user, not any of the selected users,
        ' since no single original applies to several users.
        objDefaultState.SetDefault()

        Dim objEdit As New FEdit(m_ParameterInfo, m_DeviceInfo, False)

        With objEdit

            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()

            .ListIndex = -1
            .EditState = objEditState
            .EditUserInfo = objSelectItems
            .OriginalUserInfo = objDefaultState
            .UserBoxCount = 0

            ' On OK the values are written into every selected user and their rows are redrawn in
            ' place; the rows are found again through SelectedItems, so the selection must still
            ' be the one GetList used.
            If .ShowDialog() = DialogResult.OK Then
                SetList(.EditUserInfo, objEditState)
                Call UpDateListView()
                lstUser.Focus()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            End If

        End With
        objEdit.Dispose()
        objEdit = Nothing

    End Sub
    ' *   機能： 内容を書き込む
    Private Sub SetList(ByVal objEdit As CUserInfo, ByVal objEditState As CUserEditState)

        ' For each selected row, each Move call gets the dialog's value and the target user's
        ' matching field from the same edit-state entry whose Compare filled it in GetList.
        ' Afterwards the user is validated and re-flagged.
        Dim objUserInfo As CUserInfo
        Dim intSelectedIndices As Integer
        Dim intObjectIndex As Integer

        Dim sErrMsg As String = ""

        '  1.リストボックスで選択されている設定を順次取り出す。
        For intSelectedIndices = 0 To lstUser.SelectedItems.Count - 1

            ' The position within SelectedItems is turned into the collection index through the
            ' row's Tag; that index is later passed to the validator and compared with the
            ' original collection.
            intObjectIndex = SelectedObjectIndex(intSelectedIndices)
            objUserInfo = GetObject(intObjectIndex)

            '  2.チェックが入っている項目をコピーする。
            '＊パスワード--------------------------------------------------
            With objEditState
                .PasswordText.Move(objEdit.AuthUserSetting.Password, objUserInfo.AuthUserSetting.Password)

                '＊メールアドレス----------------------------------------------
                .MailAddressText.Move(objEdit.AuthUserSetting.Address, objUserInfo.AuthUserSetting.Address)

                '＊PINCode-----------------------------------------------------
                .PINCode.Move(objEdit.AuthUserSetting.PINCode, objUserInfo.AuthUserSetting.PINCode)
                '＊ICカード--------------------------------------------------
                .TrackCombo.Move(objEdit.AuthUserSetting.TrackName, objUserInfo.AuthUserSetting.TrackName)

                '＊プリンタージョブのカラー-------------------------------------
                .ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, objUserInfo.AuthUserSetting.ColorPrint.IsPrint)
                '＊プリンタージョブのモノクロ-----------------------------------
                .BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, objUserInfo.AuthUserSetting.BwPrint.IsPrint)
                '＊コピーの機能設定--------------------------------------------
                .CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy)
                '＊スキャンの機能設定--------------------------------------------
                .ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan)
                '＊FAXの機能設定--------------------------------------------
                .FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                '＊ボックスの機能設定--------------------------------------------
                .BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox)
                '＊プリントの機能設定--------------------------------------------
                .PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint)
                '＊転送の機能設定--------------------------------------------
                .PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                '＊カラー転送--------------------------------------------
                .ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, objUserInfo.AuthUserSetting.ColorSend.IsSend)
                .ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                .AddressManualInputEnabled.Move(objEdit.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objUserInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                .LimitSetting.Move(objEdit.AuthUserSetting, objUserInfo.AuthUserSetting, objEdit.IsExecuteCounterClear, objUserInfo.IsExecuteCounterClear)
                .BoxLimitSetting.Move(objEdit.AuthUserSetting, objUserInfo.AuthUserSetting)
                .ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence, objUserInfo.AuthUserSetting.ReferLicence)
                .AccountStopSetting.Move(objEdit.AuthUserSetting.IsAccountStop, objUserInfo.AuthUserSetting.IsAccountStop)

                ' 権限委譲 機能制限-------------------------------
                .EmpowermentAuthorityAdminSetting.Move(objEdit.AuthUserSetting.EmpowermentAuthority.IsAdmin _
                                                      , objUserInfo.AuthUserSetting.EmpowermentAuthority.IsAdmin)

                .EmpowermentAuthorityBoxAdminSetting.Move(objEdit.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin _
                                                      , objUserInfo.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)

                ' 権限委譲 利用可能機能-------------------------------
                .CopyCustomPatternEnable.Move(objEdit.AuthUserSetting.CopyCustomPattern.IsEnable _
                                              , objUserInfo.AuthUserSetting.CopyCustomPattern.IsEnable)
                .ScanCustomPatternEnable.Move(objEdit.AuthUserSetting.ScanCustomPattern.IsEnable _
                                              , objUserInfo.AuthUserSetting.ScanCustomPattern.IsEnable)

                .CopyCustomPattern.Move(objEdit.AuthUserSetting.CopyCustomPattern.CustomPattern _
                                        , objUserInfo.AuthUserSetting.CopyCustomPattern.CustomPattern)
                .ScanCustomPattern.Move(objEdit.AuthUserSetting.ScanCustomPattern.CustomPattern _
                                        , objUserInfo.AuthUserSetting.ScanCustomPattern.CustomPattern)

                .EnableAuthDevice.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                .EnableMobilePrint.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                .EnableUsbRead.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                .EnableWebBrowser.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)

                .EnableFileUpload.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFileUpload, objUserInfo.AuthUserSetting.FunctionLimit.EnableFileUpload)
                .EnableFileDownload.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFileDownload, objUserInfo.AuthUserSetting.FunctionLimit.EnableFileDownload)

                '改造2次　モノクロ機対応
                .CopyEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableCopy2, objUserInfo.AuthUserSetting.FunctionLimit.EnableCopy2)
                .ScanEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableScan2, objUserInfo.AuthUserSetting.FunctionLimit.EnableScan2)
                .FaxEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFaxSend2, objUserInfo.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                .PrintEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrint2, objUserInfo.AuthUserSetting.FunctionLimit.EnablePrint2)
                .PrintSendEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrintSend2, objUserInfo.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                .SynchronizedTrackEnable.Move(objEdit.AuthUserSetting.IsSynchronizedTrack, objUserInfo.AuthUserSetting.IsSynchronizedTrack)

            End With

            ' ユーザーアイコンを移動
            If objEdit.AuthUserSetting.IconID.Length > 0 Then
                ' GetList empties the icon when the selected users differ. An empty icon therefore
                ' leaves each user's own icon, while a non-empty one, whether kept or chosen in
                ' the dialog, is written to all of them.
                objUserInfo.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
            End If

            ' A user that fails CUser.Validator is flagged OnError. The validator also receives
            ' the whole collection, the track list and the user's own index. A valid user is
            ' flagged by its position and content, by the same rule as SingleEdit.
            If CUser.Validator(objUserInfo _
                , m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security _
                , m_DeviceInfo.DeviceData.Authentication.AuthSetting _
                , intObjectIndex _
                , m_DeviceInfo.DeviceData.Authentication.UserCollection _
                , m_DeviceInfo.DeviceData.Authentication.TrackCollection _
                , CUser.IsVisibleTrackSetting(m_DeviceInfo) _
                , sErrMsg _
                , m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False Then

                'レジストレーションエラーの場合編集できない
                objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
            Else

                ' An index past the end of the original collection means the user did not exist
                ' originally: with 5 original users, index 5 gives 6 > 5 and the flag Appended.
                ' Otherwise a user equal to its original returns to Registered, so undoing an edit
                ' clears the Modified mark.
                If intObjectIndex + 1 > GetOriginalCollection.Count Then
                    objUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                ElseIf objUserInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
                    'For IDM_PS_40_02
                    'For IDM_PS_40_05
                    objUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    objUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                End If
            End If
        Next

    End Sub

    '* 機能: リストボックスで選択されているデータ（１件）を取り出す
    Private Function GetList(ByVal objEditState As CUserEditState) As CUserInfo

        ' Builds the starting values for the shared editor from a copy of the first selected user.
        ' Each further selected user is passed to objEditState's Compare calls together with that
        ' copy, one field at a time. The copy's user name is replaced with "U", and the icon is
        ' kept only if every selected user has the same IconID.
        Dim objUserInfo As CUserInfo
        Dim objUserInfo2 As CUserInfo
        Dim intSelectedIndices As Integer

        Dim objPlaceMessage As String = ""
        '  1.選択されているデータ（１件）を1つ取り出す。
        objPlaceMessage = GetObject(SelectedObjectIndex(0)).AuthUserSetting.IconID

        objUserInfo = GetObject(SelectedObjectIndex(0)).Copy()
        objUserInfo.AuthUserSetting.UserName = "U"
        '  2.1.で取得した項目をコピーする。
        '    2.２.の結果とコピーし、異なる場合、同じ情報を表示する。異なる場合、デフォルト値を設定する。
        For intSelectedIndices = 1 To lstUser.SelectedItems.Count - 1
            objUserInfo2 = GetObject(SelectedObjectIndex(intSelectedIndices))
            ' With icons A, A and B, the kept icon becomes empty at the third user and stays
            ' empty, since the comparison is against the already cleared value.
            If Not objPlaceMessage = objUserInfo2.AuthUserSetting.IconID Then
                objPlaceMessage = ""
            End If
            With objEditState
                '*パスワード--------------------------------------------------
                .PasswordText.Compare(objUserInfo.AuthUserSetting.Password, objUserInfo2.AuthUserSetting.Password)
                '*メールアドレス----------------------------------------------
                .MailAddressText.Compare(objUserInfo.AuthUserSetting.Address, objUserInfo2.AuthUserSetting.Address)
                '*PINCode-----------------------------------------------------
                .PINCode.Compare(objUserInfo.AuthUserSetting.PINCode, objUserInfo2.AuthUserSetting.PINCode)
                '*カードID---------------------------------------------------
                .TrackCombo.Compare(objUserInfo.AuthUserSetting.TrackName, objUserInfo2.AuthUserSetting.TrackName)
                '*カラープリンタージョブ---------------------------------------
                .ColorEnabledCheck.Compare(objUserInfo.AuthUserSetting.ColorPrint.IsPrint, objUserInfo2.AuthUserSetting.ColorPrint.IsPrint)
                '*モノクロプリンタージョブ-------------------------------------
                .BwEnabledCheck.Compare(objUserInfo.AuthUserSetting.BwPrint.IsPrint, objUserInfo2.AuthUserSetting.BwPrint.IsPrint)

                '*コピーの機能設定-------------------------------------------
                .CopyEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnableCopy)
                '*スキャンの機能設定-------------------------------------------
                .ScanEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnableScan)
                '*FAXの機能設定-------------------------------------------
                .FaxEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                '*ボックスの機能設定-------------------------------------------
                .BoxEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnableBox)
                '*プリントの機能設定-------------------------------------------
                .PrintEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnablePrint)
                '*転送の機能設定-------------------------------------------
                .PrintSendEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                '*カラー転送-------------------------------------------
                .ColorSendEnabledCheck.Compare(objUserInfo.AuthUserSetting.ColorSend.IsSend, objUserInfo2.AuthUserSetting.ColorSend.IsSend)
                .ScanToUSBEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                .LimitSetting.Compare(objUserInfo.AuthUserSetting, objUserInfo2.AuthUserSetting, objUserInfo.IsExecuteCounterClear, objUserInfo2.IsExecuteCounterClear)

                .BoxLimitSetting.Compare(objUserInfo.AuthUserSetting, objUserInfo2.AuthUserSetting)
                .ReferSetting.Compare(objUserInfo.AuthUserSetting.ReferLicence, objUserInfo2.AuthUserSetting.ReferLicence)
                .AddressManualInputEnabled.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objUserInfo2.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                .EnableAuthDevice.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                .EnableMobilePrint.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                .EnableUsbRead.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                .EnableWebBrowser.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objUserInfo2.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)

                .EnableFileUpload.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableFileUpload, objUserInfo2.AuthUserSetting.FunctionLimit.EnableFileUpload)
                .EnableFileDownload.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableFileDownload, objUserInfo2.AuthUserSetting.FunctionLimit.EnableFileDownload)
                .AccountStopSetting.Compare(objUserInfo.AuthUserSetting.IsAccountStop, objUserInfo2.AuthUserSetting.IsAccountStop)
                .EmpowermentAuthorityAdminSetting.Compare(objUserInfo.AuthUserSetting.EmpowermentAuthority.IsAdmin, objUserInfo2.AuthUserSetting.EmpowermentAuthority.IsAdmin)
                .EmpowermentAuthorityBoxAdminSetting.Compare(objUserInfo.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, objUserInfo2.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)
                .CopyCustomPatternEnable.Compare(objUserInfo.AuthUserSetting.CopyCustomPattern.IsEnable, objUserInfo2.AuthUserSetting.CopyCustomPattern.IsEnable)
                .ScanCustomPatternEnable.Compare(objUserInfo.AuthUserSetting.ScanCustomPattern.IsEnable, objUserInfo2.AuthUserSetting.ScanCustomPattern.IsEnable)

                .CopyCustomPattern.Compare(objUserInfo.AuthUserSetting.CopyCustomPattern.CustomPattern, objUserInfo2.AuthUserSetting.CopyCustomPattern.CustomPattern)
                .ScanCustomPattern.Compare(objUserInfo.AuthUserSetting.ScanCustomPattern.CustomPattern, objUserInfo2.AuthUserSetting.ScanCustomPattern.CustomPattern)

                '改造2次　モノクロ機対応
                .CopyEnabledCheck2.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableCopy2, objUserInfo2.AuthUserSetting.FunctionLimit.EnableCopy2)
                .ScanEnabledCheck2.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableScan2, objUserInfo2.AuthUserSetting.FunctionLimit.EnableScan2)
                .FaxEnabledCheck2.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableFaxSend2, objUserInfo2.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                .PrintEnabledCheck2.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnablePrint2, objUserInfo2.AuthUserSetting.FunctionLimit.EnablePrint2)
                .PrintSendEnabledCheck2.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnablePrintSend2, objUserInfo2.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                .SynchronizedTrackEnable.Compare(objUserInfo.AuthUserSetting.IsSynchronizedTrack, objUserInfo2.AuthUserSetting.IsSynchronizedTrack)

            End With
        Next
        '    3.上記の結果を返す。
        objUserInfo.AuthUserSetting.IconID = objPlaceMessage
        Return objUserInfo

    End Function

    ''' <summary>
    '''  オリジナルのデータを取り出す（ユーザー管理一覧）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOriginalCollection() As CUserInfoCollection
        ' DeviceDataB02 holds the user list that every EditFlag decision compares against: an
        ' index inside it has an original, and an index past its end marks a user added since.
        Return m_DeviceInfo.DeviceDataB02.Authentication.UserCollection
    End Function

    ''' <summary>
    ''' 取得
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns>CUserInfo</returns>
    ''' <remarks></remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CUserInfo
        ' Indexes past the end return Nothing; with 3 originals, index 3 has none. The delete
        ' handler uses this Nothing to tell users added since, which are removed outright, from
        ' existing ones, which are only flagged.
        If intIndex > GetOriginalCollection.Count - 1 Then
            Return Nothing
        End If
        Return GetOriginalCollection.Item(intIndex)
    End Function

    '----------------------------------------------
    ' 機能： 1件修正処理
    '
    ' 引数： なし
    '
    ' 戻値： なし
    '
    ' 機能説明：内部保存データ修正
    '
    ' 備考： 
    '----------------------------------------------
    Private Sub SingleEdit()

        ' Edits one user through FEdit using a copy of the stored user. The original shown for
        ' comparison is a default user when the stored one is in error or newly appended.
        ' Otherwise it is a copy of the entry at the same index in the original collection, and
        ' that original's name also supplies the box count.
        Dim objEdit As New FEdit(m_ParameterInfo, m_DeviceInfo, True)
        Dim intIndex As Integer = SelectedObjectIndex(0)
        Dim oData As CUserInfo
        With objEdit
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
            .ListIndex = intIndex
            .EditUserInfo = GetObject(intIndex).Copy()
            If GetObject(intIndex).IsError = True Then

                oData = New CUserInfo
                oData.SetDefault()

            ElseIf GetObject(intIndex).EditFlag = CEnumDefine.EEditFlag.Appended Then

                oData = New CUserInfo
                oData.SetDefault()
            Else
                oData = Me.GetOriginalInfo(intIndex).Copy()
            End If
            .OriginalUserInfo = oData
            .UserBoxCount = CUser.GetUserBoxCount( _
                                    oData.AuthUserSetting.UserName, _
                                    oData.AuthUserSetting.ServerName, _
                                    m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, _
                                    m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False))
            ' On OK the flag follows the same rule as SetList: past the original count it is
            ' Appended, equal to the original it is Registered, and otherwise it is Modified. The
            ' edited object then replaces the stored entry.
            If .ShowDialog() = DialogResult.OK Then
                If intIndex + 1 > Me.GetOriginalCollection.Count Then
                    .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                ElseIf .EditUserInfo.Equals(Me.GetOriginalInfo(intIndex)) Then
                    'For IDM_PS_40_02
                    'For IDM_PS_40_05
                    .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                End If
                'For IDM_PS_40_02
                'For IDM_PS_40_05
                Me.GetObject(intIndex) = .EditUserInfo

                ' AllValidator runs after the replacement, so it sees the new values when it
                ' re-checks the whole current collection against the original one.
                With Me.m_DeviceInfo.DeviceData
                    '-----------------------------------------------------------
                    '■項目設定解除時に関連項目(ユーザ、ボックス、部門共有ボックス)を連鎖で更新.
                    '-----------------------------------------------------------
                    Call CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, CUser.IsVisibleTrackSetting(m_DeviceInfo), .Authentication.UserCollection, m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_DeviceInfo.IsMonoMachine)
                End With

                '一覧表示文字列の再取得 
                Call GetDataCount()

                'ListViewの書き換え 
                'For IDM_PS_40_02
                'For IDM_PS_40_05
                Call UpDateListView()
            End If
        End With
        'ボタンの有効状態を設定
        SetButtonsEnabled()
        ' Disposal, focus and the tree update run whether or not the dialog was confirmed, as does
        ' the button refresh just above.
        objEdit.Dispose()
        lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub


    '----------------------------------------------
    ' 機能： 件数表示（共通）
    '
    ' 引数： なし
    '
    ' 戻値： なし
    '
    ' 機能説明：件数取得と表示
    '
    ' 備考： 
    '----------------------------------------------
    Private Function GetDataCount() As Integer
        ' CUser.DataCount receives, by position, the maximum, the entry count, the empty count and
        ' the data count. The entry and empty counts are kept in fields because IsDataFull and
        ' GetEmptyUnder read myEmptyCount later. The label shows entries against the maximum, and
        ' the entry count is returned.
        Dim intDataCount As Integer
        Dim intMaxCount As Integer
        Call CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intDataCount)
        Call DispEntryCount(myEntryCount, intMaxCount)

        Return myEntryCount

    End Function


    '----------------------------------------------
    ' 機能： 件数表示
    '
    ' 引数： intEntryCount 表示件数
    '      ： intMaxCount  最大件数
    '
    ' 戻値： なし
    '
    ' 機能説明：表示件数と最大件数の組合せ表示
    '
    ' 備考： 
    '----------------------------------------------
    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)

        ' mySpltUnit is " / ", and myItemUnit is a space plus the label's text as it was when
        ' myInit ran. So 12 entries out of 100, with an initial label text of "件", show "12 / 100
        ' 件".
        lblUserItemCount.Text = intEntryCount.ToString() + mySpltUnit + intMaxCount.ToString() + myItemUnit

    End Sub

    ''' <summary>
    ''' Adjusts the boxes of a user being deleted, touching only boxes whose attribute is "Private"
    ''' and whose creator name equals the user's name. "Delete" flags such a box Deleted, "Public"
    ''' flags it Registered, makes it public and clears its creator, and any other option changes
    ''' nothing. Returns True when at least one box changed.
    ''' </summary>
    Private Function UpdataBoxStatus4DeleteUser(ByVal objUser As CUserInfo, ByVal BoxOption As String) As Boolean

        Dim blnUserBoxEdit As Boolean = False
        Dim BoxInfo As CDeviceBox = m_DeviceInfo.DeviceData.DeviceBox
        For i As Integer = 0 To BoxInfo.UserBoxList.Count - 1
            If Not BoxInfo.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Group" Then
                If BoxInfo.UserBoxList(i).CreateInf.UserName.Equals(objUser.AuthUserSetting.UserName) Then
                    If BoxInfo.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" Then
                        If BoxOption = "Delete" Then

                            BoxInfo.UserBoxList(i).EditFlag = CEnumDefine.EEditFlag.Deleted
                            blnUserBoxEdit = True
                        ElseIf BoxOption = "Public" Then

                            BoxInfo.UserBoxList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                            BoxInfo.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                            BoxInfo.UserBoxList(i).CreateInf.UserName = ""
                            blnUserBoxEdit = True
                        End If
                    End If
                End If
            End If
        Next
        Return blnUserBoxEdit

    End Function
    ''' <summary>
    ''' 削除ボタン処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Works in two passes over the selection, each from the last selected row back to the
        ' first. The first pass only decides which confirmation to show: if any selected user owns
        ' a box, the box dialog is shown and its choice becomes boxOperationOption; otherwise a
        ' plain yes/no question is asked. Cancelling either one leaves everything unchanged.
        Dim i As Integer
        Dim j As Integer
        Dim objUser As CUserInfo
        Dim AuthNo As String

        Dim _delUserInListBox As New Hashtable
        Dim blnUserBoxEdit As Boolean = False

        Dim boxOperationOption As String = String.Empty

        Dim blnExistOwnBox As Boolean = False
        '　　　●	最後に選択されているアイテムから順番に削除を行う。
        For j = lstUser.SelectedItems.Count - 1 To 0 Step -1

            'オーナがボックスを持っているかチェック
            'データがあれば、チェックを終了し、後処理を行う
            objUser = SelectedObject(j)
            'ボックス所持数がある名前でカウントする
            If CountOwnerBox(objUser.AuthUserSetting.UserName) > 0 Then
                ' One owner is enough to need the box dialog, so the search stops at the first one
                ' found.
                blnExistOwnBox = True
                Exit For
            End If
        Next
        If blnExistOwnBox = True Then
            Dim DeleteDialog As FDialogBoxDelete = New FDialogBoxDelete(m_ParameterInfo, "")
            DeleteDialog.HelpKeyWord = "/data/PSDA_1deviceAuthSetting.html#user"
            DeleteDialog.ParentType = "user"
            If DeleteDialog.ShowDialog = DialogResult.OK Then
                ' Choosing to delete the boxes also sets UserTrackBoxDeleteON on the shared
                ' parameters; the other choice makes the users' private boxes public.
                If DeleteDialog.BOXDeleteOption = True Then '終了時にボックスも削除
                    boxOperationOption = "Delete"
                    m_ParameterInfo.UserTrackBoxDeleteON = True
                Else 'ボックスを個人ボックスから公開ボックスへ する
                    boxOperationOption = "Public"
                End If
                DeleteDialog.Dispose()
            Else
                DeleteDialog.Dispose()
                Exit Sub
            End If
        Else
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            Else
                Exit Sub
            End If
        End If

        '　　　●	最後に選択されているアイテムから順番に削除を行う。
        For j = lstUser.SelectedItems.Count - 1 To 0 Step -1
            'ユーザが所有しているボックスがあるかチェック
            objUser = SelectedObject(j)
            ' Going backwards matters because users added since are removed from both the
            ' collection and the list. Removing a later row first leaves the indexes of the
            ' earlier selected rows, still to be visited, unchanged. A user with a non-empty
            ' AuthNo other than "0" who owns more than 150 boxes is skipped and recorded for the
            ' error message, keyed by AuthNo.
            If Not (objUser.AuthUserSetting.AuthNo Is Nothing) Then
                If objUser.AuthUserSetting.AuthNo.Length > 0 _
                    AndAlso Not objUser.AuthUserSetting.AuthNo.Equals("0") Then
                    If CountOwnerBox(objUser.AuthUserSetting.UserName) > 150 Then
                        'OKだった場合データが消えるので個数チェックNG対象とリストを作成する
                        _delUserInListBox(objUser.AuthUserSetting.AuthNo) = objUser.AuthUserSetting.UserName
                        Continue For
                    End If
                End If
            End If

            ' A user without an original is removed from the collection, and its row is removed
            ' from the list. A user with an original stays in the collection, flagged Deleted,
            ' with its box operation stored and its boxes updated; if the box dialog was not
            ' shown, the operation is "Public".
            Dim objOriginalUser As CUserInfo = GetOriginalInfo(SelectedObjectIndex(j))
            With objUser
                '　追加データである場合（EEditFlag.Appended）　またはコピーである場合（Copy）
                '　　該当データの削除を行う。
                '　追加データでなければ（Copy以外）
                '　　●	編集ステータスを「削除候補（EEditFlag.DeleteReqestion）」に を編集する。

                'For IDM_PS_40_01
                AuthNo = .AuthUserSetting.AuthNo
                If objOriginalUser Is Nothing Then
                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objUser)

                    i = lstUser.SelectedIndices(j)
                    lstUser.Items(i).Selected = False
                    lstUser.Items(i).Remove()
                Else
                    .EditFlag = CEnumDefine.EEditFlag.Deleted
                    .AuthUserSetting.AuthNo = AuthNo
                    If boxOperationOption = String.Empty Then
                        boxOperationOption = "Public"
                    End If
                    .AuthUserSetting.BoxOperation = boxOperationOption

                    ' Or keeps the flag True once any deleted user's boxes have changed; the right
                    ' side is still evaluated for every user, because Or does not short-circuit.
                    blnUserBoxEdit = ((blnUserBoxEdit) Or UpdataBoxStatus4DeleteUser(objUser, boxOperationOption))

                End If
            End With
        Next

        ' Users skipped for owning too many boxes are reported. Several names are listed one per
        ' line above a summary message, while a single name goes into one message, and 151 is
        ' passed as the number shown. Hashtable values have no set order, so the names may appear
        ' in any order.
        If _delUserInListBox.Count > 0 Then
            'ユーザーに紐付くボックス数が151以上のものを選択している場合の処理
            Dim value As String = ""
            If _delUserInListBox.Count > 1 Then
                'ユーザー名のリストにしてから複数形用のメッセージを作成する
                For Each obj As Object In _delUserInListBox.Values
                    Dim UserName As String = CStr(obj)
                    value &= String.Format(CResource.GetResource("Message_Error_Users", "", ""), UserName) & vbCrLf
                Next
                myMessageBox.ShowErrorMsgJapanese(value & String.Format(CResource.GetResource("Message_Error_TooMachUserslist", "", ""), 151), "")
            Else
                'ユーザー名を取得してから単数形用のメッセージを作成する(Valuesの単数形を取得する)
                For Each obj As Object In _delUserInListBox.Values
                    value = CStr(obj)
                Next
                myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachUserBox", "", ""), value, 151), "")
            End If
        End If

        'ListViewの書き換え
        'For IDM_PS_40_01
        With m_DeviceInfo.DeviceData.Authentication
            ' Removing rows shifts positions, so every row's Tag is rewritten with its position,
            ' restoring Tag equal to collection index. This needs at least as many rows as users,
            ' which holds because each removal above takes out one user and one row together. The
            ' Tag becomes a string, which CInt in GetObjectIndex converts back.
            If .UserCollection.Count > 0 Then
                For i = 0 To .UserCollection.Count - 1
                    lstUser.Items(i).Tag = i.ToString
                Next
            End If
        End With
        With m_DeviceInfo.DeviceData
            ' All users are re-validated after the deletions, and then the counts, rows and
            ' buttons are refreshed; only this handler passes True as the last UpdateTree
            ' argument.
            Call CUser.AllValidator(.Authentication.AuthSetting _
                    , .DeviceAdminSetting.PermanentSetting.Security _
                    , .Authentication.TrackCollection _
                    , CUser.IsVisibleTrackSetting(m_DeviceInfo) _
                    , .Authentication.UserCollection _
                    , m_DeviceInfo.DeviceDataB02.Authentication.UserCollection _
                , .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting _
                , m_DeviceInfo.IsMonoMachine)
        End With

        '一覧表示文字列の再取得
        Call GetDataCount()
        Call UpDateListView()
        'ボタンの有効状態を設定
        Call SetButtonsEnabled()
        lstUser.Focus()
        'Ver3.0 項目設定解除時にボックス情報も同時に保存する為の変更
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, True)
    End Sub


    '************************************************************************
    ' 機能: 内部保存情報の取得
    '
    ' 引数:
    '   Integer intObjectIndex オブジェクトインデックス
    ' 戻り値:
    '   CUser データオブジェクト
    '
    ' 機能説明:
    '   対象リストの内部保存オブジェクトを取得する
    '
    ' 備考: 
    '************************************************************************
    Private Property [GetObject](ByVal intObjectIndex As Integer) As CUserInfo
        Get
            ' Indexed property over the live user collection: reading returns the stored object,
            ' and assigning replaces the entry at that index, which is how SingleEdit and
            ' CardIdSerialRead store their results.
            Return m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex)
        End Get
        Set(ByVal value As CUserInfo)
            m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex) = value
        End Set
    End Property

    '************************************************************************
    ' 機能: リストビューアイテムに関連づけられた内部保存データのインデックス
    ' 　　　取得
    '
    ' 引数:
    '   clsListViewItem As System.Windows.Forms.ListViewItem  リストビューアイテム
    ' 戻り値:
    '   Integer  インデックス
    ' 機能説明:
    '   関連づけられたインデックスを取得する
    '
    ' 備考:  
    '************************************************************************
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer

        ' DispListView sets the Tag as an Integer and the delete handler sets it as a string; CInt
        ' converts either to the collection index.
        Return CInt(intListViewItem.Tag)   ' オブジェクトを関連づけ
    End Function

    ''' <summary>
    ''' Returns Nothing only when SelectedObjectIndex reports -1, that is, when the list is empty or
    ''' nothing is selected.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CUserInfo
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)

        If intObjectIndex < 0 Then
            Return Nothing
        End If

        Return GetObject(intObjectIndex)
    End Function

    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' intSelectedIndex is a position within SelectedItems, not a row index; the Tag of that
        ' selected row gives the collection index.
        If lstUser.Items.Count = 0 OrElse lstUser.SelectedItems.Count = 0 Then
            Return -1
        End If
        Return GetObjectIndex(lstUser.SelectedItems(intSelectedIndex))
    End Function

    '----------------------------------------------
    ' 機能： ボタンの使用可/不可処理
    '
    ' 引数： なし
    '
    ' 戻値： なし
    '
    ' 機能説明：ボタンを使用可能または不可にする
    '
    ' 備考： 
    '         
    '----------------------------------------------
    Public Sub SetButtonsEnabled()

        ' Sets the edit, delete, add, copy, paste and column-setting commands from the current
        ' selection. Add needs a non-server authentication type and a free slot. With one row
        ' selected, edit, delete and copy need an existing, not-deleted user. With several rows,
        ' delete and copy need no deleted user, and edit also needs every selected user to be an
        ' entry.
        Dim objEmpty As CParameterInfo.DataEmptyStatus
        Dim objExist As CParameterInfo.DataExistStatus
        Dim blnAllEdited As Boolean
        Dim blnDeleted As Boolean

        ' objEmpty is LimitOver when no slot is free and Normal otherwise; only the paste check
        ' uses it.
        objEmpty = GetEmptyUnder()

        '  3.リストで選択されたデータの状況に応じて、ボタン等の表示・使用可・使用不可設定を行う。
        Select Case lstUser.SelectedItems.Count
            ' With nothing selected, only add and paste can be enabled.
            Case Is = 0 '必ず1件選択されている。
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                SetEnabledCopyButton(False)

            Case Is = 1
                Call GetSelectedRowStatus(objExist, blnAllEdited, blnDeleted)
                ' A selected row whose user does not exist keeps edit, delete and copy off, even
                ' though the row is selected.
                If SelectedObject(0) IsNot Nothing AndAlso SelectedObject(0).IsExist Then
                    '  2.データが選択されている場合
                    SetEnabledEditButton(Not blnDeleted)
                    SetEnabledDeleteButton(Not blnDeleted)
                    SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                    SetEnabledCopyButton(Not blnDeleted)
                Else
                    '  1.選択されたデータに未登録のデータが1件でもあればEnabledをFalse
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                    SetEnabledCopyButton(False)
                End If

            ' For three selected users with two entries and none deleted, edit stays off while
            ' delete and copy are on.
            Case Else
                Call GetSelectedRowStatus(objExist, blnAllEdited, blnDeleted)
                SetEnabledEditButton(blnAllEdited And Not blnDeleted)
                SetEnabledDeleteButton(Not blnDeleted)
                SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                SetEnabledCopyButton(Not blnDeleted)
        End Select

        '貼付けボタンが操作可能状態かどうか。
        SetEnabledPasteButton(IsAuthTypeDevice() And IsExistCopyData(objEmpty))

        SetEnabledSetDispItemButton(True)

        ' Copying is turned off whenever any selected user is flagged OnError, overriding the
        ' branches above.
        If isSelectedErrorData() Then
            SetEnabledCopyButton(False)
        End If

    End Sub

    ''' <summary>
    ''' Turns the free-slot state into the status IsExistCopyData expects: no free slot gives
    ''' LimitOver, and any free slot gives Normal.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        If IsDataFull() = False Then
            Return CParameterInfo.DataEmptyStatus.LimitOver
        End If
        Return CParameterInfo.DataEmptyStatus.Normal
    End Function

    ''' <summary>
    ''' Returns True as soon as any selected row's user, found through the row's Tag, is flagged
    ''' OnError.
    ''' </summary>
    Private Function isSelectedErrorData() As Boolean
        For Each item As ListViewItem In lstUser.SelectedItems
            Select Case GetObject(GetObjectIndex(item)).EditFlag
                Case CEnumDefine.EEditFlag.OnError
                    Return True
                Case CEnumDefine.EEditFlag.OnError
                    Return True
            End Select
        Next
        Return False
    End Function

    ''' <summary>
    ''' Paste is offered only when the clipboard holds users and a slot is free. A status outside
    ''' the two cases falls through and returns the Boolean default, False.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        If m_ParameterInfo.FDeviceView.ClipBoardCountUser = 0 Then Return False
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Normal gives True, LimitOver gives False, and any other value falls through to the default
    ''' False.
    ''' </summary>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select
    End Function

    ''' <summary>
    ''' ExistEntryData gives True, NoEntryData gives False, and any other value falls through to the
    ''' default False.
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
    ''' Returns True while at least one slot is free (myEmptyCount is not zero) and False when none
    ''' is; SetButtonsEnabled and GetEmptyUnder use it to allow adding and pasting.
    ''' </summary>
    Private Function IsDataFull() As Boolean

        If myEmptyCount = 0 Then Return False
        Return True

    End Function

    '* 機能： 選択中のデータについて、存在するオブジェクトと、オブジェクトがすべて編集済みであるかを検査する。
    '*
    ' @param objDataExist Righter Right Out
    ' @param bolAllEdited Boolean Boolean Out
    ' @param bolDeleted Boolean Boolean Out
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)

        ' Reports on the selected users through its ByRef arguments. If any selected row yields no
        ' user, it returns at once with NoEntryData and both flags False. Otherwise the status is
        ' ExistEntryData if at least one user exists, bolAllEdited is True only when every
        ' selected user is an entry, and bolDeleted is True when any user is deleted. Example:
        ' three selected, two entries and one deleted give bolAllEdited False and bolDeleted True.
        Dim intSelectedIndices As Integer
        Dim intEntryDataCount As Integer = 0
        Dim intExistDataCount As Integer = 0
        Dim intDeletedDataCount As Integer = 0

        For intSelectedIndices = 0 To lstUser.SelectedItems.Count - 1

            If SelectedObject(intSelectedIndices) Is Nothing Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                bolAllEdited = False
                bolDeleted = False
                Exit Sub
            End If

            With SelectedObject(intSelectedIndices)
                '    ●	データの状態（EditFlag)をチェックを行う。 ・EEditFlg.None以外 → 編集済みカウンタ ++ ・EEditFlg.DeleteRequestion 以外 → 削除済みカウンタ ++ ・EEditFlg.Add 以外 → 既存確認カウンタ ++
                If .IsEntry Then intEntryDataCount += 1
                If .IsExist Then intExistDataCount += 1
                If .IsDeleted Then intDeletedDataCount += 1
            End With
        Next

        If intExistDataCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        If intEntryDataCount = lstUser.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        If intDeletedDataCount > 0 Then
            bolDeleted = True
        Else
            bolDeleted = False
        End If

    End Sub


    ''' <summary>
    ''' Each SetEnabled helper keeps a toolbar button, its context-menu item and the main form's
    ''' menu item in step; copy and paste have no button here, only the two menu items.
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

    Private Sub lstUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub
    ''' <summary>
    ''' PerformClick does nothing on a disabled button, so double-clicking edits only when
    ''' SetButtonsEnabled has allowed editing.
    ''' </summary>
    Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    '----------------------------------------------------------------
    ' 機能：カウンタークリア処理
    ' 
    ' 引数：Integer（処理中の件数（ －1：全てのデータ、それ以外：処理中のデータのIndex））
    '
    ' 戻値：なし
    '
    ' 機能説明：カウンタークリア処理を行う
    '
    ' 備考：
    '----------------------------------------------------------------
    Public Sub ClearCounterProcess()
        ' Shows an error when there are no users. Otherwise the target is the selection if there
        ' is one, or all users if there is none. The limit-on counts and the data count for that
        ' target are stored in the shared setting object before FCounterClear opens with it. On OK
        ' each target user gets the clear setting and its row is redrawn, and the button refresh,
        ' disposal, focus and tree update follow either way.
        If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        Dim intIndex As Integer
        Dim objForm As FCounterClear

        With Me.myResultCounterLimitSetting
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            If (.SelectedItemCount > 0) Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            Call GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        objForm = New FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        If objForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Select Case myResultCounterLimitSetting.Target
                Case CResultCounterLimitSetting.TargetType.SelectedItem
                    For intIndex = 0 To lstUser.SelectedItems.Count - 1
                        myResultCounterLimitSetting.UpdateCounterClearSettingUser( _
                            SelectedObject(intIndex))
                        DispListViewItem(lstUser.SelectedItems(intIndex))
                    Next
                Case CResultCounterLimitSetting.TargetType.AllItem
                    ' The all-users branch uses each row's position as the collection index, which
                    ' holds while Tags equal positions.
                    For intIndex = 0 To lstUser.Items.Count - 1
                        myResultCounterLimitSetting.UpdateCounterClearSettingUser( _
                            GetObject(intIndex))
                        DispListViewItem(lstUser.Items(intIndex))
                    Next
            End Select
        End If
        Call SetButtonsEnabled()

        objForm.Dispose()
        objForm = Nothing
        lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    '----------------------------------------------------------------
    ' 機能：カウンター制限処理
    ' 
    ' 引数：Integer（処理中の件数（ －1：全てのデータ、それ以外：処理中のデータのIndex））
    '
    ' 戻値：なし
    '
    ' 機能説明：カウンター制限処理を行う
    '
    ' 備考：
    '----------------------------------------------------------------
    Public Sub CounterLimitSettingProcess()
        ' Follows the same flow as ClearCounterProcess but uses FCounterLimit. The new limits are
        ' applied with the UserAndTrack setting, the same setting GetItemData uses to pick the
        ' color and black-and-white counters.
        If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If
        Dim intIndex As Integer
        Dim objForm As FCounterLimit
        With Me.myResultCounterLimitSetting
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            If (.SelectedItemCount > 0) Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            Call GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        objForm = New FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        If objForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Select Case myResultCounterLimitSetting.Target
                Case CResultCounterLimitSetting.TargetType.SelectedItem
                    For intIndex = 0 To lstUser.SelectedItems.Count - 1
                        myResultCounterLimitSetting.UpdateLimitSettingUser( _
                            SelectedObject(intIndex) _
                            , m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                        DispListViewItem(lstUser.SelectedItems(intIndex))
                    Next
                Case CResultCounterLimitSetting.TargetType.AllItem
                    For intIndex = 0 To lstUser.Items.Count - 1
                        myResultCounterLimitSetting.UpdateLimitSettingUser( _
                            GetObject(intIndex), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                        DispListViewItem(lstUser.Items(intIndex))
                    Next
            End Select
        End If
        Call SetButtonsEnabled()
        objForm.Dispose()
        objForm = Nothing

        lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub


    ''' <summary>
    ''' Counts how many target users have the total, color and black-and-white limits switched on,
    ''' and sets intDataCount to the number of targets. Example: two selected users, one with the
    ''' total and color limits on and the other with only color on, give total 1, color 2, bw 0 and
    ''' data 2.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType _
                                , ByRef intTotalLimitOnCount As Integer _
                                , ByRef intColorLimitOnCount As Integer _
                                , ByRef intBwLimitOnCount As Integer _
                                , ByRef intDataCount As Integer)
        Dim i As Integer
        ' The three limit counts are reset here, but intDataCount is set only inside the two
        ' branches, so any other target value leaves it as the caller passed it.
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0
        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = lstUser.SelectedItems.Count
                For i = 0 To lstUser.SelectedItems.Count - 1
                    With SelectedObject(i).AuthUserSetting
                        If .TotalPrint.IsLimitOn = True Then
                            intTotalLimitOnCount += 1
                        End If
                        If .ColorPrint.IsLimitOn = True Then
                            intColorLimitOnCount += 1
                        End If
                        If .BwPrint.IsLimitOn = True Then
                            intBwLimitOnCount += 1
                        End If
                    End With
                Next
            Case CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = lstUser.Items.Count
                For i = 0 To lstUser.Items.Count - 1
                    With Me.GetObject(i).AuthUserSetting
                        If .TotalPrint.IsLimitOn = True Then
                            intTotalLimitOnCount += 1
                        End If
                        If .ColorPrint.IsLimitOn = True Then
                            intColorLimitOnCount += 1
                        End If
                        If .BwPrint.IsLimitOn = True Then
                            intBwLimitOnCount += 1
                        End If
                    End With
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Context-menu commands go through PerformClick on the buttons, so they obey the same enabled
    ''' state and run the same handlers.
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
    ''' Pastes the clipboard users that GetPasteEnableData accepts for this device. If fewer are
    ''' accepted than the clipboard holds, a yes/no question decides whether to continue with the
    ''' accepted ones, and if none are accepted the paste ends. Placement starts at the first
    ''' selected row, or at the end when nothing is selected. Each pasted user fills the next
    ''' non-existing slot from there or, failing that, is appended while the entry count is below
    ''' the maximum.
    ''' </summary>
    Public Sub PasteProcess()
        Dim objPasteCollection As CUserInfoCollection

        objPasteCollection = CUser.GetPasteEnableData( _
                m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, _
                m_ParameterInfo.FDeviceView.ClipBoardPasteUser, _
                m_DeviceInfo, _
                m_DeviceManagementInfo)

        'クリップボードから貼付可能なデータの件数チェック
        If objPasteCollection.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        If objPasteCollection.Count = 0 Then Exit Sub

        Dim intFromIndex As Integer
        If lstUser.SelectedItems.Count = 0 Then
            intFromIndex = lstUser.Items.Count
        Else
            intFromIndex = lstUser.SelectedIndices(0)
        End If
        Dim OrgselectedIndices() As Integer
        ' OrgselectedIndices is filled from index 1, so its upper bound equals the number of
        ' selected rows, and an upper bound greater than 0 later means there was a selection to
        ' restore.
        ReDim OrgselectedIndices(lstUser.SelectedItems.Count)
        Dim intIndex As Integer
        If lstUser.SelectedItems.Count > 0 Then
            For intIndex = 0 To lstUser.SelectedItems.Count - 1
                OrgselectedIndices(intIndex + 1) = lstUser.SelectedIndices(intIndex)
            Next
        End If
        'IDM_Stop6対応
        Dim strPlaceMessage As String = ""
        Dim intCopyIndex As Integer
        Dim strAuthNo As String
        Dim editFlag As CEnumDefine.EEditFlag
        Dim limitoverFlgCheck As Integer = 0
        Dim userCheck As Integer = 0
        Dim totalusercounter As Integer = 0
        Dim totalLimitCheck As Integer = 0
        'For IDM_Stop6
        Call CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, totalusercounter, userCheck, limitoverFlgCheck, totalLimitCheck)

        ' By argument position, CUser.DataCount gives totalusercounter the maximum and userCheck
        ' the entry count, as in GetDataCount. Example: a maximum of 100 with 99 entries allows
        ' one append; userCheck then reaches 100, and the next user that would need an append ends
        ' the loop, so the remaining users are not pasted.
        For i As Integer = 0 To objPasteCollection.Count - 1
            intCopyIndex = SearchPasteItemByList(intFromIndex)
            With m_DeviceInfo.DeviceData.Authentication.UserCollection
                ' With no free slot from intFromIndex on, a copy is appended and given an AuthNo
                ' equal to the new collection count, for example "11" when 10 users existed, and
                ' is flagged Appended.
                If intCopyIndex < 0 Then
                    If userCheck >= totalusercounter Then
                        Exit For
                    Else
                        .Add(objPasteCollection.Item(i).Copy)
                        'サイズをずらす
                        userCheck += 1
                        intFromIndex = .Count - 1
                        strAuthNo = (m_DeviceInfo.DeviceData.Authentication.UserCollection.Count).ToString
                        editFlag = CEnumDefine.EEditFlag.Appended
                    End If
                Else
                    ' A free slot was found: it is overwritten with a copy of the pasted user, the
                    ' slot's own AuthNo is kept, and the entry is flagged Registered.
                    intFromIndex = intCopyIndex
                    strAuthNo = .Item(intFromIndex).AuthUserSetting.AuthNo
                    editFlag = CEnumDefine.EEditFlag.Registered
                    .Item(intFromIndex) = objPasteCollection.Item(i).Copy
                End If

                ' Both paths then set the AuthNo and flag on the entry at intFromIndex, clear any
                ' pending counter clear, and validate the entry; a failed validation turns the
                ' flag into OnError.
                .Item(intFromIndex).AuthUserSetting.AuthNo = strAuthNo
                .Item(intFromIndex).EditFlag = editFlag
                .Item(intFromIndex).IsExecuteCounterClear = False

                If Not CUser.Validator(.Item(intFromIndex) _
                    , m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security _
                    , m_DeviceInfo.DeviceData.Authentication.AuthSetting _
                    , intFromIndex _
                    , m_DeviceInfo.DeviceData.Authentication.UserCollection _
                    , m_DeviceInfo.DeviceData.Authentication.TrackCollection _
                    , CUser.IsVisibleTrackSetting(m_DeviceInfo) _
                    , strPlaceMessage _
                    , m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then

                    'レジストレーションエラーの場合編集できない
                    .Item(intFromIndex).EditFlag = CEnumDefine.EEditFlag.OnError
                End If

            End With
            ' After an overwrite, the next search starts on the row after the one just filled.
            ' After an append the start is kept, since no empty row remains from there on.
            If intCopyIndex >= 0 Then intFromIndex = intCopyIndex + 1
        Next

        ' The rows are rebuilt once after all changes, and the earlier selection is then restored
        ' by position; appends only add rows at the end, so those positions still point at the
        ' same rows.
        Call DispListView()

        lstUser.SelectedItems.Clear()

        If UBound(OrgselectedIndices) > 0 Then
            For intIndex = 1 To UBound(OrgselectedIndices)
                lstUser.Items(OrgselectedIndices(intIndex)).Selected = True
            Next
        End If

        Call GetDataCount()
        Call SetButtonsEnabled()
        lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Returns the first row position at or after intFirstListIndex whose user does not exist, or
    ''' -1 when the start is past the last row or no such row follows. Example: with rows 0 to 4 and
    ''' row 3 non-existing, start 1 gives 3 and start 4 gives -1. Callers use the returned row
    ''' position as a collection index.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intIndex As Integer
        Dim intResult As Integer = -1
        If intFirstListIndex > lstUser.Items.Count - 1 Then
            Return intResult
        End If

        For intIndex = intFirstListIndex To lstUser.Items.Count - 1
            If Not GetObject(GetObjectIndex(lstUser.Items(intIndex))).IsExist Then
                intResult = intIndex
                Exit For
            End If
        Next
        Return intResult
    End Function

    ''' <summary>
    ''' Copies only the selected users that are entries and skips the rest. When the track setting
    ''' is not visible, the copy's track ID and name are cleared; otherwise a copy that has either
    ''' of them is marked IsSynchronizedTrack.
    ''' </summary>
    Public Sub CopyProcess()
        Dim objCopyCollection As New CUserInfoCollection
        Dim objCopyInfo As CUserInfo

        Dim intIndex As Integer

        For intIndex = 0 To lstUser.SelectedItems.Count - 1
            objCopyInfo = SelectedObject(intIndex).Copy
            If objCopyInfo.IsEntry Then
                If Not CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                    objCopyInfo.AuthUserSetting.TrackID = ""
                    objCopyInfo.AuthUserSetting.TrackName = ""
                ElseIf Not String.IsNullOrEmpty(objCopyInfo.AuthUserSetting.TrackID) OrElse Not String.IsNullOrEmpty(objCopyInfo.AuthUserSetting.TrackName) Then
                    objCopyInfo.AuthUserSetting.IsSynchronizedTrack = True
                End If
                objCopyCollection.Add(objCopyInfo)
                ' updateForReffer runs on the whole copy collection after each addition, with the
                ' device's refer-licence setting.
                Call CUser.updateForReffer(objCopyCollection, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
            End If
        Next

        ' The clipboard is replaced even when nothing was copied, and the buttons are refreshed
        ' because the paste command depends on the clipboard count.
        m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objCopyCollection)
        Call SetButtonsEnabled()
    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        Call CopyProcess()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        Call PasteProcess()
    End Sub

    ''' <summary>
    ''' Negates IsAuthTypeServer with the flag inverted: the default True passes False, and False
    ''' passes True. SetButtonsEnabled uses the default form, and GetItemData uses the False form.
    ''' </summary>
    Private Function IsAuthTypeDevice(Optional ByVal blnIncludeDeviceAndServer As Boolean = True) As Boolean
        If blnIncludeDeviceAndServer = True Then
            Return Not (m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False))
        Else
            Return Not (m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, True))
        End If
    End Function

    ''' ----------------------------------------------------------------
    ''' <summary>
    ''' 機能： 無職側のデータよりカードを登録させる(機能追加：Field Trial)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' ---------------------------------------------------------------
    Private Sub btnICCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnICCard.Click
        Call CardIdSerialRead()
    End Sub
    '----------------------------------------------------------------
    ' 機能： 無職側のデータよりカードを登録させる(機能追加：Field Trial)
    '
    ' 備考：
    '----------------------------------------------------------------
    Public Sub CardIdSerialRead()
        'For IDM_Stop6
        If Not m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth() Then Exit Sub
        ' Nothing happens unless the device uses card authentication. The reader form is shown
        ' only when IsInstalled is True, and it is disposed in either case.
        Dim objICCardSerialRead As DRADEVIO.bt.Library.UserAuth.GUI.FICCardSerialRead
        objICCardSerialRead = New DRADEVIO.bt.Library.UserAuth.GUI.FICCardSerialRead()
        objICCardSerialRead.SetHelpProvider(m_ParameterInfo.HelpFolderPath)
        If objICCardSerialRead.IsInstalled Then
            ' Four parallel lists are built in row order: the AuthNo, the user name, the current
            ' card ID and an empty card type for each row. After OK the same list objects are read
            ' back by row index, so the entries at index i must still belong to row i.
            Dim AuthList As New Collections.Specialized.StringCollection
            Dim SourceUserList As New Collections.Specialized.StringCollection
            Dim CardIDList As New Collections.Specialized.StringCollection
            Dim CardTypeList As New Collections.Specialized.StringCollection
            Dim objUserInfo As CUserInfo
            For Each objItem As ListViewItem In lstUser.Items
                objUserInfo = GetObject(GetObjectIndex(objItem))
                AuthList.Add(objUserInfo.AuthUserSetting.AuthNo)
                SourceUserList.Add(objUserInfo.AuthUserSetting.UserName)
                CardIDList.Add(objUserInfo.UserAuthData.AuthData)
                CardTypeList.Add("")
            Next
            objICCardSerialRead.AuthNoList = AuthList
            objICCardSerialRead.UserNameList = SourceUserList
            objICCardSerialRead.CardTypeList = CardTypeList
            objICCardSerialRead.CardIDList = CardIDList
            objICCardSerialRead.PrivateCardSetting = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData
            If objICCardSerialRead.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim strCardID As String
                Dim strCardType As String
                Dim OriginalUserInfo As CUserInfo
                For Each objItem As ListViewItem In lstUser.Items
                    objUserInfo = GetObject(GetObjectIndex(objItem))
                    OriginalUserInfo = GetOriginalInfo(GetObjectIndex(objItem))
                    ' Results are matched back by row, the order in which the lists were built.
                    strCardID = CardIDList.Item(objItem.Index)
                    strCardType = CardTypeList.Item(objItem.Index)
                    ' Only users whose card ID differs from the original, or who have no original,
                    ' are changed, and the device's authentication method is stored with the new ID.
                    If OriginalUserInfo Is Nothing OrElse Not strCardID.Equals(OriginalUserInfo.UserAuthData.AuthData) Then
                        objUserInfo.UserAuthData.AuthData = strCardID
                        objUserInfo.UserAuthData.CardType = strCardType
                        objUserInfo.UserAuthData.DeviceAuthMethod = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                        ' A user that has an original and now differs from it is flagged
                        ' Registered; a user without an original keeps its existing flag while
                        ' getting the new card data.
                        If OriginalUserInfo IsNot Nothing AndAlso Not OriginalUserInfo.Equals(objUserInfo) Then
                            objUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered
                        End If
                        ' The changed user is written back through GetObject's setter at the same
                        ' collection index that the row's Tag gave.
                        GetObject(GetObjectIndex(objItem)) = objUserInfo
                    End If
                Next
                Call UpDateListView()
                Call SetButtonsEnabled()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            End If
        End If
        objICCardSerialRead.Dispose()
    End Sub
    ' *	機能： 制作物数を返す
    Private Function CountOwnerBox(ByVal sUserName As String) As Integer

        Dim Userbox As CUserBoxList = Nothing

        ' Returns how many boxes ItemByOwner finds for the name in the current box list; a Nothing
        ' or empty name, or no list found, gives 0. The delete handler uses it both to decide
        ' whether to ask about boxes and for the 150-box check.
        If sUserName Is Nothing OrElse _
              sUserName.Length = 0 Then
            Return 0
        End If

        Userbox = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByOwner(sUserName)
        If Userbox Is Nothing Then
            Return 0
        End If
        Return Userbox.Count
    End Function

End Class
End Namespace
