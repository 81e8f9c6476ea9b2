' Shows the device's authentication users in a list view and drives adding, editing, deleting,
' copying, pasting, counter clearing, limit setting and IC card reading for them. All edits go to
' m_DeviceInfo.DeviceData.Authentication.UserCollection, the working collection. The matching
' collection under DeviceDataB02 serves as the baseline that decides whether a user is Appended,
' Registered or Modified. Each list row keeps in its Tag the index of its user in the working
' collection, and GetObject, SelectedObject and SelectedObjectIndex use that Tag to turn rows back
' into users. After a change the handlers recount entries with GetDataCount, redraw rows,
' recompute menu and button states with SetButtonsEnabled, and call m_ParameterInfo.UpdateTree.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth

Namespace GUI.MdiChild.AuthSetting

    ''' <summary>
    ''' The view reads and writes device data through m_DeviceInfo and takes columns, messages, help
    ''' paths and the owning device view from m_ParameterInfo; both come in through the constructor
    ''' and are passed on to the base.
    ''' </summary>
    Public Class MfpUserSetting
        Inherits AbstractMfpView

#Region "コンストラクタ"

        ''' <summary>
        ''' Order matters here: the base gets the three objects first, InitializeComponent then
        ''' creates the controls, and only after that can myInit read lblUserItemCount.Text, style
        ''' the list and attach the list view handlers.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化

            '初期処理、外観、コントロール設定
            myInit()

        End Sub

#End Region

#Region "フィールド"

        ''' <summary>
        ''' Created in myInit with the message box title from m_ParameterInfo; every error and
        ''' yes/no prompt of this view goes through it.
        ''' </summary>
        Private myMessageBox As Library.CMessageBox
        ''' <summary>
        ''' Unit text put after the counts in lblUserItemCount; myInit takes it once from the
        ''' label's designer text, before DispEntryCount overwrites the label with counts.
        ''' </summary>
        Private myItemUnit As String
        ''' <summary>
        ''' Separator placed between the entry count and the maximum count in the count label.
        ''' </summary>
        Private mySpltUnit As String
        ''' <summary>
        ''' Free slot count written by Utility.CUser.DataCount inside GetDataCount; IsDataFull and
        ''' GetEmptyUnder read it, so the add and paste states follow the most recent recount.
        ''' </summary>
        Private myEmptyCount As Integer
        ''' <summary>
        ''' Entry count from the most recent GetDataCount, which is also what GetDataCount returns
        ''' to its callers.
        ''' </summary>
        Private myEntryCount As Integer
        '機能一覧表示のデータユニット用データオブジェクト 2009.10.15
        Private myResultCounterLimitSetting As GUI.Setting.Authentication.CResultCounterLimitSetting
#End Region

#Region "初期処理"

        ''' <summary>
        ''' One-time setup run from the constructor after InitializeComponent; it creates the helper
        ''' objects, styles the form, builds the columns and wires the list view events.
        ''' </summary>
        Private Sub myInit()


            ' The counter settings object is created once per view and reused by
            ' ClearCounterProcess and CounterLimitSettingProcess, which refill its target and
            ' counts before each dialog; its monochrome flag is set only here.
            myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)
            myResultCounterLimitSetting = New GUI.Setting.Authentication.CResultCounterLimitSetting
            myResultCounterLimitSetting.IsMonochrom = m_DeviceInfo.IsMonoMachine

            ' Applies the shared style and tooltips to the form's controls before the list is
            ' styled.
            Library.CFormUtility.SetControlStyle(Me, ToolTip1)
            'マルチリソース化に伴いコンテキストメニューの設定を追加
            Library.CFormUtility.SetResourceContext(Me, EditContextMenuUser)

            ' Builds the list style and columns before any data is added; DispListView and
            ' DispListViewItem rely on these columns being in place.
            InitListView()

            'DataCountをStringFormatで構成
            myItemUnit = Space(1) & lblUserItemCount.Text
            ' With a designer label text of "items", a count of 12 out of 1000 is later shown as
            ' "12 / 1000 items".
            mySpltUnit = Space(1) & "/" & Space(1)

            ' Attached with AddHandler instead of Handles, so these three handlers are live only
            ' once myInit has run.
            AddHandler lstUser.MouseUp, AddressOf lstUser_MouseUp
            AddHandler lstUser.KeyUp, AddressOf lstUser_KeyUp
            AddHandler lstUser.DoubleClick, AddressOf lstUser_DoubleClick

            'ICカード情報連続読込み
            btnICCard.Text = "ICカード情報連続読込み"

        End Sub

        ''' <summary>
        ''' Styles lstUser with the context menu and icon list, then rebuilds its columns from
        ''' UserListColumn; the column setting handler repeats the ResetListColumns call after the
        ''' user changes the columns.
        ''' </summary>
        Private Sub InitListView()

            Library.CFormUtility.SetListViewStyle(lstUser, EditContextMenuUser, ctlIconList.Items, True)

            Utility.CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)

        End Sub


        ''' <summary>
        ''' Filter hook for DispListView; because it returns True for each user, the running row
        ''' number in DispListView equals the collection index, which the Tag lookups and the
        ''' AllItem loops depend on.
        ''' </summary>
        Private Function IsView(ByVal objUserInfo As CUserInfo) As Boolean

            '削除データも表示する対象
            Return True

        End Function

        ''' <summary>
        ''' Maps an item number, taken from UserListColumn(j).ItemNo, to the cell text for one user.
        ''' Number 0 is the status text used for the first column, 13 is the owned box count, and a
        ''' number without a case gives an empty string.
        ''' </summary>
        Private Function GetItemData(ByVal objUserInfo As CUserInfo, ByVal intItemNo As Integer) As String

            With objUserInfo

                Select Case intItemNo

                    Case 0

                        Return m_ParameterInfo.GetStatusMessage(.EditFlag)

                    Case 1

                        ' IsAuthTypeDevice(False) asks IsAuthTypeServer with True; when that
                        ' reports no server type, only the user name is shown. Otherwise user
                        ' "user1" on server "srv1" shows as "user1 - srv1", and an empty server
                        ' name shows the name alone.
                        If IsAuthTypeDevice(False) = True Then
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

                        ' The print cell is built by m_ParameterInfo from the whole
                        ' AuthUserSetting, not from one flag.
                        Return m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting)

                    ' Copy, scan, fax, print and print send use the three-way values ending in 2
                    ' and GetFunctionEnabled3way, while box, scan to USB, auth device, mobile
                    ' print and USB read use two-way flags with GetFunctionEnabled.
                    Case 4

                        '.AuthUserSetting.FunctionLimit.IsEnableCopyを.AuthUserSetting.FunctionLimit.EnableCopy2に変更
                        Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableCopy2)

                    Case 5

                        '.AuthUserSetting.FunctionLimit.IsEnableScanを.AuthUserSetting.FunctionLimit.EnableScan2に変更
                        Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableScan2)

                    Case 6

                        '.AuthUserSetting.FunctionLimit.IsEnableFaxを.AuthUserSetting.FunctionLimit.EnableFaxSend2に変更
                        Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableFaxSend2)

                    Case 7

                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableBox)

                    Case 8

                        Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnablePrint2)

                    Case 9

                        '.AuthUserSetting.FunctionLimit.IsEnablePrintSendを.AuthUserSetting.FunctionLimit.EnablePrintSend2に変更
                        Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                    ' Each counter cell combines the limit switch, the limit value and the current
                    ' count through GetCounterLimit; the total counter is read with the monochrome
                    ' flag, while colour and black-and-white below take the UserAndTrack setting.
                    Case 10

                        '名前空間が重なり古い定義の方のAuthCounterを取得してしまい、Nullが返りGUIで動作停止する対応（TotalCounterを加えることで意図しないAuthCounterを取得しない様にする）
                        Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn, .AuthUserSetting.TotalPrint.Limit, .AuthCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))


                    Case 11

                        '名前空間が重なり古い定義の方のAuthCounterを取得してしまい、Nullが返りGUIで動作停止する対応（ColorCounterを加えることで意図しないAuthCounterを取得しない様にする）
                        Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn, .AuthUserSetting.ColorPrint.Limit, .AuthCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))


                    Case 12

                        '名前空間が重なり古い定義の方のAuthCounterを取得してしまい、Nullが返りGUIで動作停止する対応（BwCounterを加えることで意図しないAuthCounterを取得しない様にする）
                        Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn, .AuthUserSetting.BwPrint.Limit, .AuthCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))


                    Case 14

                        ' Box cell combines the box number limit switch and its value; it shows no
                        ' count.
                        Return m_ParameterInfo.GetBoxLimit(.AuthUserSetting.BoxNumberLimit.IsLimitOn, .AuthUserSetting.BoxNumberLimit.Limit)

                    Case 15
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

                    Case 16
                        Return m_ParameterInfo.GetAddressManualInputFunctionEnabled(.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                    Case 17
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)

                    Case 18
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)

                    Case 19  ' 2017/3/9    v4.1.15100.12191   バグNo.799 状態項目の追加
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableUsbRead)

                    ' The literal "On" selects the first lookup; any other AccountStop value, the
                    ' empty string included, goes through AccountNonStop.
                    Case 20

                        If .AuthUserSetting.AccountStop = "On" Then
                            Return m_ParameterInfo(.AuthUserSetting.AccountStop)

                        Else
                            Return m_ParameterInfo.AccountNonStop(.AuthUserSetting.AccountStop)

                        End If

                    ' The box count looks the user up by name and server in the DeviceDataB02 box
                    ' list, with the server flag from IsAuthTypeServer deciding how the server
                    ' part is used.
                    Case 13
                        '所有Boxデータの表示数を取得
                        Return Utility.CUser.GetUserBoxCount(.AuthUserSetting.UserName, .AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False)).ToString

                    Case Else

                        Return ""

                End Select

            End With

        End Function

#End Region

#Region "一覧表示処理"

        ''' <summary>
        ''' Rebuilds every row from the working user collection, then reselects, updates the button
        ''' states and recounts; the add, paste and column setting handlers call it when the set of
        ''' rows or columns has changed.
        ''' </summary>
        Public Sub DispListView()

            ' j walks the column definitions; i counts added rows and becomes each row's Tag.
            Dim j As Integer
            Dim i As Integer = 0

            ' Wait cursor for the whole rebuild; it is restored at the end only when no exception
            ' leaves the method.
            Me.Cursor = Cursors.WaitCursor

            With lstUser

                ' BeginUpdate holds off redraws until EndUpdate, so adding many rows repaints
                ' once.
                .BeginUpdate()
                .SelectedIndices.Clear()
                .Items.Clear()
                ' Without a sorter, rows stay in collection order, which is what lets row i and
                ' collection index i name the same user.
                .ListViewItemSorter = Nothing

                For Each o As CUserInfo In m_DeviceInfo.DeviceData.Authentication.UserCollection

                    If IsView(o) Then

                        Dim lvi As System.Windows.Forms.ListViewItem
                        ' Items.Add fills column 0 with the status text and sets the icon from
                        ' UCtlIconListAuth for this user.
                        lvi = .Items.Add(GetItemData(o, 0), GUI.Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(o))

                        With lvi

                            ' Column 0 was filled by Items.Add, so the loop starts at 1 and adds a
                            ' subitem only for visible columns; hidden columns take no cell, so
                            ' cell positions follow the visible column count, not j.
                            For j = 1 To m_ParameterInfo.UserListColumn.Count - 1

                                If m_ParameterInfo.UserListColumn(j).ColumnVisible Then

                                    .SubItems.Add(GetItemData(o, m_ParameterInfo.UserListColumn(j).ItemNo))

                                End If

                            Next

                            ' Tag is the user's index in the working collection; it is stored as
                            ' an Integer here.
                            .Tag = i

                        End With

                        i = i + 1
                    End If

                Next

                .EndUpdate()

                ' Selects the first row when the list is not empty so edit and delete have a
                ' target; an empty list leaves nothing selected and SetButtonsEnabled takes its
                ' zero-selection branch.
                If .Items.Count > 0 Then

                    If .SelectedItems.Count = 0 Then

                        '2010.09.01 行全体がハイライト表示されるよう修正
                        .Items(0).Selected = True

                    End If

                End If

            End With

            ' Buttons are set before the count label is redrawn; both depend on the rows added
            ' above.
            SetButtonsEnabled()
            GetDataCount()

            Me.Cursor = Cursors.Default

        End Sub

