' Shows the device's track records in a details list so the user can mark the ones to import, then
' copies the marked records into the controller's load collection. The constructor stores the
' controller and import data and builds the columns, and Load fills the rows. The Select and
' Unselect buttons, the context menu, double-click and Enter all go through DoListSelect, which
' rewrites the marker in each row's first column and updates the selected count. Rows already in
' the request's key list get a registered marker and can't be toggled. Import first checks the
' selected count against the request's import limit, then builds the collection from each row's
' Tag index and returns DialogResult.Yes.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.MainControl
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant.Fixed


Namespace GUI
Friend Class frmSelectTrackRecord
    Inherits System.Windows.Forms.Form

#Region " 変数定義 "

    ''' <summary>
    ''' Shared with the caller: it supplies the request settings and the device track data, and it
    ''' receives the chosen records in LoadTrackData.
    ''' </summary>
    Private myDeviceImportController As CDeviceImportController        'メイン画面コントローラー

    ''' <summary>
    ''' Holds one ascending flag for each list column, indexes 0 to 4, and column clicks toggle
    ''' them.
    ''' </summary>
    Private mySortAscending(4) As Boolean                                  '呼び出し時の既存情報
    Private myInitLoad As Boolean = False

    Private myResource As Library.Localize.Resource                 'リソース情報
    Private myMessageBox As Library.FormControl.Popup.DispMsgBox               'メッセージ情報

    ''' <summary>
    ''' A row has no state besides its first-column text, which is compared with these three markers
    ''' to decide whether the row is chosen, not chosen or already registered.
    ''' </summary>
    Private SELECTED_TEXT_SELECT As String      '選択条件文字
    Private SELECTED_TEXT_UNSELECT As String    '解除条件文字
    Private SELECTED_TEXT_REGISTERED As String

    'サブアイテムインデックス
    Public Const SUBITEM_SELECT As Integer = 0
    ''' <summary>
    ''' These positions match the five columns built by InitListBox; in password mode index 1 holds
    ''' the password and index 2 holds the track info.
    ''' </summary>
    Public Const SUBITEM_NAME As Integer = 1
    Public Const SUBITEM_PASSWORD As Integer = 2
    Public Const SUBITEM_LIMIT_ON As Integer = 3
    Public Const SUBITEM_INFO As Integer = 4

    Private myDeviceImportData As Data.CDeviceImportData

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceImportController">単一設定メイン画面コントローラー</param>
    ''' <param name="objDeviceImportData">装置連携データオブジェクト</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceImportController As CDeviceImportController, ByVal objDeviceImportData As Data.CDeviceImportData)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit(_DeviceImportController, objDeviceImportData)

    End Sub

#End Region

#Region " フォーム初期化 "

    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit(ByVal _DeviceImportController As CDeviceImportController, ByVal objDeviceImportData As Data.CDeviceImportData)
        ' An exception in any step ends setup at that point, and because the Catch is empty the
        ' form still opens.
        Try
            ' The controller must be stored before InitListBox runs, because InitListBox reads
            ' TrackTypePassword from the controller's request to choose the column layout.
            myDeviceImportController = _DeviceImportController
            myResource = New Library.Localize.Resource             'リソース初期化
            myMessageBox = New Library.FormControl.Popup.DispMsgBox(myDeviceImportController.Request.CommonSetting.MessageBoxTitle)   'メッセージボックス初期化
            myDeviceImportData = objDeviceImportData

            Call InitFormProperty()
            Call InitListBox()

            ' Applies the shared form style with Import and Cancel as the two dialog buttons, and
            ' takes help from the request's help path.
            Call Library.FormControl.FormInit.SetFormStyle(Me, FormInit.FormSizeType.Size_600_440, btnImport, btnCancel, Me.HelpProvider1, _DeviceImportController.Request.CommonSetting.HelpPath, Me.ToolTip1, False, False)

            Me.mnuSelect.Text = Library.Localize.Resource.GetResource("MenuSelect", "", "")
            Me.mnuUnSelect.Text = Library.Localize.Resource.GetResource("MenuUnselect", "", "")
        Catch ex As System.Exception
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' リストボックスを初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListBox()
        '選択条件文字初期化
        SELECTED_TEXT_SELECT = Library.Localize.Resource.GetResource("Column_Select", "", "")
        ' Rows that are neither chosen nor registered carry this marker; DoListSelect and
        ' SetControlEnabled compare row text against it.
        SELECTED_TEXT_UNSELECT = ""
        SELECTED_TEXT_REGISTERED = Library.Localize.Resource.GetResource("Column_Registered", "", "")

        With lstRecord
            .View = View.Details
            .MultiSelect = True 'true:複数行選択
            .GridLines = True
            .CheckBoxes = False
            .HideSelection = False
            .FullRowSelect = True
            .HoverSelection = False
            .ContextMenu = mnuContext

            ' The first column holds only the marker text.
            .Columns.Add(Library.Localize.Resource.GetResource("Column_Select", "", ""), 49, HorizontalAlignment.Left)

            ' Both layouts add three visible data columns after the marker, so columns 0 to 3 are
            ' visible in either case; the only difference is which setting goes into columns 1 and
            ' 2.
            Select Case (myDeviceImportController.Request.TrackRequestItems.TrackTypePassword)
                Case False
                    '[KeyOperator] = 1(パスワードではない)の場合
                    .Columns.Add(Library.Localize.Resource.GetResource("Column_TrackName", "", ""), 200, HorizontalAlignment.Left)
                    .Columns.Add(Library.Localize.Resource.GetResource("Column_Password", "", ""), 200, HorizontalAlignment.Left)
                    .Columns.Add(Library.Localize.Resource.GetResource("Column_Limit", "", ""), 90, HorizontalAlignment.Left)
                Case True
                    '[KeyOperator] = 2(パスワードの場合)
                    .Columns.Add(Library.Localize.Resource.GetResource("Column_Password", "", ""), 200, HorizontalAlignment.Left)
                    .Columns.Add(Library.Localize.Resource.GetResource("Column_TrackInfo", "", ""), 200, HorizontalAlignment.Left)
                    '２項目目が重要であるため、印刷制限値を含める
                    .Columns.Add(Library.Localize.Resource.GetResource("Column_Limit", "", ""), 90, HorizontalAlignment.Right)
            End Select

            '非表示項目追加
            .Columns.Add("INFO", 0, HorizontalAlignment.Center)

        End With

    End Sub

    ''' <summary>
    ''' フォームの設定を初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitFormProperty()

        '基本設定
        With Me
            ' Enter triggers Import, and Escape triggers Cancel, which shows the end-confirmation
            ' message.
            .AcceptButton = btnImport
            .CancelButton = btnCancel

            ' With no control box, the dialog closes only through Import, Cancel or the Alt+F4
            ' handler.
            .ControlBox = False     'コントロールボックス非表示

            .StartPosition = FormStartPosition.CenterParent

        End With

    End Sub

#End Region

    Private Sub frmSelectTrackRecord_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Rows are built at Load rather than in the constructor; afterwards the sort flags are
            ' reset to all False, so the first click on any column sorts ascending.
            myInitLoad = True

            'ユーザー一覧作成
            DoListUpdate()
            'ソートキー初期化
            ReDim mySortAscending(4)

        Catch ex As System.Exception
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' リストに登録済みかを確認する
    ''' </summary>
    ''' <param name="objTrack">トラックデータ</param>
    ''' <returns>CheckBoxの制御</returns>
    ''' <remarks></remarks>
    Private Function IsRegistered(ByVal objTrack As CTrackInfo) As Boolean
        Dim lngCount As Integer
        Dim key As Data.Info.CTrackRequestItems = myDeviceImportController.Request.TrackRequestItems
        ' An empty key list means nothing is registered. Otherwise the track name is compared with
        ' each key in order, and the first exact match returns True; for example, with keys A and
        ' B, track B matches on the second pass. The name is used even when the request keys on
        ' password.
        If myDeviceImportController.Request.TrackRequestItems.KeyList.Count = 0 Then
            Return False
        End If
        For lngCount = 0 To key.KeyList.Count - 1
            If objTrack.TrackSetting.TrackName = CType(key.KeyList(lngCount), String) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' リストを更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoListUpdate()
        Dim lngCount As Integer
        Dim lngCurrentCount As Integer
        Dim objTrack As New CTrackInfo
        Dim li As ListViewItem
        Try
            With lstRecord
                .BeginUpdate()

                .Items.Clear()
                ' Index of the row to select after filling; it stays -1 when the device returned
                ' no tracks, so no row is selected.
                lngCurrentCount = -1
                If myDeviceImportController.DeviceTrackData.Count > 0 Then
                    '表示内容はDeviceUserには無くDeviceImportControllerのみにある情報の表示
                    lngCount = 0
                    ' Rows are added in collection order, so lngCount equals each track's index in
                    ' DeviceTrackData.
                    For Each objTrack In CType(myDeviceImportController.DeviceTrackData, CTrackInfoCollection)
                        'ユーザーリストにユーザーIDがあるかを調査
                        If IsRegistered(objTrack) Then
                            '登録済み
                            li = .Items.Add(SELECTED_TEXT_REGISTERED)
                        Else
                            '未登録
                            li = .Items.Add(SELECTED_TEXT_UNSELECT)
                        End If

                        With li
                            Select Case myDeviceImportController.Request.TrackRequestItems.TrackTypePassword
                                Case False
                                    '[KeyOperator] = 1(パスワードではない)の場合
                                    .SubItems.Add(objTrack.TrackSetting.TrackName)
                                    .SubItems.Add(objTrack.TrackSetting.TrackPassword)
                                Case True
                                    '[KeyOperator] = 2(パスワードの場合)
                                    .SubItems.Add(objTrack.TrackSetting.TrackPassword)
                                    '２項目目が重要であるため、トラック情報を含める
                                    .SubItems.Add(objTrack.TrackSetting.TrackInfo)
                            End Select

                            ' A limit is shown only when the total-print limit is switched on;
                            ' otherwise an empty cell is added, so every row still has the same
                            ' number of subitems.
                            If objTrack.TrackSetting.TotalPrint.LimitOn Then
                                .SubItems.Add(objTrack.TrackSetting.TotalPrint.Limit)
                            Else
                                .SubItems.Add("")
                            End If


                            ' This fifth subitem fills the hidden zero-width INFO column, so the
                            ' track info is in every row even in the name layout.
                            .SubItems.Add(objTrack.TrackSetting.TrackInfo)

                            ' The Tag keeps the track's original position as text. CreateList_Type
                            ' converts it back to index into DeviceTrackData, so the mapping stays
                            ' correct after the rows are sorted.
                            .Tag = lngCount.ToString

                            ' Only the first row sets this, so row 0 is the one selected after
                            ' filling.
                            If lngCurrentCount < 0 Then
                                lngCurrentCount = lngCount
                            End If

                        End With

                        lngCount += 1

                    Next

                End If
                .EndUpdate()

                If lngCurrentCount > -1 Then
                    .Items(lngCurrentCount).Selected = True
                End If

            End With

            ' Clearing the sorter leaves the rows in collection order after a refresh.
            lstRecord.ListViewItemSorter = Nothing

            'カウント数初期化
            lblSelectCount.Text = "0"
            '合計数表示
            lblListCount.Text = myDeviceImportController.DeviceTrackData.Count.ToString

        Catch ex As System.Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 読込み条件に沿っているかを確認
    ''' </summary>
    ''' <returns>True:読込み可能 / False:読込み不可能</returns>
    ''' <remarks></remarks>
    Private Function chkImport() As Boolean

        'インポート制限をチェック
        With myDeviceImportController
            ' Compares the selected count in lblSelectCount with the limit the request chooses.
            ' Because the count is read from the label, it reflects the last DoListSelect call, or
            ' the 0 set by DoListUpdate.
            Select Case .Request.ImportLimitSetting.Limit
                ' When limiting by list selection, the ImportStartRow flag picks the limit:
                ' ListStartRowCount when it is set, ListSelectRowCount otherwise. For example,
                ' with a limit of 3 and 4 rows marked, 3 < 4 shows the error naming 3 and returns
                ' False.
                Case ELimit.LIST_SELECT
                    '選択されたデータより取り込み数を制限する場合

                    '行開始なら対象のリストを取得する条件を満たしているか
                    If myDeviceImportData.SettingData.ImportStartRow Then
                        '行開始が設定されている場合、行開始条件を満たしていないとNG
                        If .Request.ImportLimitSetting.ListStartRowCount < CType(lblSelectCount.Text, Integer) Then
                            'エラーメッセージ表示
                            myMessageBox.ShowErrorMsg(String.Format(Library.Localize.Resource.GetResource("Message_ErrorLimit", "", ""), .Request.ImportLimitSetting.ListStartRowCount), True)
                            'データリストにﾌｫｰｶｽを戻す
                            lstRecord.Focus()
                            Return False
                        End If
                    Else
                        '行終了が設定されている場合、行終了内には収まらないとNG
                        If .Request.ImportLimitSetting.ListSelectRowCount < CType(lblSelectCount.Text, Integer) Then
                            'エラーメッセージ表示
                            myMessageBox.ShowErrorMsg(String.Format(Library.Localize.Resource.GetResource("Message_ErrorLimit", "", ""), .Request.ImportLimitSetting.ListSelectRowCount), True)
                            'データリストにﾌｫｰｶｽを戻す
                            lstRecord.Focus()
                            Return False
                        End If
                    End If

                ' With a fixed maximum, a count equal to LimitMaxRowCount still passes; only a
                ' larger count fails.
                Case ELimit.LIMIT_YES
                    '最大数を設定する場合
                    If .Request.ImportLimitSetting.LimitMaxRowCount < CType(lblSelectCount.Text, Integer) Then
                        'エラーメッセージ表示
                        myMessageBox.ShowErrorMsg(String.Format(Library.Localize.Resource.GetResource("Message_ErrorLimit", "", ""), .Request.ImportLimitSetting.LimitMaxRowCount), True)
                        'データリストにﾌｫｰｶｽを戻す
                        lstRecord.Focus()
                        Return False
                    End If

                ' With no limit, or any other setting value, the check falls through to True.
                Case ELimit.LIMIT_NO
                    'データ制限なし
            End Select
        End With

        Return True
    End Function
    ''' <summary>
    ''' リスト作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateList_Type()
        Try
            Dim lngCount As Integer
            Dim lngDataTag As Integer
            Dim objTrackInfo As CTrackInfo
            With lstRecord
                ' A new collection replaces any earlier result, so only the rows marked in this
                ' pass are returned.
                myDeviceImportController.LoadTrackData = New CTrackInfoCollection
                For lngCount = 0 To .Items.Count - 1
                    ' Registered rows carry a different marker, so they are left out.
                    If .Items(lngCount).Text = SELECTED_TEXT_SELECT Then
                        'チェックありの場合のみ登録

                        lngDataTag = CType(.Items(lngCount).Tag, Integer)

                        ' The Tag index finds the source track whatever the current sort order; a
                        ' copy of that track is flagged as Appended and added.
                        objTrackInfo = myDeviceImportController.DeviceTrackData(lngDataTag).Copy

                        'リストの追加
                        objTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                        myDeviceImportController.LoadTrackData.Add(objTrackInfo)

                    End If

                Next
            End With
            'ダイアログの戻り値にはResult.Yesを設定します。
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Exit Sub
        Catch ex As System.Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' インポートクリック時の動作
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try

            'リスト取込みチェックあり
            If chkImport() = False Then
                ' When the limit check fails, the cursor is restored and DialogResult is set to
                ' None, so the dialog stays open and the user can change the selection.
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            ' Builds the result and sets DialogResult.Yes, which closes the modal dialog.
            CreateList_Type()

        Catch ex As System.Exception
        Finally
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            DoListSelect(True)

        Catch ex As System.Exception

        Finally
        End Try

    End Sub

    Private Sub btnUnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselect.Click
        Try

            DoListSelect(False)

        Catch ex As System.Exception

        Finally
        End Try

    End Sub

    ''' <summary>
    ''' リストの選択処理
    ''' </summary>
    ''' <param name="blnSelect"></param>
    ''' <remarks></remarks>
    Private Sub DoListSelect(ByVal blnSelect As Boolean)
        Dim lngItembCount As Integer
        Dim blnItemChecked As Integer
        Try
            ' With no rows highlighted, a message is shown and nothing changes, including the
            ' count label and the button states.
            If lstRecord.SelectedItems.Count = 0 Then
                '選択なしの時は動作なし
                myMessageBox.ShowMsgWithProduct("Message_No_Select_List", MessageBoxButtons.OK)
                Exit Sub
            End If

            With lstRecord
                .BeginUpdate()
                For lngItembCount = 0 To .Items.Count - 1
                    If .Items(lngItembCount).Selected Then
                        ' Registered rows keep their marker whatever the action, so they never
                        ' reach the import list.
                        If .Items(lngItembCount).Text <> SELECTED_TEXT_REGISTERED Then
                            If blnSelect = True Then
                                .Items(lngItembCount).Text = SELECTED_TEXT_SELECT
                            Else
                                .Items(lngItembCount).Text = SELECTED_TEXT_UNSELECT
                            End If
                        End If
                    End If
                    ' Counts chosen rows over the whole list, not just the highlighted ones, so
                    ' the total includes rows chosen earlier. For example, with 2 rows already
                    ' chosen, highlighting 3 unchosen rows and pressing Select gives 5.
                    If .Items(lngItembCount).Text = SELECTED_TEXT_SELECT Then
                        blnItemChecked = blnItemChecked + 1
                    End If
                Next
                .EndUpdate()
            End With
            ' Import is enabled only while at least one row is chosen.
            If blnItemChecked = 0 Then
                btnImport.Enabled = False
            Else
                btnImport.Enabled = True
            End If
            ' The Select and Unselect states are recomputed from the new markers of the
            ' highlighted rows.
            SetControlEnabled()
            'カウント数表示
            lblSelectCount.Text = blnItemChecked.ToString

            ' Focus goes back to the list so keyboard toggling can go on.
            lstRecord.Focus()

        Catch ex As System.Exception

        Finally
        End Try

    End Sub

    ''' <summary>
    ''' コントロールのEnabled調整
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControlEnabled()
        Dim lngItemCount As Integer
        Dim lngSelected As Integer
        Dim lngUnselected As Integer

        Try
            With lstRecord
                ' Counts chosen and unchosen markers among the highlighted rows only; registered
                ' rows add to neither count.
                For lngItemCount = 0 To .SelectedItems.Count - 1
                    Dim strText As String = .SelectedItems.Item(lngItemCount).Text()
                    If strText = SELECTED_TEXT_SELECT Then
                        'Selectの場合
                        lngSelected = lngSelected + 1
                    ElseIf strText = SELECTED_TEXT_UNSELECT Then
                        'UnSelectの場合
                        lngUnselected = lngUnselected + 1
                    End If
                Next

                ' Unselect is offered when a highlighted row is chosen, and Select when one is not
                ' chosen. For example, highlighting one chosen row and one registered row enables
                ' only Unselect, and highlighting only registered rows disables both.
                If .SelectedItems.Count = 0 Then
                    SetEnabledSelect(False)
                    SetEnabledUnSelect(False)
                Else
                    If lngSelected > 0 Then
                        SetEnabledUnSelect(True)
                    Else
                        SetEnabledUnSelect(False)
                    End If

                    If lngUnselected > 0 Then
                        SetEnabledSelect(True)
                    Else
                        SetEnabledSelect(False)
                    End If
                End If

            End With
        Catch ex As System.Exception

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Enable制御
    ''' </summary>
    ''' <param name="blnEnabled">true:有効 / false:無効</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledSelect(ByVal blnEnabled As Boolean)
        ' The button and its context-menu item are kept in step, so the menu always mirrors the
        ' buttons.
        Me.btnSelect.Enabled = blnEnabled
        Me.mnuSelect.Enabled = blnEnabled

    End Sub
    ''' <summary>
    ''' Enable制御
    ''' </summary>
    ''' <param name="blnEnabled">true:有効 / false:無効</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledUnSelect(ByVal blnEnabled As Boolean)

        Me.btnUnselect.Enabled = blnEnabled
        Me.mnuUnSelect.Enabled = blnEnabled

    End Sub

    Private Sub lstRecord_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRecord.DoubleClick

        Dim listText As String

        ' The toggle direction follows the marker of the first highlighted row and applies to
        ' every highlighted row: if that row is chosen, all of them are unchosen; otherwise all of
        ' them are chosen.
        If lstRecord.SelectedIndices.Count = 0 Then Exit Sub
        listText = lstRecord.Items.Item(lstRecord.SelectedIndices(0)).SubItems(0).Text()

        If listText = SELECTED_TEXT_SELECT Then
            '選択の場合は解除処理
            DoListSelect(False)
        Else
            DoListSelect(True)

        End If

    End Sub

    Private Sub lstRecord_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstRecord.ColumnClick
        Dim lngCount As Integer

        Try

            ' Only the clicked column keeps its flag and every other column is reset, so going
            ' back to an earlier column starts ascending again. For example, clicking column 1
            ' twice sorts ascending then descending; after a click on column 2, column 1 sorts
            ' ascending again.
            For lngCount = 0 To 4
                If lngCount = e.Column Then
                    '上と下を逆転する
                    If Not mySortAscending(lngCount) Then
                        ' Sort the items in ascending order.
                        lstRecord.ListViewItemSorter = New ListViewItemComparerAscending(e.Column)
                        mySortAscending(lngCount) = True
                    Else
                        ' Sort the items in descending order.
                        lstRecord.ListViewItemSorter = New ListViewItemComparerDescending(e.Column)
                        mySortAscending(lngCount) = False
                    End If
                Else
                    mySortAscending(lngCount) = False
                End If
            Next
            lstRecord.Sort()

        Catch ex As System.Exception

        Finally
        End Try

    End Sub

    Private Sub frmSelectTrackRecord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' With no control box, Alt+F4 is handled here, and it cancels without the confirmation
        ' that btnCancel shows.
        If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Return
        End If
    End Sub

    Private Sub lstRecord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRecord.KeyDown
        Dim listText As String

        Try
            ' Enter toggles the highlighted rows the same way a double-click does.
            If e.KeyValue = Keys.Enter Then

                listText = lstRecord.Items.Item(lstRecord.SelectedIndices(0)).SubItems(0).Text()

                If listText = SELECTED_TEXT_SELECT Then
                    '選択の場合は解除処理
                    DoListSelect(False)
                Else
                    DoListSelect(True)
                End If

            End If

        Catch ex As System.Exception

        Finally

        End Try
    End Sub

    Private Sub lstRecord_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstRecord.MouseUp
        Try
            ' Releasing the mouse re-evaluates Select and Unselect, because the highlighted rows
            ' may have changed.
            Call SetControlEnabled()
        Catch ex As System.Exception

        Finally

        End Try

    End Sub

    Private Sub lstRecord_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRecord.KeyUp
        Try

            ' Releasing a key re-evaluates Select and Unselect for keyboard changes to the
            ' highlighted rows.
            Call SetControlEnabled()
        Catch ex As System.Exception

        Finally

        End Try

    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        'ヘルプの起動
        Library.FormControl.FormInit.DoShowHelp(Me, Me.HelpProvider1)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' The dialog result is whatever the confirmation message returns; any value other than
            ' None closes the modal dialog.
            Me.DialogResult = myMessageBox.ShowCancelButtonMsg("Message_End_Confirm")

        Catch ex As System.Exception

        Finally

        End Try

    End Sub

    Private Sub mnuSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelect.Click
        ' Each context-menu item reuses its button's handler through PerformClick, so both paths
        ' run the same DoListSelect logic.
        btnSelect.PerformClick()
    End Sub

    Private Sub mnuUnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnSelect.Click
        btnUnselect.PerformClick()

    End Sub
End Class
End Namespace