#End Region

#Region "一覧更新処理"

        ''' <summary>
        ''' Refreshes text and icons of existing rows without adding or removing any; row count and
        ''' Tags must already match the collection, which is why the delete handler renumbers the
        ''' Tags before calling it.
        ''' </summary>
        Private Sub UpDateListView()

            For Each itm As ListViewItem In lstUser.Items

                DispListViewItem(itm)

            Next

        End Sub

        ''' <summary>
        ''' Rewrites the icon and cells of one existing row from the user its Tag points to.
        ''' </summary>
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

            Dim objUserInfo As CUserInfo

            Dim j As Integer
            Dim intColumn As Integer

            ' The Tag gives the collection index, so the row's position in the list does not
            ' matter here.
            objUserInfo = GetObject(GetObjectIndex(objListViewItem))

            With objListViewItem

                .ImageIndex = GUI.Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objUserInfo)
                ' intColumn advances only on visible columns, mirroring how DispListView added the
                ' subitems; the row must have been built with the current column settings or
                ' SubItems would be indexed wrongly.
                intColumn = 0
                .SubItems(intColumn).Text = GetItemData(objUserInfo, 0)

                For j = 1 To m_ParameterInfo.UserListColumn.Count - 1

                    If m_ParameterInfo.UserListColumn(j).ColumnVisible Then

                        intColumn += 1
                        .SubItems(intColumn).Text = GetItemData(objUserInfo, m_ParameterInfo.UserListColumn(j).ItemNo)

                    End If

                Next

            End With

        End Sub

#End Region

#Region "画面リサイズ"

        Private Sub MfpUserSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        End Sub

#End Region

#Region " フォームロード"
        ''' <summary>
        ''' Counts first so the label and myEmptyCount are set before DispListView, whose
        ''' SetButtonsEnabled call reads myEmptyCount.
        ''' </summary>
        Private Sub MfpUserSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load

            GetDataCount()

            'リスト表示
            DispListView()

        End Sub
#End Region

#Region "一覧項目設定"

        ''' <summary>
        ''' On OK the new column set replaces UserListColumn, the columns are rebuilt and resized,
        ''' and the whole list is redrawn, since cell positions depend on which columns are visible.
        ''' An exception is shown as a message, and the Finally disposes the dialog on every path.
        ''' </summary>
        Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click

            Dim objFrm As FListColumnSetting = New FListColumnSetting(m_ParameterInfo.UserListColumn, m_ParameterInfo.HelpFolderPath)

            Try

                With objFrm

                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                        m_ParameterInfo.UserListColumn = .ListColumnCollection

                        Utility.CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)

                        CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserListColumn, lstUser)

                        DispListView()

                        'ツリー更新
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

                    End If

                End With

            Catch ex As Exception
                myMessageBox.ShowErrorMsgJapanese(ex.Message, "")

            Finally

                objFrm.Dispose()
                objFrm = Nothing

            End Try

        End Sub

#End Region

#Region "追加"
        Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click

            '------------------------------
            '選択されたテンプレートを入力
            '------------------------------

            Dim objTemplate As GUI.Setting.Authentication.User.Template.FList
            ' The edit dialog is created only when a template user was obtained.
            Dim objEdit As GUI.Setting.Authentication.User.FEdit

            Dim intIndex As Integer
            ' Default template taken from the owning device view; it decides whether the template
            ' list dialog is shown.
            Dim objTemplateDefault As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()

            Dim objTemplateUserInfo As CUserInfo = Nothing

            Dim blnIsMonochrom As Boolean
            blnIsMonochrom = m_DeviceInfo.IsMonoMachine

            ' 2014/12/10 v3.0.5.0 CApplicationOptionは継承していない DataObject2つの検討時に確認する
            ' AppOptionをAppOptionインターフェースに定義しなおしたことにより追加
            Dim objAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption = CParameterInfo.GetAppOption
            ' With auto-apply, the template at DefaultIndex is converted without asking; otherwise
            ' the template list dialog decides, and cancelling it leaves objTemplateUserInfo at
            ' Nothing so no user is added.
            If objTemplateDefault.UserTemplateAutoApply Then
                objTemplateUserInfo = DataConvertV65.UnityToUnity.V50toV65.UserAuth.CUser.ConvertItem(objTemplateDefault.UserTemplateListV50(objTemplateDefault.UserTemplateListV50.DefaultIndex).Template, objTemplateUserInfo, objAppOption, blnIsMonochrom)

            Else

                ' The last argument is True here, as in the single edit and add dialogs below.
                objTemplate = New GUI.Setting.Authentication.User.Template.FList(m_ParameterInfo, m_DeviceInfo, True)

                With objTemplate

                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                        objTemplateUserInfo = DataConvertV65.UnityToUnity.V50toV65.UserAuth.CUser.ConvertItem(.SelectedTemplateV50.Template, objTemplateUserInfo, objAppOption, blnIsMonochrom)

                    End If

                    .Dispose()

                End With

                objTemplate = Nothing

            End If

            ' Nothing obtained from a template means the add was cancelled; only the focus is
            ' restored below.
            If Not objTemplateUserInfo Is Nothing Then

                ' On a monochrome device the black-and-white and colour print settings taken from
                ' the template are reset to their defaults before editing.
                If (blnIsMonochrom) Then
                    objTemplateUserInfo.AuthUserSetting.BwPrint.SetDefault()         '初期値設定
                    objTemplateUserInfo.AuthUserSetting.ColorPrint.SetDefault()      '初期値設定
                End If

                '機能制限の参照状況を初期化
                Utility.CUser.InitReferGroupList(objTemplateUserInfo)


                ' The edit dialog receives the template user through Copy for both the edited and
                ' the original values, and a Copy of the track collection. UserBoxCount is 0
                ' because a new user owns no boxes yet.
                objEdit = New GUI.Setting.Authentication.User.FEdit(m_ParameterInfo, m_DeviceInfo, True)

                With objEdit

                    objTemplateUserInfo.IsDisplayValue = False

                    ' ListIndex is the current row count, the position the new user takes when
                    ' appended.
                    .ListIndex = lstUser.Items.Count
                    .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
                    .EditUserInfo = objTemplateUserInfo.Copy
                    .OriginalUserInfo = objTemplateUserInfo.Copy
                    .UserBoxCount = 0

                    ' Only an OK adds the user: it is flagged Appended, made displayable, added to
                    ' the end of the working collection, counted, and the list rebuilt.
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                        .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                        .EditUserInfo.IsDisplayValue = True

                        '追加の場合はデータの表示を行う
                        'objUserの内容が当該インデックスに入っているデータを表示している。
                        m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)

                        ' GetDataCount returns the entry count after the add; with 4 entries the
                        ' new row is taken to be Items(3), which is selected after clearing the
                        ' selection that DispListView made.
                        intIndex = GetDataCount()

                        DispListView()

                        '選択解除
                        ClearSelectedRow()
                        '追加行選択
                        Me.lstUser.Items(intIndex - 1).Selected = True
                        SetButtonsEnabled()

                        ' The tree is refreshed only when a user was added.
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

                    End If
                End With
                ' Dispose runs whether or not the edit dialog returned OK.
                objEdit.Dispose()
                objEdit = Nothing
            End If

            lstUser.Focus()

        End Sub

        ''' <summary>
        ''' Deselects the selected rows so that afterwards only the appended row is selected.
        ''' </summary>
        Private Sub ClearSelectedRow()

            For Each lvi As ListViewItem In lstUser.SelectedItems

                lvi.Selected = False

            Next

        End Sub

#End Region

#Region "編集"

        ''' <summary>
        ''' Routes by selection size: none shows an error, one opens the single edit dialog, and
        ''' more open the combined edit for all selected users.
        ''' </summary>
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

            Select Case lstUser.SelectedItems.Count

                Case 0

                    myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")

                Case 1

                    SingleEdit()

                Case Else

                    MultiEdit()

            End Select

        End Sub

        ''' <summary>
        ''' Edits several users at once. GetList folds the selected users into one CUserInfo and
        ''' records in objEditState how each field compares across them. The dialog runs with
        ''' ListIndex -1 and a default original, and on OK SetList applies the result to each
        ''' selected user.
        ''' </summary>
        Private Sub MultiEdit()

            Dim objEditState As New GUI.Setting.Authentication.Parameter.CUserEditState

            Dim objEditUserInfo As CUserInfo

            Dim objOriginal As CUserInfo

            objEditUserInfo = GetList(objEditState)
            objOriginal = New CUserInfo
            ' A default user stands in as the original because no single baseline entry matches a
            ' group of users.
            objOriginal.SetDefault()

            Dim objEdit As GUI.Setting.Authentication.User.FEdit = New GUI.Setting.Authentication.User.FEdit(m_ParameterInfo, m_DeviceInfo, False)

            With objEdit

                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
                .ListIndex = -1
                .EditState = objEditState
                .EditUserInfo = objEditUserInfo
                .OriginalUserInfo = objOriginal
                .UserBoxCount = 0

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                    SetList(.EditUserInfo, objEditState)

                    ' Rows are refreshed in place; the set of users did not change, so no rebuild
                    ' is needed.
                    UpDateListView()

                    lstUser.Focus()

                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

                End If

            End With

            objEdit.Dispose()
            objEdit = Nothing

        End Sub

        ''' <summary>
        ''' For each selected row, hands each field pair of the combined edit result and that user
        ''' to the matching state object's Move, then sets the icon and the user's edit flag. The
        ''' fields here pair one to one with the Compare calls in GetList.
        ''' </summary>
        Private Sub SetList(ByVal objEdit As CUserInfo, ByVal objEditState As GUI.Setting.Authentication.Parameter.CUserEditState)

            Dim objData As CUserInfo
            Dim j As Integer
            Dim i As Integer
            Dim strIconID As String

            ' Empty icon string passed to Validator for each user.
            strIconID = ""

            '編集状態
            For i = 0 To lstUser.SelectedItems.Count - 1

                ' j is the user's index in the working collection, read from the Tag of the i-th
                ' selected row.
                j = SelectedObjectIndex(i)
                objData = GetObject(j)


                With objEditState

                    'パスワード
                    .PasswordText.Move(objEdit.AuthUserSetting.Password, objData.AuthUserSetting.Password)

                    'メールアドレス
                    .MailAddressText.Move(objEdit.AuthUserSetting.Address, objData.AuthUserSetting.Address)

                    'TrackID
                    .TrackCombo.Move(objEdit.AuthUserSetting.TrackName, objData.AuthUserSetting.TrackName)

                    'カラー印刷ページ
                    .ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, objData.AuthUserSetting.ColorPrint.IsPrint)

                    'モノクロ印刷ページ
                    .BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, objData.AuthUserSetting.BwPrint.IsPrint)

                    'コピー
                    .CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objData.AuthUserSetting.FunctionLimit.IsEnableCopy)

                    'スキャン
                    .ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objData.AuthUserSetting.FunctionLimit.IsEnableScan)

                    'ファクス
                    .FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objData.AuthUserSetting.FunctionLimit.IsEnableFaxSend)

                    'ボックス
                    .BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objData.AuthUserSetting.FunctionLimit.IsEnableBox)

                    'プリント
                    .PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objData.AuthUserSetting.FunctionLimit.IsEnablePrint)

                    'プリントSend
                    .PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objData.AuthUserSetting.FunctionLimit.IsEnablePrintSend)

                    'カラーSend
                    .ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, objData.AuthUserSetting.ColorSend.IsSend)

                    'ScanToUSB
                    .ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objData.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

                    'AddressBookRef
                    .AddressManualInputEnabled.Move(objEdit.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objData.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                    'Limit
                    .LimitSetting.Move(objEdit.AuthUserSetting, objData.AuthUserSetting, objEdit.IsExecuteCounterClear, objData.IsExecuteCounterClear)

                    ' Limit and box limit settings move whole AuthUserSetting objects, the limit
                    ' one also with the counter clear flags, rather than a single field.
                    .BoxLimitSetting.Move(objEdit.AuthUserSetting, objData.AuthUserSetting)
                    .ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence, objData.AuthUserSetting.ReferLicence)

                    .AccountStopSetting.Move(objEdit.AuthUserSetting.IsAccountStop, objData.AuthUserSetting.IsAccountStop)

                    '#15746 Empowerment Authorityの項目を追加
                    .EmpowermentAuthorityAdminSetting.Move(objEdit.AuthUserSetting.EmpowermentAuthority.IsAdmin, objData.AuthUserSetting.EmpowermentAuthority.IsAdmin)

                    .EmpowermentAuthorityBoxAdminSetting.Move(objEdit.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, objData.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)

                    'AuthCustomPattern 2010.04.16 add
                    .CopyCustomPatternEnable.Move(objEdit.AuthUserSetting.CopyCustomPattern.IsEnable, objData.AuthUserSetting.CopyCustomPattern.IsEnable)
                    .ScanCustomPatternEnable.Move(objEdit.AuthUserSetting.ScanCustomPattern.IsEnable, objData.AuthUserSetting.ScanCustomPattern.IsEnable)
                    .CopyCustomPattern.Move(objEdit.AuthUserSetting.CopyCustomPattern.CustomPattern, objData.AuthUserSetting.CopyCustomPattern.CustomPattern)
                    .ScanCustomPattern.Move(objEdit.AuthUserSetting.ScanCustomPattern.CustomPattern, objData.AuthUserSetting.ScanCustomPattern.CustomPattern)

                    .EnableAuthDevice.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objData.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)

                    .EnableMobilePrint.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objData.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)

                    .EnableUsbRead.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objData.AuthUserSetting.FunctionLimit.IsEnableUsbRead)    ' 2017/3/9    v4.1.15100.12191   バグNo.799 状態項目の追加

                    '3値対応　2010.11.08　追加　　
                    .CopyEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableCopy2, objData.AuthUserSetting.FunctionLimit.EnableCopy2)
                    .ScanEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableScan2, objData.AuthUserSetting.FunctionLimit.EnableScan2)
                    .FaxEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFaxSend2, objData.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                    .PrintEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrint2, objData.AuthUserSetting.FunctionLimit.EnablePrint2)
                    .PrintSendEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrintSend2, objData.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                    '2011.06.02 追加
                    .SynchronizedTrackEnable.Move(objEdit.AuthUserSetting.IsSynchronizedTrack, objData.AuthUserSetting.IsSynchronizedTrack)

                End With


                'IconID に値がある場合は編集対象のアイコンIDをセット
                If objEdit.AuthUserSetting.IconID.Length > 0 Then
                    ' GetList leaves IconID empty when the selected users' icons differ, so a
                    ' mixed selection keeps each user's own icon unless an icon was set in the
                    ' dialog.
                    objData.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
                End If


                '入力チェック
                If Not Utility.CUser.Validator(objData, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceData.Authentication.AuthSetting, j, m_DeviceInfo.DeviceData.Authentication.UserCollection, m_DeviceInfo.DeviceData.Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), strIconID, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                    ' Flag order: a failed check gives OnError; otherwise an index past the end of
                    ' the baseline gives Appended (with 5 baseline users, j = 5 gives 6 > 5), a
                    ' user equal to its baseline entry gives Registered, and any other gives
                    ' Modified.
                    objData.EditFlag = CEnumDefine.EEditFlag.OnError

                ElseIf j + 1 > GetOriginalCollection.Count Then
                    objData.EditFlag = CEnumDefine.EEditFlag.Appended

                ElseIf objData.Equals(GetOriginalInfo(j)) Then

                    objData.EditFlag = CEnumDefine.EEditFlag.Registered

                Else
                    objData.EditFlag = CEnumDefine.EEditFlag.Modified

                End If

            Next

        End Sub

        ''' <summary>
        ''' Builds the combined user for MultiEdit from a Copy of the first selected user; each
        ''' further selected user is compared field by field into objEditState, and IconID is kept
        ''' only while the users share it.
        ''' </summary>
        Private Function GetList(ByVal objEditState As GUI.Setting.Authentication.Parameter.CUserEditState) As CUserInfo

            Dim i As Integer
            Dim strIconID As String
            Dim objData As CUserInfo

            ' The first selected user's icon is the starting candidate for a shared icon.
            strIconID = GetObject(SelectedObjectIndex(0)).AuthUserSetting.IconID
            GetList = GetObject(SelectedObjectIndex(0)).Copy()
            'DBに無いのでスペース不可
            GetList.AuthUserSetting.UserName = "U"

            ' The loop starts at 1 because the first selected user is already the base.
            For i = 1 To lstUser.SelectedItems.Count - 1

                objData = GetObject(SelectedObjectIndex(i))

                '全て同じ ？
                If strIconID <> objData.AuthUserSetting.IconID Then
                    ' Once two icons differ the candidate becomes empty and stays empty for the
                    ' rest of the loop.
                    strIconID = ""
                End If

                With objEditState

                    'パスワード
                    .PasswordText.Compare(GetList.AuthUserSetting.Password, objData.AuthUserSetting.Password)

                    'メールアドレス
                    .MailAddressText.Compare(GetList.AuthUserSetting.Address, objData.AuthUserSetting.Address)

                    'トラックID
                    .TrackCombo.Compare(GetList.AuthUserSetting.TrackName, objData.AuthUserSetting.TrackName)

                    'カラー印刷ページ
                    .ColorEnabledCheck.Compare(GetList.AuthUserSetting.ColorPrint.IsPrint, objData.AuthUserSetting.ColorPrint.IsPrint)

                    'モノクロ印刷ページ
                    .BwEnabledCheck.Compare(GetList.AuthUserSetting.BwPrint.IsPrint, objData.AuthUserSetting.BwPrint.IsPrint)

                    'コピー
                    .CopyEnabledCheck.Compare(GetList.AuthUserSetting.FunctionLimit.IsEnableCopy, objData.AuthUserSetting.FunctionLimit.IsEnableCopy)

                    'スキャン
                    .ScanEnabledCheck.Compare(GetList.AuthUserSetting.FunctionLimit.IsEnableScan, objData.AuthUserSetting.FunctionLimit.IsEnableScan)

                    'ファクス
                    .FaxEnabledCheck.Compare(GetList.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objData.AuthUserSetting.FunctionLimit.IsEnableFaxSend)

                    'ボックス
                    .BoxEnabledCheck.Compare(GetList.AuthUserSetting.FunctionLimit.IsEnableBox, objData.AuthUserSetting.FunctionLimit.IsEnableBox)

                    'プリント
                    .PrintEnabledCheck.Compare(GetList.AuthUserSetting.FunctionLimit.IsEnablePrint, objData.AuthUserSetting.FunctionLimit.IsEnablePrint)

                    'プリントSend
                    .PrintSendEnabledCheck.Compare(GetList.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objData.AuthUserSetting.FunctionLimit.IsEnablePrintSend)

                    'カラーSend
                    .ColorSendEnabledCheck.Compare(GetList.AuthUserSetting.ColorSend.IsSend, objData.AuthUserSetting.ColorSend.IsSend)

                    'ScanToUSB
                    .ScanToUSBEnabledCheck.Compare(GetList.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objData.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

                    'Limit
                    .LimitSetting.Compare(GetList.AuthUserSetting, objData.AuthUserSetting, GetList.IsExecuteCounterClear, objData.IsExecuteCounterClear)
                    .BoxLimitSetting.Compare(GetList.AuthUserSetting, objData.AuthUserSetting)
                    .ReferSetting.Compare(GetList.AuthUserSetting.ReferLicence, objData.AuthUserSetting.ReferLicence)

                    'AddressBookRef
                    .AddressManualInputEnabled.Compare(GetList.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objData.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                    .EnableAuthDevice.Compare(GetList.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objData.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)

                    .EnableMobilePrint.Compare(GetList.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objData.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)

                    .EnableUsbRead.Compare(GetList.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objData.AuthUserSetting.FunctionLimit.IsEnableUsbRead)   ' 2017/3/9    v4.1.15100.12191   バグNo.799 状態項目の追加

                    .AccountStopSetting.Compare(GetList.AuthUserSetting.IsAccountStop, objData.AuthUserSetting.IsAccountStop)

                    '#15746 Empowerment Authorityの項目を追加
                    .EmpowermentAuthorityAdminSetting.Compare(GetList.AuthUserSetting.EmpowermentAuthority.IsAdmin, objData.AuthUserSetting.EmpowermentAuthority.IsAdmin)

                    .EmpowermentAuthorityBoxAdminSetting.Compare(GetList.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, objData.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)

                    'AuthCustomPattern 2010.04.16 add
                    .CopyCustomPatternEnable.Compare(GetList.AuthUserSetting.CopyCustomPattern.IsEnable, objData.AuthUserSetting.CopyCustomPattern.IsEnable)
                    .ScanCustomPatternEnable.Compare(GetList.AuthUserSetting.ScanCustomPattern.IsEnable, objData.AuthUserSetting.ScanCustomPattern.IsEnable)
                    .CopyCustomPattern.Compare(GetList.AuthUserSetting.CopyCustomPattern.CustomPattern, objData.AuthUserSetting.CopyCustomPattern.CustomPattern)
                    .ScanCustomPattern.Compare(GetList.AuthUserSetting.ScanCustomPattern.CustomPattern, objData.AuthUserSetting.ScanCustomPattern.CustomPattern)

                    '3値対応　2010.11.08　追加　　
                    .CopyEnabledCheck2.Compare(GetList.AuthUserSetting.FunctionLimit.EnableCopy2, objData.AuthUserSetting.FunctionLimit.EnableCopy2)
                    .ScanEnabledCheck2.Compare(GetList.AuthUserSetting.FunctionLimit.EnableScan2, objData.AuthUserSetting.FunctionLimit.EnableScan2)
                    .FaxEnabledCheck2.Compare(GetList.AuthUserSetting.FunctionLimit.EnableFaxSend2, objData.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                    .PrintEnabledCheck2.Compare(GetList.AuthUserSetting.FunctionLimit.EnablePrint2, objData.AuthUserSetting.FunctionLimit.EnablePrint2)
                    .PrintSendEnabledCheck2.Compare(GetList.AuthUserSetting.FunctionLimit.EnablePrintSend2, objData.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                    '2011.06.02 追加
                    .SynchronizedTrackEnable.Compare(GetList.AuthUserSetting.IsSynchronizedTrack, objData.AuthUserSetting.IsSynchronizedTrack)

                End With

            Next

            'IconID に値がある場合は編集対象のアイコンIDをセット
            GetList.AuthUserSetting.IconID = strIconID

        End Function

        ''' <summary>
        ''' Baseline users under DeviceDataB02. Working entries at indices up to its count minus one
        ''' are compared against it, and working entries beyond its count are treated as added in
        ''' this session.
        ''' </summary>
        Private Function GetOriginalCollection() As CUserInfoCollection

            Return m_DeviceInfo.DeviceDataB02.Authentication.UserCollection

        End Function

        ''' <summary>
        ''' Returns Nothing for an index past the baseline end, which callers treat as a user added
        ''' in this session; with 5 baseline users, index 5 gives Nothing and index 4 the last
        ''' baseline user.
        ''' </summary>
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CUserInfo

            '追加の場合の考慮
            If intIndex > GetOriginalCollection.Count - 1 Then

                Return Nothing

            Else

                Return GetOriginalCollection(intIndex)

            End If

        End Function

        ''' <summary>
        ''' Edits one selected user with FEdit, then sets its edit flag against the baseline, writes
        ''' it back, revalidates the collection and refreshes the rows.
        ''' </summary>
        Private Sub SingleEdit()

            Dim objEdit As GUI.Setting.Authentication.User.FEdit = New GUI.Setting.Authentication.User.FEdit(m_ParameterInfo, m_DeviceInfo, True)
            Dim intIndex As Integer
            Dim objOriginal As CUserInfo

            ' The Tag of the first selected row gives the collection index used for both the
            ' working and the baseline lookups.
            intIndex = SelectedObjectIndex(0)

            With objEdit

                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
                .ListIndex = intIndex
                .EditUserInfo = GetObject(intIndex).Copy()

                ' Rows in error and rows added this session are compared against a default user;
                ' any other row against a Copy of its baseline entry.
                If GetObject(intIndex).IsError Then

                    objOriginal = New CUserInfo
                    objOriginal.SetDefault()

                ElseIf GetObject(intIndex).EditFlag = CEnumDefine.EEditFlag.Appended Then

                    objOriginal = New CUserInfo
                    objOriginal.SetDefault()

                Else

                    objOriginal = GetOriginalInfo(intIndex).Copy()

                End If

                ' UserBoxCount is counted from the original's name and server in the DeviceDataB02
                ' box list, so an error or added row starts from the default user's name.
                .OriginalUserInfo = objOriginal

                '読込み用UserBoxCount取得
                .UserBoxCount = Utility.CUser.GetUserBoxCount(objOriginal.AuthUserSetting.UserName, objOriginal.AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False))

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    'EditFlagの設定
                    If intIndex + 1 > GetOriginalCollection.Count Then
                        .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended

                    ElseIf .EditUserInfo.Equals(GetOriginalInfo(intIndex)) Then

                        .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered

                    Else
                        .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                    End If
                    ' The dialog's result replaces the collection entry through GetObject's
                    ' setter.
                    GetObject(intIndex) = .EditUserInfo

                    '2回目以降のエラー判定で内容の上書き防止
                    With m_DeviceInfo.DeviceData
                        ' AllValidator is given both the working and the baseline user collections
                        ' along with the security, track and auth device settings, and checks the
                        ' whole collection, not only the edited user.
                        Utility.CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), .Authentication.UserCollection, m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_DeviceInfo.IsMonoMachine)
                    End With

                    GetDataCount()
                    UpDateListView()
                End If

            End With

            ' These steps run after a cancel as well, so buttons, focus and tree are refreshed
            ' whatever the dialog returned.
            SetButtonsEnabled()
            objEdit.Dispose()
            objEdit = Nothing
            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End Sub
#End Region

#Region "データ状況取得"

        ''' <summary>
        ''' DataCount fills the maximum, the entry count, the free count and a second free count
        ''' that is not kept; entry and free counts persist in the fields, the label is redrawn, and
        ''' the entry count is returned.
        ''' </summary>
        Private Function GetDataCount() As Integer
            Dim intMaxCount As Integer
            Dim intEmptyCount As Integer
            Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intEmptyCount)
            DispEntryCount(myEntryCount, intMaxCount)
            Return myEntryCount
        End Function

        Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)

            ' Builds "entry / max unit"; with 12 entries, a maximum of 1000 and the unit " items",
            ' the label reads "12 / 1000 items".
            lblUserItemCount.Text = intEntryCount.ToString + mySpltUnit + intMaxCount.ToString + myItemUnit


        End Sub
#End Region

#Region "削除"

        ''' <summary>
        ''' Updates the working box list for a user being deleted and returns True if any box was
        ''' changed.
        ''' </summary>
        Private Function UpdataBoxStatus4DeleteUser(ByVal objUser As CUserInfo, ByVal BoxOption As String) As Boolean
            UpdataBoxStatus4DeleteUser = False
            ' ユーザーボックスリストを検索して、ボックス属性がPrivateでownerが削除されるユーザーの場合の処理を実行する。
            With m_DeviceInfo.DeviceData.DeviceBox
                For i As Integer = 0 To .UserBoxList.Count - 1
                    ' GroupBoxは残すため対応不要
                    If .UserBoxList(i).ComInf.BoxAttribute.Attribute = "Group" Then
                        Continue For
                    End If
                    ' Boxes are matched to the user only by creator name, compared with Equals and
                    ' so case-sensitive.
                    If .UserBoxList(i).CreateInf.UserName.Equals(objUser.AuthUserSetting.UserName) = False Then
                        Continue For
                    End If
                    ' Only private boxes are touched: "Delete" flags the box Deleted, and "Public"
                    ' flags it Modified, makes it public and clears its owner. Any other BoxOption
                    ' leaves the box unchanged and the result False.
                    If .UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" Then
                        ' Box削除
                        If BoxOption = "Delete" Then
                            .UserBoxList(i).EditFlag = CEnumDefine.EEditFlag.Deleted
                            UpdataBoxStatus4DeleteUser = True
                        ' Box残す
                        ElseIf BoxOption = "Public" Then
                            .UserBoxList(i).EditFlag = CEnumDefine.EEditFlag.Modified
                            .UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                            .UserBoxList(i).CreateInf.UserName = ""
                            UpdataBoxStatus4DeleteUser = True
                        End If
                    End If
                Next
            End With
        End Function

        ''' <summary>
        ''' Confirms the delete, asking how owned boxes should be handled when a selected user owns
        ''' any. It then removes users added this session, flags other users Deleted with the chosen
        ''' box handling, reports users it refused, renumbers the Tags, revalidates and refreshes.
        ''' </summary>
        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            ' 1000件対応で、追加処理
            '「ユーザー情報のXXXXをBox登録している数が、Box数を超えているため削除できません。Box数を超える数のBoxをXXXXより、登録者を変更してください。」
            Dim myErrUserMessageHashTable As New Hashtable
            Dim intSelectedIndex As Integer
            Dim intListIndex As Integer
            Dim objUserInfo As CUserInfo
            Dim objOriginalInfo As CUserInfo
            Dim strAuthNo As String
            ' Becomes True when UpdataBoxStatus4DeleteUser changes any box.
            Dim blnDeleted As Boolean = False
            Dim objDeleteConfirm As FDialogBoxDelete
            Dim blnHasBox As Boolean = False
            Dim BoxOption As String = String.Empty
            ' First pass only decides which confirmation to show: it stops at the first selected
            ' user that owns at least one box in the working box list.
            For intListIndex = lstUser.SelectedItems.Count - 1 To 0 Step -1
                objUserInfo = SelectedObject(intListIndex)

                Dim count As Integer = CountOwnerBox(objUserInfo.AuthUserSetting.UserName)
                If count > 0 Then
                    blnHasBox = True
                    Exit For
                End If
            Next
            ' The box dialog returns which box handling to use; anything other than OK cancels the
            ' whole delete before any user is touched.
            If blnHasBox Then
                objDeleteConfirm = New FDialogBoxDelete(m_ParameterInfo, "")
                objDeleteConfirm.HelpKeyWord = "/data/PSDA_1deviceAuthSetting.html#user"
                objDeleteConfirm.ParentType = "user"
                'box削除する? 問答
                If objDeleteConfirm.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    objDeleteConfirm.Dispose()
                    Exit Sub
                End If
                ' Choosing to delete boxes also sets UserTrackBoxDeleteON on m_ParameterInfo;
                ' keeping them sets BoxOption to "Public".
                If objDeleteConfirm.BOXDeleteOption Then
                    BoxOption = "Delete"  'Delete
                    m_ParameterInfo.UserTrackBoxDeleteON = True
                Else
                    BoxOption = "Public" 'Publicとして残す
                End If
                objDeleteConfirm.Dispose()
            Else
                'Box所有していないので、通常の削除問答は残す
                If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") _
                    <> Windows.Forms.DialogResult.Yes Then
                    ' Any answer other than Yes cancels before any user is touched.
                    Exit Sub
                End If
            End If

            ' Runs from the last selected row to the first, so removing a row and its collection
            ' entry shifts only entries above it, and the Tags and SelectedIndices of rows still
            ' to be visited stay valid.
            For intListIndex = lstUser.SelectedItems.Count - 1 To 0 Step -1

                objUserInfo = SelectedObject(intListIndex)

                'Boxにオーナーとして登録しているユーザーの内、削除ユーザーの件数を取得
                'Box件数が上限を超えている場合はエラー出力対象にする
                If Not objUserInfo.AuthUserSetting.AuthNo Is Nothing AndAlso objUserInfo.AuthUserSetting.AuthNo.Length > 0 AndAlso Not objUserInfo.AuthUserSetting.AuthNo.Equals("0") AndAlso CountOwnerBox(objUserInfo.AuthUserSetting.UserName) > 150 Then
                    ' A user with a non-empty AuthNo other than "0" that owns more than 150 boxes
                    ' is not deleted and is reported below; with 160 owned boxes the user is kept.
                    myErrUserMessageHashTable(objUserInfo.AuthUserSetting.AuthNo) = objUserInfo.AuthUserSetting.UserName
                Else
                    ' Baseline entry for this user; Nothing marks a user added in this session.
                    objOriginalInfo = GetOriginalInfo(SelectedObjectIndex(intListIndex))

                    With objUserInfo

                        strAuthNo = .AuthUserSetting.AuthNo

                        ' No original record means the user was added in this session, so it is
                        ' dropped from the collection and the list at once. Users read from the
                        ' device stay in the collection, flagged Deleted.
                        If objOriginalInfo Is Nothing Then

                            m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objUserInfo)

                            ' The row position is read from SelectedIndices before the row is
                            ' deselected and removed.
                            intSelectedIndex = lstUser.SelectedIndices(intListIndex)

                            lstUser.Items(intSelectedIndex).Selected = False

                            lstUser.Items(intSelectedIndex).Remove()

                        Else
                            ' A baseline user stays in the collection and the list, flagged
                            ' Deleted, with the box handling to apply stored in BoxOperation.
                            .EditFlag = CEnumDefine.EEditFlag.Deleted
                            .AuthUserSetting.AuthNo = strAuthNo
                            ' Without the box dialog BoxOption is still empty, so the user's boxes
                            ' are handled as "Public".
                            If BoxOption = String.Empty Then
                                BoxOption = "Public"
                            End If
                            .AuthUserSetting.BoxOperation = BoxOption

                            ' VB's Or does not short-circuit, so UpdataBoxStatus4DeleteUser runs
                            ' for each such user even after blnDeleted is True.
                            blnDeleted = blnDeleted Or UpdataBoxStatus4DeleteUser(objUserInfo, BoxOption)

                        End If

                    End With
                End If
            Next

            ' Refused users are reported in one message after the loop, so the users that could be
            ' deleted are handled first.
            If myErrUserMessageHashTable.Count > 0 Then
                Dim strErrUserList As String
                strErrUserList = ""
                ' With several refused users, each gets a line from the per-user resource,
                ' followed by a closing line formatted with 151.
                If myErrUserMessageHashTable.Count > 1 Then
                    '複数ユーザー
                    For Each objErrData As String In myErrUserMessageHashTable.Values
                        strErrUserList = strErrUserList & String.Format(Library.CResource.GetResource("Message_Error_Users", "", ""), objErrData) & vbCrLf
                    Next
                    myMessageBox.ShowErrorMsgJapanese(strErrUserList + String.Format(Library.CResource.GetResource("Message_Error_TooMachUserslist", "", ""), 151), "")
                Else
                    '１ユーザのみ
                    For Each objErrData As String In myErrUserMessageHashTable.Values
                        ' With one refused user the loop just takes its single name for the
                        ' message, which is also formatted with 151.
                        strErrUserList = objErrData
                    Next
                    myMessageBox.ShowErrorMsgJapanese(String.Format(Library.CResource.GetResource("Message_Error_TooMachUserBox", "", ""), strErrUserList, 151), "")
                End If
            End If

            With m_DeviceInfo.DeviceData.Authentication

                ' After removals, rows and collection positions match one to one, so each row's
                ' Tag is reset to its new index; the Tag now holds a string, which CType in
                ' GetObjectIndex turns back into an Integer.
                If .UserCollection.Count > 0 Then

                    For intIndex As Integer = 0 To .UserCollection.Count - 1
                        Me.lstUser.Items(intIndex).Tag = intIndex.ToString
                    Next

                End If

            End With

            With m_DeviceInfo.DeviceData
                ' The whole collection is revalidated against the baseline after the delete, as in
                ' SingleEdit.
                Utility.CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), .Authentication.UserCollection, m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_DeviceInfo.IsMonoMachine)
            End With

            GetDataCount()
            UpDateListView()

            SetButtonsEnabled()

            lstUser.Focus()
            ' Unlike the other handlers, this passes True as the last UpdateTree argument.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, True)

        End Sub
#End Region

#Region "オブジェクト取得"

        ''' <summary>
        ''' Reads or replaces the user at a working collection index; the setter is how SingleEdit
        ''' and CardIdSerialRead store changed users.
        ''' </summary>
        Private Property GetObject(ByVal intObjectIndex As Integer) As CUserInfo

            Get

                Return m_DeviceInfo.DeviceData.Authentication.UserCollection(intObjectIndex)

            End Get

            Set(ByVal Value As CUserInfo)

                m_DeviceInfo.DeviceData.Authentication.UserCollection(intObjectIndex) = Value

            End Set

        End Property

        ''' <summary>
        ''' Reads a row's collection index from its Tag; CType accepts both the Integer set by
        ''' DispListView and the string set by the delete handler.
        ''' </summary>
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer

            Return CType(intListViewItem.Tag, Integer)

        End Function

        ''' <summary>
        ''' Maps a position within the selection to its user, or Nothing when the list or the
        ''' selection is empty.
        ''' </summary>
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CUserInfo

            Dim intObjectIndex As Integer
            intObjectIndex = SelectedObjectIndex(intSelectedIndex)

            If intObjectIndex < 0 Then

                Return Nothing

            Else

                Return Me.GetObject(intObjectIndex)

            End If

        End Function

        ''' <summary>
        ''' intSelectedIndex is a position within SelectedItems, not a row index; -1 means an empty
        ''' list or no selection, and a position past the selection count is not checked here.
        ''' </summary>
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

            If lstUser.Items.Count = 0 Then

                Return -1

            Else

                If lstUser.SelectedItems.Count = 0 Then

                    Return -1

                Else

                    Return GetObjectIndex(lstUser.SelectedItems(intSelectedIndex))

                End If

            End If

        End Function

#End Region

#Region "ボタン制御"

        ''' <summary>
        ''' Sets the enabled state of the buttons, context menu items and main menu items from the
        ''' selection, the selected users' status, the authentication type, the free slot count and
        ''' the clipboard.
        ''' </summary>
        Public Sub SetButtonsEnabled()

            Dim objDataEmptyStatus As CParameterInfo.DataEmptyStatus
            Dim objDataExistStatus As CParameterInfo.DataExistStatus
            Dim bolAllEdited As Boolean
            Dim bolDeleted As Boolean

            ' Free slot status is derived once and used only for the paste state below.
            objDataEmptyStatus = GetEmptyUnder()

            Select Case lstUser.SelectedItems.Count

                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    ' Adding needs device-type authentication and at least one free slot; the same
                    ' rule appears in each branch.
                    SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                    SetEnabledCopyButton(False)

                Case 1

                    ' Fills the three status outputs from the selected users; the exist status is
                    ' not used afterwards.
                    GetSelectedRowStatus(objDataExistStatus, bolAllEdited, bolDeleted)

                    Dim objUserInfo As CUserInfo = SelectedObject(0)
                    ' A single selection can be edited, deleted or copied only if its user exists
                    ' and is not flagged deleted.
                    If SelectedObject(0) IsNot Nothing AndAlso objUserInfo.IsExist Then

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

                Case Else

                    GetSelectedRowStatus(objDataExistStatus, bolAllEdited, bolDeleted)

                    ' Several rows can be edited together only when each selected user is an entry
                    ' and none is deleted.
                    SetEnabledEditButton(bolAllEdited And Not bolDeleted)
                    SetEnabledDeleteButton(Not bolDeleted)
                    SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull())
                    SetEnabledCopyButton(Not bolDeleted)

            End Select

            ' Paste needs device-type authentication, a non-empty user clipboard and a free slot.
            SetEnabledPasteButton(IsAuthTypeDevice() And IsExistCopyData(objDataEmptyStatus))
            SetEnabledSetDispItemButton(True)

            ' Any selected row flagged OnError or OnErrorDuplicate disables copy, whatever the cases above
            ' set.
            If isSelectedErrorData() = True Then
                SetEnabledCopyButton(False)
            End If

        End Sub

        ''' <summary>
        ''' LimitOver when no free slot is left (myEmptyCount is 0), otherwise Normal.
        ''' </summary>
        Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus


            If IsDataFull() = False Then

                Return CParameterInfo.DataEmptyStatus.LimitOver

            Else

                Return CParameterInfo.DataEmptyStatus.Normal

            End If

        End Function

        ''' <summary>
        ''' True as soon as any selected user is flagged OnError or OnErrorDuplicate.
        ''' </summary>
        Private Function isSelectedErrorData() As Boolean

            For Each itm As ListViewItem In Me.lstUser.SelectedItems
                Dim selObj As CUserInfo
                selObj = Me.GetObject(GetObjectIndex(itm))
                Select Case selObj.EditFlag
                    Case CEnumDefine.EEditFlag.OnError
                        Return True
                    Case CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return True
                End Select
            Next

            Return False

        End Function

        ''' <summary>
        ''' False when the device view holds no copied users; otherwise True only when a free slot
        ''' remains.
        ''' </summary>
        Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

            If m_ParameterInfo.FDeviceView.ClipBoardCountUser = 0 Then

                Return False

            Else

                Select Case objDataEmpty

                    Case CParameterInfo.DataEmptyStatus.LimitOver

                        Return False

                    Case CParameterInfo.DataEmptyStatus.Normal

                        Return True

                End Select

            End If

        End Function

        ''' <summary>
        ''' Maps Normal to True and LimitOver to False; any other value reaches the end of the
        ''' function and returns False, the Boolean default.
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
        ''' Maps ExistEntryData to True and NoEntryData to False; any other value returns False, the
        ''' Boolean default.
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
        ''' True while at least one free slot remains, as counted by the last GetDataCount.
        ''' </summary>
        Private Function IsDataFull() As Boolean

            If myEmptyCount = 0 Then

                Return False

            Else

                Return True

            End If

        End Function

        ''' <summary>
        ''' Summarises the selected users: whether any exists, whether all are entries, and whether
        ''' any is deleted. With 3 selected users, 2 of them entries and 1 deleted, it gives
        ''' ExistEntryData if any exists, bolAllEdited False and bolDeleted True.
        ''' </summary>
        Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)

            Dim i As Integer
            Dim intEntryRowCount As Integer
            Dim intExistRecordCount As Integer
            Dim intDeletedCount As Integer

            intEntryRowCount = 0
            intExistRecordCount = 0
            intDeletedCount = 0

            For i = 0 To lstUser.SelectedItems.Count - 1

                ' A selected row without a user stops the count at once with NoEntryData and both
                ' flags False.
                If SelectedObject(i) Is Nothing Then

                    objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                    bolAllEdited = False
                    bolDeleted = False

                    Exit Sub

                End If

                With SelectedObject(i)

                    If .IsEntry Then

                        intEntryRowCount += 1

                    End If

                    If .IsExist Then

                        intExistRecordCount += 1

                    End If

                    If .IsDeleted Then

                        intDeletedCount += 1

                    End If

                End With

            Next

            If intExistRecordCount = 0 Then

                objDataExist = CParameterInfo.DataExistStatus.NoEntryData

            Else

                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData

            End If

            ' All-edited compares the entry count with the full selection count, so one non-entry
            ' user clears it.
            If intEntryRowCount = lstUser.SelectedItems.Count Then

                bolAllEdited = True

            Else

                bolAllEdited = False

            End If

            If intDeletedCount > 0 Then

                bolDeleted = True

            Else

                bolDeleted = False

            End If

        End Sub

        ''' <summary>
        ''' Edit, delete, add and column setting each keep their button, context menu item and main
        ''' menu item in step; copy and paste below have no button.
        ''' </summary>
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)

            btnEdit_AcsD.Enabled = blnEnabled

            ctmEdit.Enabled = blnEnabled

            'メニュー制御
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

        End Sub

        Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)

            btnDelete_Acs.Enabled = blnEnabled

            ctmRemove.Enabled = blnEnabled

            'メニュー制御
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled

        End Sub

        Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)

            btnAdd_AcsD.Enabled = blnEnabled

            ctmAppend.Enabled = blnEnabled

            'メニュー制御
            m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled

        End Sub

        Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)

            btnListColumnSetting_AcsD.Enabled = blnEnabled

            ctmListColumnSetting.Enabled = blnEnabled

            'メニュー制御
            m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled

        End Sub

        Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)

            ctmCopy.Enabled = bEnabled
            'メニュー制御
            m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled

        End Sub

        Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)

            ctmPaste.Enabled = bEnabled
            'メニュー制御
            m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled

        End Sub

#End Region

#Region "カーソル移動時ボタン制御"

        ''' <summary>
        ''' Key and mouse releases on the list can change the selection, so the states are
        ''' recomputed after each.
        ''' </summary>
        Private Sub lstUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

            SetButtonsEnabled()

        End Sub

        Private Sub lstUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            SetButtonsEnabled()

        End Sub

#End Region

#Region "ダブルクリック"

        ''' <summary>
        ''' Double-click goes through the edit button, so it follows the same selection-count
        ''' routing as a click on it.
        ''' </summary>
        Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

            btnEdit_AcsD.PerformClick()

        End Sub

#End Region

#Region "メニュー制御"

#Region "カウンタクリア"

        ''' <summary>
        ''' Clears counters for the selected users, or for every user when none is selected, through
        ''' FCounterClear. An empty collection only shows an error.
        ''' </summary>
        Public Sub ClearCounterProcess()
            'カウンタクリア
            If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then

                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub

            Else
                Dim objUserSettingCounterLimitSetting As GUI.Setting.Authentication.User.FCounterClear
                Dim i As Integer

                '以下よりカウンター設定一覧に必要な引数の用意
                With myResultCounterLimitSetting
                    ' The selection size decides the target: any selection means SelectedItem,
                    ' none means AllItem.
                    .SelectedItemCount = lstUser.SelectedItems.Count

                    If .SelectedItemCount > 0 Then
                        .Target = GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
                    Else
                        .Target = GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
                    End If

                    ' Fills the limit-on counts and the data count for the chosen target before
                    ' the dialog reads them.
                    Me.GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)

                End With
                '以上よりカウンター設定一覧に必要な引数の用意

                'カウンター一覧表示
                objUserSettingCounterLimitSetting = New GUI.Setting.Authentication.User.FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)

                With objUserSettingCounterLimitSetting
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Select Case myResultCounterLimitSetting.Target

                            ' The AllItem loop uses row i both as collection index and list row,
                            ' which holds because rows are built in collection order with Tag
                            ' equal to the index.
                            Case GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem

                                For i = 0 To lstUser.Items.Count - 1
                                    '１行分のデータの更新処理
                                    myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.GetObject(i))
                                    '表示の更新
                                    DispListViewItem(lstUser.Items(i))
                                Next

                            ' Selected users are reached through their Tags, so their list
                            ' positions do not matter.
                            Case GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
                                For i = 0 To lstUser.SelectedItems.Count - 1
                                    '１行分のデータの更新処理
                                    myResultCounterLimitSetting.UpdateCounterClearSettingUser(SelectedObject(i))
                                    '表示の更新
                                    DispListViewItem(lstUser.SelectedItems(i))
                                Next
                        End Select
                    End If

                End With

                ' Runs after a cancel as well, before the dialog is disposed.
                SetButtonsEnabled()
                objUserSettingCounterLimitSetting.Dispose()
                objUserSettingCounterLimitSetting = Nothing
            End If

            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End Sub

#End Region

#Region "Limit Setting"

        ''' <summary>
        ''' Applies counter limit settings through FCounterLimit to the selected users, or to every
        ''' user when none is selected; the flow matches ClearCounterProcess except for the dialog
        ''' and the update call.
        ''' </summary>
        Public Sub CounterLimitSettingProcess()

            '各構成からの入力比較 2009.10.09
            If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then

                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub

            Else
                Dim objUserSettingCounterLimitSetting As GUI.Setting.Authentication.User.FCounterLimit
                Dim i As Integer

                '以下よりカウンター設定一覧に必要な引数の用意
                With myResultCounterLimitSetting
                    .SelectedItemCount = lstUser.SelectedItems.Count

                    If .SelectedItemCount > 0 Then
                        .Target = GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
                    Else
                        .Target = GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
                    End If

                    Me.GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)

                End With
                '以上よりカウンター設定一覧に必要な引数の用意

                'カウンター一覧表示
                objUserSettingCounterLimitSetting = New GUI.Setting.Authentication.User.FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)

                With objUserSettingCounterLimitSetting
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Select Case myResultCounterLimitSetting.Target

                            Case GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem

                                For i = 0 To lstUser.Items.Count - 1
                                    ' The update also takes the UserAndTrack setting, the same
                                    ' value used for the colour and black-and-white counter cells.
                                    myResultCounterLimitSetting.UpdateLimitSettingUser(Me.GetObject(i), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                                    '1 Item分のWindows登録
                                    DispListViewItem(lstUser.Items(i))
                                Next

                            Case GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
                                For i = 0 To lstUser.SelectedItems.Count - 1
                                    myResultCounterLimitSetting.UpdateLimitSettingUser(SelectedObject(i), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                                    '1 Item分のWindows登録
                                    DispListViewItem(lstUser.SelectedItems(i))
                                Next
                        End Select

                    End If

                End With

                SetButtonsEnabled()
                objUserSettingCounterLimitSetting.Dispose()
                objUserSettingCounterLimitSetting = Nothing
            End If

            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End Sub

        ''' <summary>
        ''' Counts, over all users or only the selected ones, how many have the total, colour and
        ''' black-and-white limits switched on. For 3 selected users with total on for 2 and colour
        ''' on for 1, it gives 2, 1, 0 and a data count of 3.
        ''' </summary>
        Private Sub GetCountType(ByVal objTargetType As GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType,
                                 ByRef intTotalLimitOnCount As Integer,
                                 ByRef intColorLimitOnCount As Integer,
                                 ByRef intBwLimitOnCount As Integer,
                                 ByRef intDataCount As Integer)

            Dim i As Integer

            ' The three counts are reset here, while intDataCount is set only inside the matching
            ' case.
            intTotalLimitOnCount = 0
            intColorLimitOnCount = 0
            intBwLimitOnCount = 0

            Select Case objTargetType

                Case GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem

                    intDataCount = lstUser.Items.Count

                    For i = 0 To lstUser.Items.Count - 1

                        With Me.GetObject(i).AuthUserSetting

                            If .TotalPrint.IsLimitOn Then
                                intTotalLimitOnCount = intTotalLimitOnCount + 1
                            End If

                            If .ColorPrint.IsLimitOn Then
                                intColorLimitOnCount = intColorLimitOnCount + 1
                            End If

                            If .BwPrint.IsLimitOn Then
                                intBwLimitOnCount = intBwLimitOnCount + 1
                            End If

                        End With

                    Next

                Case GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem

                    intDataCount = lstUser.SelectedItems.Count

                    For i = 0 To lstUser.SelectedItems.Count - 1

                        With SelectedObject(i).AuthUserSetting

                            If .TotalPrint.IsLimitOn Then
                                intTotalLimitOnCount = intTotalLimitOnCount + 1
                            End If

                            If .ColorPrint.IsLimitOn Then
                                intColorLimitOnCount = intColorLimitOnCount + 1
                            End If

                            If .BwPrint.IsLimitOn Then
                                intBwLimitOnCount = intBwLimitOnCount + 1
                            End If

                        End With

                    Next

            End Select

        End Sub

#End Region

        ''' <summary>
        ''' The context menu items reuse the buttons' Click handlers through PerformClick, so both
        ''' paths share one code path.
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

#End Region

#Region "Paste"

        ''' <summary>
        ''' Pastes copied users into rows whose user does not exist yet, starting at the first
        ''' selected row, and appends the rest at the end until the maximum is reached. Each pasted
        ''' user is flagged, given an AuthNo and validated; then the list is rebuilt and the
        ''' selection restored.
        ''' </summary>
        Public Sub PasteProcess()
            Dim objEditFlag As CEnumDefine.EEditFlag
            Dim intSourceIndex, intUserInfoIndex, intUserCount, intUpdateIndex, intCount As Integer
            Dim intEmptyCount, intSetCount As Integer
            Dim strMsg As String
            '貼付可能なクリップファクスデータを取得
            Dim objUserList As CUserInfoCollection = Utility.CUser.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo(), m_ParameterInfo.FDeviceView.ClipBoardPasteUser(), m_DeviceInfo, m_DeviceManagementInfo)
            Dim objSelectedIndex() As Int32

            'クリップボードのデータ --- なにもしない（無視する）が選択された場合、処理を中止します。
            If objUserList.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser Then

                ' GetPasteEnableData may drop clipboard users; when fewer remain than the
                ' clipboard holds, the user confirms, and No cancels the paste.
                If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then Return

            End If

            ' Nothing left to paste ends here, without touching the list.
            If objUserList.Count = 0 Then Exit Sub

            ' Without a selection the search starts past the last row, so every user is appended.
            If lstUser.SelectedItems.Count = 0 Then

                intUpdateIndex = lstUser.Items.Count

            Else

                intUpdateIndex = lstUser.SelectedIndices(0)

            End If

            Dim struserNo As String = ""
            ' ReDim with the selection count gives one more element than rows selected; row
            ' indices are stored from index 1 and element 0 stays unused, so with 2 rows selected
            ' the array spans 0 to 2.
            ReDim objSelectedIndex(lstUser.SelectedItems.Count)

            If lstUser.SelectedItems.Count > 0 Then

                For i As Int32 = 0 To lstUser.SelectedItems.Count - 1

                    objSelectedIndex(i + 1) = lstUser.SelectedIndices(i)

                Next

            End If

            ' DataCount gives the maximum in intCount and the current user count in intUserCount;
            ' only these two are used below.
            Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intCount, intUserCount, intEmptyCount, intSetCount)

            For intSourceIndex = 0 To objUserList.Count - 1

                ' Finds the next row at or after intUpdateIndex whose user does not exist, or -1
                ' when there is none.
                intUpdateIndex = SearchPasteItemByList(intUpdateIndex)
                If intUpdateIndex < 0 Then
                    With m_DeviceInfo.DeviceData.Authentication.UserCollection
                        ' Appending stops once the user count reaches the maximum; the remaining
                        ' clipboard users are not pasted.
                        If intUserCount >= intCount Then
                            'LimitOver
                            Exit For
                        End If
                        .Add(objUserList(intSourceIndex).Copy())
                        intUserCount += 1
                        intUserInfoIndex = .Count - 1
                        ' An appended user gets the new collection count as its AuthNo; with 10
                        ' users, the eleventh gets "11".
                        strMsg = m_DeviceInfo.DeviceData.Authentication.UserCollection.Count.ToString
                        objEditFlag = CEnumDefine.EEditFlag.Appended
                    End With
                Else
                    With m_DeviceInfo.DeviceData.Authentication.UserCollection
                        ' An overwritten row keeps the AuthNo of the user it replaces, and its row
                        ' index is used as the collection index.
                        intUserInfoIndex = intUpdateIndex
                        strMsg = .Item(intUserInfoIndex).AuthUserSetting.AuthNo
                        objEditFlag = CEnumDefine.EEditFlag.Modified
                        .Item(intUserInfoIndex) = objUserList.Item(intSourceIndex).Copy()
                    End With
                End If

                With m_DeviceInfo.DeviceData.Authentication.UserCollection().Item(intUserInfoIndex)

                    ' The AuthNo from above, the edit flag and a cleared counter-clear request are
                    ' set on the stored Copy, not on the clipboard user.
                    .AuthUserSetting.AuthNo = strMsg
                    .EditFlag = objEditFlag
                    .IsExecuteCounterClear = False

                End With

                With m_DeviceInfo.DeviceData.Authentication.UserCollection

                    If Utility.CUser.Validator(.Item(intUserInfoIndex), m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceData.Authentication.AuthSetting, intUserInfoIndex, m_DeviceInfo.DeviceData.Authentication.UserCollection, m_DeviceInfo.DeviceData.Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), struserNo, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False Then

                        ' A user failing Validator is kept but flagged OnError, overriding
                        ' Appended or Modified.
                        .Item(intUserInfoIndex).EditFlag = CEnumDefine.EEditFlag.OnError

                    End If

                End With

                ' After an append no empty row remains from the start on, so the next search
                ' starts past the last row.
                intUpdateIndex = If(intUpdateIndex < 0, lstUser.Items.Count, intUpdateIndex + 1)

            Next

            ' Rebuilds the list, since appended users have no rows yet.
            DispListView()

            lstUser.SelectedItems.Clear()

            ' Restores the rows that were selected before the paste, by their row positions saved
            ' in the array.
            If UBound(objSelectedIndex) > 0 Then
                For i As Int32 = 1 To UBound(objSelectedIndex)
                    lstUser.Items(objSelectedIndex(i)).Selected = True
                Next
            End If

            GetDataCount()
            SetButtonsEnabled()

            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub

        ''' <summary>
        ''' Returns the first row, at or after intFirstListIndex, whose user does not exist, or -1.
        ''' With 5 rows and only row 2 empty, a start of 1 gives 2 and a start of 3 gives -1.
        ''' </summary>
        Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer

            Dim SearchPasteItempitemByListRet As Integer
            Dim intListIndex As Integer

            SearchPasteItempitemByListRet = -1

            ' A start past the last row, as after appending, skips the search and returns -1.
            If intFirstListIndex <= lstUser.Items.Count - 1 Then

                For intListIndex = intFirstListIndex To lstUser.Items.Count - 1

                    If Not GetObject(GetObjectIndex(lstUser.Items(intListIndex))).IsExist Then

                        SearchPasteItempitemByListRet = intListIndex

                        Exit For

                    End If

                Next

            End If

            Return SearchPasteItempitemByListRet

        End Function
#End Region

#Region "Copy"

        ''' <summary>
        ''' Puts a Copy of each selected entry into a new collection, adjusts its track data and
        ''' reference licences, and hands the collection to the device view as the user clipboard.
        ''' </summary>
        Public Sub CopyProcess()
            'クリップボードへコピー
            Dim intListIndex As Integer
            Dim objEditClipBoard As New CUserInfoCollection
            Dim objUserInfo As CUserInfo


            For intListIndex = 0 To lstUser.SelectedItems.Count - 1

                'Key On 時のメモリ中のデータを確認する。
                objUserInfo = Me.SelectedObject(intListIndex).Copy()

                ' Selected users that are not entries are left out of the clipboard.
                If objUserInfo.IsEntry() Then

                    '内部データの処理
                    If Not Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                        '非表示であればIDを空にする
                        objUserInfo.AuthUserSetting.TrackID = ""
                        objUserInfo.AuthUserSetting.TrackName = ""
                    Else
                        ' When the track setting is shown, a user with a track ID or name is
                        ' copied with synchronisation switched on; when it is hidden, both were
                        ' cleared above.
                        If Not String.IsNullOrEmpty(objUserInfo.AuthUserSetting.TrackID) OrElse Not String.IsNullOrEmpty(objUserInfo.AuthUserSetting.TrackName) Then
                            'データがある場合同期ONにする
                            objUserInfo.AuthUserSetting.IsSynchronizedTrack = True
                        End If
                    End If

                    ' updateForReffer runs over the whole clipboard collection after each add,
                    ' with the device's reference licence setting.
                    objEditClipBoard.Add(objUserInfo)
                    '参照許可の更新
                    Utility.CUser.updateForReffer(objEditClipBoard, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                End If

            Next

            m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objEditClipBoard)

            ' The clipboard count has changed, so paste may now be enabled.
            SetButtonsEnabled()

        End Sub

        Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click

            CopyProcess()

        End Sub

        Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click

            PasteProcess()

        End Sub

#End Region

#Region "データ状況取得"

        ''' <summary>
        ''' 認証タイプユーザー認証/デバイスユーザー認証かどうかを取得する
        ''' </summary>
        ''' <param name="blnIncludeDeviceAndServer">ユーザー認証/デバイスユーザー認証も含める場合はtrue</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsAuthTypeDevice(Optional ByVal blnIncludeDeviceAndServer As Boolean = True) As Boolean
            ' The flag is passed on inverted: the default True asks IsAuthTypeServer with False,
            ' and False asks it with True; the result is negated either way.
            If blnIncludeDeviceAndServer Then
                Return Not m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False)
            Else
                Return Not m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, True)
            End If
        End Function

#End Region

        Private Sub btnICCard_Click(sender As Object, e As EventArgs) Handles btnICCard.Click
            CardIdSerialRead()
        End Sub

        ''' <summary>
        ''' Reads IC card IDs for the listed users in one dialog and writes changed IDs back. It
        ''' runs only when card authentication is on in the DeviceDataB02 settings and the reading
        ''' component reports itself installed.
        ''' </summary>
        Public Sub CardIdSerialRead()

            'ICカード許可の場合のみ実行
            Dim bICEnb As Boolean
            bICEnb = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth()

            If bICEnb = False Then
                Exit Sub
            End If

            '対象リストの作成
            Dim frmCardID As DRADEVIO.bt.Library.UserAuth.GUI.FICCardSerialRead

            frmCardID = New DRADEVIO.bt.Library.UserAuth.GUI.FICCardSerialRead

            'ヘルプフォルダパス設定
            frmCardID.SetHelpProvider(m_ParameterInfo.HelpFolderPath)

            ' The dialog reports whether its component is installed; if not, it is disposed and
            ' nothing else happens.
            If Not frmCardID.IsInstalled Then
                frmCardID.Dispose()
                Exit Sub
            End If

            Dim stcAuthNoList As New System.Collections.Specialized.StringCollection()
            Dim objUserInfo As CUserInfo
            Dim objOriginalInfo As CUserInfo
            Dim stcUserNameList As System.Collections.Specialized.StringCollection
            Dim stcCardIDList As System.Collections.Specialized.StringCollection
            Dim stcCardTypeList As System.Collections.Specialized.StringCollection
            Dim strCardID As String
            Dim strCardType As String

            'リストの作成
            stcUserNameList = New System.Collections.Specialized.StringCollection()
            stcCardIDList = New System.Collections.Specialized.StringCollection()
            stcCardTypeList = New System.Collections.Specialized.StringCollection()
            ' The four lists are filled in row order, one value per row, so list position and row
            ' index match; the card type starts empty for every user.
            For Each itm As System.Windows.Forms.ListViewItem In lstUser.Items
                objUserInfo = GetObject(GetObjectIndex(itm))
                'User追加
                stcAuthNoList.Add(objUserInfo.AuthUserSetting.AuthNo)
                stcUserNameList.Add(objUserInfo.AuthUserSetting.UserName)
                stcCardIDList.Add(objUserInfo.UserAuthData.AuthData)

                '未設定
                stcCardTypeList.Add("")

            Next

            frmCardID.AuthNoList = stcAuthNoList
            frmCardID.UserNameList = stcUserNameList
            frmCardID.CardTypeList = stcCardTypeList
            frmCardID.CardIDList = stcCardIDList

            ' v1.0.3 2013/07/04 iVector CardID
            frmCardID.PrivateCardSetting = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData

            'CardID取得後にICカードダイアログを表示する
            If frmCardID.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                'ICカード連続取得ダイアログにて取得したカードIDをデータに適用する
                'Listviewの対象User数分繰り返し
                For Each itm As System.Windows.Forms.ListViewItem In lstUser.Items
                    ' Results are read back by row index from the same StringCollection objects
                    ' given to the dialog.
                    objUserInfo = GetObject(GetObjectIndex(itm))
                    objOriginalInfo = GetOriginalInfo(GetObjectIndex(itm))
                    'ICカードIDを対象データに設定
                    strCardID = stcCardIDList.Item(itm.Index)
                    strCardType = stcCardTypeList.Item(itm.Index)

                    ' An ID is applied to a user added this session, or when it differs from the
                    ' baseline ID; the card type and the device's auth method are set with it.
                    If objOriginalInfo Is Nothing OrElse Not strCardID.Equals(objOriginalInfo.UserAuthData.AuthData) Then
                        objUserInfo.UserAuthData.AuthData = strCardID
                        objUserInfo.UserAuthData.CardType = strCardType
                        objUserInfo.UserAuthData.DeviceAuthMethod = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                        'Dataに変更があった場合、EditFlagノーマルの場合更新状態にする(Same確認用)
                        If objOriginalInfo IsNot Nothing AndAlso Not GetOriginalInfo(GetObjectIndex(itm)).Equals(objUserInfo) Then
                            ' Only a baseline user that now differs from its baseline entry is
                            ' flagged Modified; users added this session keep their flag.
                            objUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                        End If
                        ' Writes the user back through GetObject's setter at the row's collection
                        ' index.
                        GetObject(GetObjectIndex(itm)) = objUserInfo
                    End If
                Next

                UpDateListView()

                SetButtonsEnabled()

                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

            End If
            ' The dialog is disposed whether or not it returned OK.
            frmCardID.Dispose()

        End Sub

        ''' <summary>
        ''' Counts the boxes owned by a user name in the working box list; a Nothing or empty name,
        ''' or no list returned by ItemByOwner, gives 0.
        ''' </summary>
        Private Function CountOwnerBox(ByVal sUserName As String) As Integer
            If sUserName Is Nothing OrElse sUserName.Length = 0 Then Return 0
            Dim objBoxList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box.CUserBoxList = Nothing
            objBoxList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByOwner(sUserName)
            If objBoxList Is Nothing Then Return 0
            Return objBoxList.Count
        End Function


    End Class

End Namespace
