' Lists the track entries held in the device's working authentication data in a ListView, and
' drives adding, single and multiple editing, deleting, copying, pasting, counter clearing and
' limit setting through modal dialogs. Each ListView item's Tag stores the index of its CTrackInfo
' in the working TrackCollection, and the default property Me(i) reads and writes that collection,
' so every action resolves rows to entries through the Tag. The collection in DeviceDataB02 serves
' as the baseline: an entry past its count is Appended, one equal to its baseline is Registered,
' and one that differs is Modified. After a change the code typically re-validates, recounts
' entries with CTrack.DataCount, redraws rows and refreshes button and menu states. It then calls
' UpdateTree so the surrounding view follows.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.Track
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.Track.Template
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace GUI.MdiChild.AuthSetting
Partial Public Class MfpTrackSetting
    Inherits AbstractMfpView

    '/*******************************************************************************/
    '変数定義
    '/*******************************************************************************/
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Unit suffix for the count label: a space plus the label's designer text, captured in myInit
    ''' before DispEntryCount first overwrites that text.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator placed between the entry count and the maximum in the count label.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Free-slot count from the latest CTrack.DataCount call. IsDataFull reads only this value, and
    ''' the add and paste buttons depend on it, so it stays stale until GetDataCount runs again.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Entry count from the latest GetDataCount call, which also returns it; the add handler uses
    ''' that return value to pick the row to select.
    ''' </summary>
    Private myEntryCount As Integer

    ''' <summary>
    ''' Result object shared by the counter-clear and limit dialogs. Both processes refill its
    ''' target and counts before each dialog, and after OK it applies the dialog's outcome to each
    ''' chosen entry.
    ''' </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting

    '/*******************************************************************************/
    '処理内容 : インスタンス化時の処理
    '戻り値 : なし
    '/*******************************************************************************/
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice, ByVal _ParameterInfo As CParameterInfo)

        ' The base constructor runs first so that m_ParameterInfo, m_DeviceInfo and
        ' m_DeviceManagementInfo are set before myInit reads them.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、コンポーネント デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

#Region "     定型処理                                             "
    '/*******************************************************************************/
    '処理内容 : インスタンスメンバ変数をイニシャライズする
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub myInit()

        '/*******************************************************************************/
        '処理内容 : インスタンスメンバ変数を初期化
        '戻り値 : なし
        '/*******************************************************************************/
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = New CResultCounterLimitSetting

        Call CFormUtility.SetControlStyle(Me, ToolTip1)
        Call CFormUtility.SetResourceContext(Me, EditContextMenuTrack)

        ' InitListView only builds the columns from TrackListColumn; the rows are filled later by
        ' DispListView during Load.
        InitListView()
        ' This must be read here, before Load calls GetDataCount, because DispEntryCount replaces
        ' the label text. For example, designer text "items" gives the suffix " items" and later
        ' the label "12 / 1000 items".
        myItemUnit = Space(1) + lblTrackItemCount.Text
        mySpltUnit = Space(1) + "/" + Space(1)

        ' The MouseUp and KeyUp handlers only refresh button states, so a selection changed by
        ' mouse or keyboard re-evaluates edit, delete, copy and paste availability.
        AddHandler lstTrack.MouseUp, AddressOf lstTrack_MouseUp
        AddHandler lstTrack.KeyUp, AddressOf lstTrack_KeyUp
        AddHandler lstTrack.DoubleClick, AddressOf lstTrack_DoubleClick
    End Sub
#End Region

    '/*******************************************************************************/
    '処理内容 : Listviewの初期設定を行う(リストコントロールのためのデータセット等)
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub InitListView()

        ' ResetListColumns rebuilds the visible columns from the stored column settings.
        ' DispListView later adds subitems in the same order and skips invisible columns.
        Call CFormUtility.SetListViewStyle(lstTrack, EditContextMenuTrack, ctlIconList.Items, True)
        CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)
    End Sub

    '/*******************************************************************************/
    '処理内容 : 表示可能か判定
    '戻り値 : なし
    '/*******************************************************************************/
    Private Function IsView(ByVal objTrackInfo As CTrackInfo) As Boolean
        ' Every entry is shown, so after DispListView a row's position equals its collection
        ' index. SearchPasteItemByList and the all-item loops rely on this.
        Return True
    End Function

    '/*******************************************************************************/
    '処理内容 : アイテムの表示文字列を取得
    '戻り値 : なし
    '/*******************************************************************************/
    Private Function GetItemData(ByVal objTrackInfo As CTrackInfo, ByVal intItemNo As Integer) As String
        ' Maps an item number to the text for that column: status text for the edit flag, values
        ' formatted through m_ParameterInfo, or raw fields. An item number not handled below
        ' yields an empty string.
        With objTrackInfo
            Select Case intItemNo
                Case CTrack.SUBITEM_EDIT_MODE

                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)

                Case CTrack.SUBITEM_NAME

                    ' For password-type tracks the name column shows TrackInfo rather than
                    ' TrackName.
                    If m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) Then

                        Return .TrackSetting.TrackInfo

                    Else

                        Return .TrackSetting.TrackName

                    End If

                Case CTrack.SUBITEM_PRINT_ENABLED

                    Return m_ParameterInfo.GetTrackPrintEnabled(.TrackSetting)

                Case CTrack.SUBITEM_ENABLED_COLOR_PRINT

                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorPrint.IsPrint)

                Case CTrack.SUBITEM_ENABLED_BW_PRINT

                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.BwPrint.IsPrint)

                Case CTrack.SUBITEM_ENABLED_BW_SEND

                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorSend.IsSend)

                Case CTrack.SUBITEM_TOTAL_LIMIT

                    ' Limit text combines the on flag, the limit value and the current counter.
                    ' The colour and black-and-white counters below also receive the UserAndTrack
                    ' setting, while the total counter is read with False.
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.TotalPrint.IsLimitOn, .TrackSetting.TotalPrint.Limit, .TrackCounter.TotalCounter(False))

                Case CTrack.SUBITEM_COLOR_LIMIT_MANAGE

                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.ColorPrint.IsLimitOn, .TrackSetting.ColorPrint.Limit, .TrackCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))

                Case CTrack.SUBITEM_BW_LIMIT_MANAGE

                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.BwPrint.IsLimitOn, .TrackSetting.BwPrint.Limit, .TrackCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))

                Case CTrack.SUBITEM_PASSWORD

                    Return .TrackSetting.TrackPassword

                Case CTrack.SUBITEM_BOX_LIMIT_MANAGE
                    Return m_ParameterInfo.GetBoxLimit(.TrackSetting.BoxNumberLimit.IsLimitOn, .TrackSetting.BoxNumberLimit.Limit)
            End Select

            Return ""
        End With
    End Function

    '/*******************************************************************************/
    '処理内容 : リストビューの表示
    '戻り値 : なし
    '/*******************************************************************************/
    Public Sub DispListView()

        ' intCount becomes each item's Tag, that is, its index in TrackCollection; it advances
        ' only for shown entries.
        Dim intCount As Integer = 0
        Dim intColumnCount As Integer

        Cursor = Cursors.WaitCursor

        With lstTrack
            ' BeginUpdate and EndUpdate suspend redrawing while the whole list is rebuilt.
            .BeginUpdate()
            .Items.Clear()
            ' Sorting is removed so rows stay in collection order, which keeps Tag and row
            ' position equal.
            .ListViewItemSorter = Nothing

            For Each objListViewInfo As CTrackInfo In m_DeviceInfo.DeviceData.Authentication.TrackCollection

                If IsView(objListViewInfo) Then
                    ' The edit-status text becomes the item text and the icon comes from the
                    ' entry; later columns become subitems.
                    With .Items.Add(Me.GetItemData(objListViewInfo, CTrack.SUBITEM_EDIT_MODE), UCtlIconListAuth.GetImageIndex(objListViewInfo))
                        ' Column 0 is skipped because it is the item text. Hidden columns add no
                        ' subitem, so subitem positions count only visible columns.
                        For intColumnCount = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                            If m_ParameterInfo.TrackListColumn.Item(intColumnCount).ColumnVisible Then
                                .SubItems.Add(GetItemData(objListViewInfo, m_ParameterInfo.TrackListColumn(intColumnCount).ItemNo))
                            End If
                        Next
                        .Tag = intCount
                    End With
                    intCount += 1
                End If
            Next

            .EndUpdate()

            ' The items were just cleared, so nothing is selected at this point, and a non-empty
            ' list always ends with its first row selected.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With

        ' SetButtonsEnabled runs before GetDataCount here, so it sees myEmptyCount from the
        ' previous count. Load calls GetDataCount beforehand so the first display has a current
        ' value.
        Call Me.SetButtonsEnabled()
        Call Me.GetDataCount()

        Cursor = Cursors.Default
    End Sub
    '/*******************************************************************************/
    '処理内容 : リストビューを更新
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim intColumnCount As Integer
        Dim intSubItemCount As Integer

        ' Rewrites an existing row in place from the entry its Tag points to, walking the columns
        ' the same way DispListView built them. The subitem indexes only line up if the column
        ' layout has not changed since the row was created.
        With Me(Me.GetObjectIndex(objListViewItem))
            With objListViewItem
                .ImageIndex = UCtlIconListAuth.GetImageIndex(Me(Me.GetObjectIndex(objListViewItem)))
                With .SubItems

                    intSubItemCount = 0
                    ' SubItems(0) is the item's own text, which holds the edit status.
                    .Item(intSubItemCount).Text = Me.GetItemData(Me(GetObjectIndex(objListViewItem)), CTrack.SUBITEM_EDIT_MODE)

                    For intColumnCount = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                        If m_ParameterInfo.TrackListColumn.Item(intColumnCount).ColumnVisible Then
                            ' The subitem index advances only for visible columns. For example,
                            ' with only columns 1 and 3 visible, column 3 writes subitem 2.
                            intSubItemCount += 1
                            .Item(intSubItemCount).Text = Me.GetItemData(Me(GetObjectIndex(objListViewItem)), m_ParameterInfo.TrackListColumn(intColumnCount).ItemNo)
                        End If
                    Next
                End With
            End With
        End With
    End Sub

    '/*******************************************************************************/
    '処理内容 : リストビューを更新
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub UpDateListView()

        Dim objListViewItem As ListViewItem

        ' Rows are refreshed in place and none are added or removed, so entries added to the
        ' collection without a DispListView call do not appear.
        For Each objListViewItem In lstTrack.Items
            Call DispListViewItem(objListViewItem)
        Next

    End Sub

    '/*******************************************************************************/
    '処理内容 : コントロールのサイズ、位置変更時
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub MfpTrackSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    '/*******************************************************************************/
    '処理内容 : フォームのロード時イベント
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub MfpTrackSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' GetDataCount fills myEmptyCount before DispListView calls SetButtonsEnabled, which reads
        ' that value through IsDataFull.
        Call GetDataCount()
        Call DispListView()
    End Sub

    '/*******************************************************************************/
    '処理内容 : ボタンクリック時の処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub btnListColumnSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        ' The dialog receives the current column collection. On OK its result replaces it, and
        ' columns, widths, rows and tree are rebuilt in that order, because DispListView adds
        ' subitems according to the new visibility.
        Dim objListColumnSetting As New DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting(m_ParameterInfo.TrackListColumn, m_ParameterInfo.HelpFolderPath)
        Try
            With objListColumnSetting
                If .ShowDialog() = DialogResult.OK Then
                    m_ParameterInfo.TrackListColumn = .ListColumnCollection

                    CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)
                    ' リストビューのカラムサイズを計算
                    CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, lstTrack)
                    Call Me.DispListView()
                    Call m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With
        Catch objException As Exception
            ' Any failure is shown as a message. Finally disposes the dialog whether or not an
            ' error occurred.
            myMessageBox.ShowErrorMsgJapanese(objException.Message, "")
        Finally
            objListColumnSetting.Dispose()
            objListColumnSetting = Nothing
        End Try
    End Sub

    '/*******************************************************************************/
    '処理内容 : 追加クリック時
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub btnAdd_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click
        Dim objListAdd As FList

        Dim objAdd As FEdit
        Dim objTrackInfo As CTrackInfo
        Dim intIndex As Integer

        ' The template decides how a new entry starts: with auto-apply on, the default template is
        ' converted directly; otherwise the user picks one in FList.
        Dim objTemplate As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()

        objTrackInfo = Nothing
        If (objTemplate.TrackTemplateAutoApply) Then
            ' ConvertItem turns the stored template into a CTrackInfo. objTrackInfo stays Nothing
            ' when the FList dialog is cancelled, which skips the edit step below.
            objTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertItem(objTemplate.TrackTemplateList.Item(objTemplate.TrackTemplateList.DefaultIndex).Template, Nothing)
        Else
            objListAdd = New FList(m_ParameterInfo, m_DeviceInfo, True)
            With objListAdd
                If .ShowDialog() = DialogResult.OK Then
                    objTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertItem(.SelectedTemplate.Template, Nothing)
                End If
            End With

            ' FList is created only in this branch, so it is disposed here.
            objListAdd.Dispose()
            objListAdd = Nothing
        End If

        If Not objTrackInfo Is Nothing Then

            objAdd = New FEdit(m_ParameterInfo, m_DeviceInfo, True)

            ' The new entry starts as NotRegistered with values hidden. Both settings change to
            ' Appended and True only after the edit dialog returns OK.
            objTrackInfo.IsDisplayValue = False

            objTrackInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered
            With objAdd
                ' ListIndex points one past the last row, which is the position the new entry will
                ' take.
                .ListIndex = lstTrack.Items.Count
                ' Edit and original are separate copies, so edits made in the dialog do not touch
                ' the template-derived baseline.
                .EditTrackInfo = objTrackInfo.Copy
                .OriginalTrackInfo = objTrackInfo.Copy

                'オーナーボックス数(１から１５０まで)をセットする
                .TrackBoxCount = 0
                If (.ShowDialog() = DialogResult.OK) Then

                    .EditTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended

                    .EditTrackInfo.IsDisplayValue = True


                    ' The entry joins the working collection only on OK; cancelling leaves the
                    ' collection unchanged.
                    Call m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)
                    ' The returned entry count picks the row to select. For example, 8 entries
                    ' after the add selects row 7.
                    intIndex = Me.GetDataCount()


                    DispListView()


                    ' DispListView has already selected row 0, so the selection is cleared first
                    ' and only the chosen row ends up selected.
                    Call ClearSelectedRow()
                    lstTrack.Items(intIndex - 1).Selected = True


                    Call SetButtonsEnabled()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)


                End If
            End With

            objAdd.Dispose()
            objAdd = Nothing
        End If

        lstTrack.Focus()
    End Sub

    '/*******************************************************************************/
    '処理内容 : すべての行のSELECTプロパティを参照する。
    '戻り値 : プロパティがTrueのとき、該当するアイテムを返す。
    '/*******************************************************************************/
    Private Sub ClearSelectedRow()
        Dim objItem As ListViewItem
        For Each objItem In lstTrack.SelectedItems
            objItem.Selected = False
        Next
    End Sub

    '/*******************************************************************************/
    '処理内容 : 編集クリック時
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' No selection shows an error, one selection goes to SingleEdit, and more go to MultiEdit.
        ' Double-click and the context menu reach this handler through PerformClick.
        Select Case lstTrack.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Exit Sub
            Case 1

                Call Me.SingleEdit()
                Exit Sub

            Case Else

                Call Me.MultiEdit()
                Exit Sub
        End Select
    End Sub

    '/*******************************************************************************/
    '処理内容 : 複数編集中処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub MultiEdit()

        Dim objEdit As FEdit
        Dim objEditTrackInfo As CTrackInfo
        Dim objOriginalTrackInfo As CTrackInfo
        Dim objEditState As New CTrackEditState

        ' GetList seeds the dialog from the first selected entry, and objEditState records for
        ' each field how the other selections compare. ListIndex -1 and a default original mark
        ' the edit as not tied to one row.
        objEditTrackInfo = Me.GetList(objEditState)
        objOriginalTrackInfo = New CTrackInfo
        objOriginalTrackInfo.SetDefault()

        objEdit = New FEdit(m_ParameterInfo, m_DeviceInfo, False)
        With objEdit
            .ListIndex = -1
            .EditState = objEditState
            .EditTrackInfo = objEditTrackInfo
            .OriginalTrackInfo = objOriginalTrackInfo
            .TrackBoxCount = 0
            If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                ' objEditState, filled by GetList and the dialog, controls through SetList which
                ' edited fields are written to every selected entry.
                Call Me.SetList(.EditTrackInfo, objEditState)

                '画面表示を更新
                Me.UpDateListView()
                lstTrack.Focus()

                Call m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End With

        objEdit.Dispose()
        objEdit = Nothing
    End Sub

    '/*******************************************************************************/
    '処理内容 : 複数編集中処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub SetList(ByVal objEdit As CTrackInfo, ByVal objEditState As CTrackEditState)

        Dim intObjectIndex As Integer
        Dim intSelectedIndex As Integer

        Dim objTrackInfo As CTrackInfo
        Dim strMessage As String = ""

        ' Each selected entry receives the edited fields through the edit-state Move calls, then
        ' is validated and re-flagged by the same rules as SingleEdit. A failed validation sets
        ' OnError and skips the baseline comparison.
        For intSelectedIndex = 0 To lstTrack.SelectedItems.Count - 1
            intObjectIndex = Me.SelectedObjectIndex(intSelectedIndex)

            objTrackInfo = Me(intObjectIndex)
            With objEditState
                Call .PasswordText.Move(objEdit.TrackSetting.TrackPassword, objTrackInfo.TrackSetting.TrackPassword)
                Call .TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, objTrackInfo.TrackSetting.TrackInfo)
                Call .ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, objTrackInfo.TrackSetting.ColorPrint.IsPrint)
                Call .BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, objTrackInfo.TrackSetting.BwPrint.IsPrint)
                Call .ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, objTrackInfo.TrackSetting.ColorSend.IsSend)
                Call .LimitSetting.Move(objEdit.TrackSetting, objTrackInfo.TrackSetting, objEdit.IsExecuteCounterClear, objTrackInfo.IsExecuteCounterClear)
                Call .BoxLimitSetting.Move(objEdit.TrackSetting, objTrackInfo.TrackSetting)
            End With

            ' Validator receives the entry's own index and the whole collection, so its checks can
            ' involve other entries. strMessage is filled but is not displayed in this method.
            If Not CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, objTrackInfo, intObjectIndex, m_DeviceInfo.DeviceData.Authentication.TrackCollection, strMessage) Then
                '有効性のチェック
                objTrackInfo.EditFlag = CEnumDefine.EEditFlag.OnError
            Else
                ' An index past the baseline count means an entry added in this session. For
                ' example, with a baseline of 10 entries, index 10 is flagged Appended.
                If intObjectIndex + 1 > Me.GetOriginalCollection.Count Then
                    '新規の場合、無条件で「追加」
                    objTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended

                ElseIf objTrackInfo.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                    '値の変更が無かったため、「変化無し」
                    objTrackInfo.EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    objTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                End If

            End If

        Next

    End Sub

    '/*******************************************************************************/
    '処理内容 : 複数編集中処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Function GetList(ByVal objEditState As CTrackEditState) As CTrackInfo

        Dim intSelectedIndex As Integer
        Dim objTrackInfo As CTrackInfo
        Dim objSelectedTrackInfo As CTrackInfo


        ' A copy is used so the name placeholder and the Compare calls never change the stored
        ' entry.
        objTrackInfo = Me(Me.SelectedObjectIndex(0)).Copy

        ' 部門アカウント名：初期表示のため文字を設定する。
        objTrackInfo.TrackSetting.TrackName = "T"
        ' Comparison starts at the second selection, because the first is the copy itself.
        For intSelectedIndex = 1 To lstTrack.SelectedItems.Count - 1
            objSelectedTrackInfo = Me(Me.SelectedObjectIndex(intSelectedIndex))
            With objEditState
                Call .PasswordText.Compare(objTrackInfo.TrackSetting.TrackPassword, objSelectedTrackInfo.TrackSetting.TrackPassword)
                Call .TrackInfoText.Compare(objTrackInfo.TrackSetting.TrackInfo, objSelectedTrackInfo.TrackSetting.TrackInfo)
                Call .ColorEnabledCheck.Compare(objTrackInfo.TrackSetting.ColorPrint.IsPrint, objSelectedTrackInfo.TrackSetting.ColorPrint.IsPrint)
                Call .BwEnabledCheck.Compare(objTrackInfo.TrackSetting.BwPrint.IsPrint, objSelectedTrackInfo.TrackSetting.BwPrint.IsPrint)
                Call .ColorSendEnabledCheck.Compare(objTrackInfo.TrackSetting.ColorSend.IsSend, objSelectedTrackInfo.TrackSetting.ColorSend.IsSend)
                Call .LimitSetting.Compare(objTrackInfo.TrackSetting, objSelectedTrackInfo.TrackSetting, objTrackInfo.IsExecuteCounterClear, objSelectedTrackInfo.IsExecuteCounterClear)
                Call .BoxLimitSetting.Compare(objTrackInfo.TrackSetting, objSelectedTrackInfo.TrackSetting)
            End With
        Next

        Return objTrackInfo

    End Function

    '/*******************************************************************************/
    '処理内容 : インフォメーションのコレクションの取得
    '戻り値 : なし
    '/*******************************************************************************/
    Private Function GetOriginalCollection() As CTrackInfoCollection

        ' The DeviceDataB02 collection is the baseline used to classify entries, and it is read
        ' with the same index as the working collection.
        Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection
    End Function

    '/*******************************************************************************/
    '処理内容 : インフォメーションの取得
    '戻り値 : なし
    '/*******************************************************************************/
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CTrackInfo

        ' An index past the baseline returns Nothing, meaning the entry has no baseline
        ' counterpart.
        If (intIndex > Me.GetOriginalCollection.Count - 1) Then
            Return Nothing
        End If

        Return Me.GetOriginalCollection(intIndex)
    End Function

    '/*******************************************************************************/
    '処理内容 : 単体編集中処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub SingleEdit()

        Dim objEdit As New FEdit(m_ParameterInfo, m_DeviceInfo, True)
        ' Index of the single selected entry, read from its Tag.
        Dim intIndex As Integer = Me.SelectedObjectIndex(0)
        Dim objOriginalTrackInfo As CTrackInfo

        With objEdit
            .ListIndex = intIndex
            .EditTrackInfo = Me(intIndex).Copy

            ' Entries in error and entries added in this session are compared against a default
            ' entry; all others are compared against a copy of their baseline.
            If Me(intIndex).IsError Then
                objOriginalTrackInfo = New CTrackInfo
                objOriginalTrackInfo.SetDefault()
            ElseIf Me(intIndex).EditFlag = CEnumDefine.EEditFlag.Appended Then
                objOriginalTrackInfo = New CTrackInfo
                objOriginalTrackInfo.SetDefault()
            Else
                objOriginalTrackInfo = Me.GetOriginalInfo(intIndex).Copy
            End If

            .OriginalTrackInfo = objOriginalTrackInfo

            ' The box count is looked up by the original's TrackID in the baseline box list, so a
            ' new or error entry uses the default entry's ID.
            .TrackBoxCount = CTrack.GetTrackBoxCount(objOriginalTrackInfo.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList)


            If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                If intIndex + 1 > Me.GetOriginalCollection.Count Then
                    '新規の場合、無条件で「追加」
                    .EditTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                ' Equals compares against the uncopied baseline entry. An edit that ends up
                ' unchanged reverts to Registered, even if the entry was Modified before.
                ElseIf .EditTrackInfo.Equals(Me.GetOriginalInfo(intIndex)) Then
                    '値の変更が無かったため、「変化無し」
                    .EditTrackInfo.EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    .EditTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified

                End If
                ' The dialog's object replaces the entry at the same index, so the row's Tag stays
                ' valid.
                Me(intIndex) = .EditTrackInfo

                'allValidatorが一括で処理を行う
                With m_DeviceInfo.DeviceData
                    ' AllValidator re-checks the whole working collection against the baseline,
                    ' not only the edited entry.
                    CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
                End With

                Call GetDataCount()
                Me.UpDateListView()
            End If
        End With

        ' Button states, disposal, focus and tree refresh run whether or not the dialog returned
        ' OK.
        Call Me.SetButtonsEnabled()

        objEdit.Dispose()
        objEdit = Nothing
        lstTrack.Focus()
        Call m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    '/*******************************************************************************/
    '処理内容 : 現在のカウントを取得
    '戻り値 : なし
    '/*******************************************************************************/
    Private Function GetDataCount() As Integer

        Dim intMaxCount As Integer
        Dim intUndEnabledCount As Integer

        ' DataCount fills the maximum, entry, empty and a fourth count by reference. Entry and
        ' empty go to the fields; the fourth count is discarded.
        CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intUndEnabledCount)

        Call DispEntryCount(myEntryCount, intMaxCount)

        Return myEntryCount
    End Function

    '/*******************************************************************************/
    '処理内容 : エントリ数の表示
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)

        ' For example, entry count 12 and maximum 1000 give "12", then " / ", then "1000", then
        ' the unit suffix.
        lblTrackItemCount.Text = intEntryCount.ToString + mySpltUnit + intMaxCount.ToString + myItemUnit
    End Sub

    '/*******************************************************************************/
    '処理内容 : 削除ボタン押下時
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim intSelectedIndex As Integer
        Dim intRowInfo As Integer
        Dim objOriginalTrackInfo As CTrackInfo
        Dim objDeleteTrackInfo As CTrackInfo
        Dim objList As New Hashtable
        Dim sTrackID As String
        Dim sTrackNames As String



        ' Nothing changes unless the user confirms with Yes.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then

            'Authentication配列の選択番目から取得
            For intRowInfo = lstTrack.SelectedItems.Count - 1 To 0 Step -1
                ' Selections are walked from last to first, so physically removing a row does not
                ' shift the positions of selections still to be processed.
                objDeleteTrackInfo = SelectedObject(intRowInfo)

                '要望No.D12-2-001 最大登録数
                If ((objDeleteTrackInfo.TrackSetting.TrackID Is Nothing) = False) _
                AndAlso objDeleteTrackInfo.TrackSetting.TrackID.Length > 0 _
                AndAlso ((objDeleteTrackInfo.TrackSetting.TrackID.Equals("0") = False) _
                AndAlso Me.CountOwnerBox(objDeleteTrackInfo.TrackSetting.TrackID) > 150) Then

                    '部門選択の場合、最大登録数の件数は150件
                    '選択可能なユーザーID最大数は150(管理可能なユーザーID(非ゲストの)最大数（150）)
                    '「ユーザークリア」時と同様とした
                    'データの不整合が発生しないように処理する。（暫定対応）
                    objList(objDeleteTrackInfo.TrackSetting.TrackID) = objDeleteTrackInfo.TrackSetting.TrackName
                    ' An entry with a non-empty ID other than "0" that owns more than 150 boxes is
                    ' skipped: it keeps its flag and stays listed. Its name is recorded under its
                    ' ID for the message below, so repeated IDs collapse into one entry.
                    Continue For
                End If

                ' The baseline lookup decides how the entry is deleted. With no baseline, the
                ' entry was added in this session and is removed together with its row; otherwise
                ' it is only flagged Deleted and stays listed.
                objOriginalTrackInfo = Me.GetOriginalInfo(SelectedObjectIndex(intRowInfo))

                With objDeleteTrackInfo
                    sTrackID = .TrackSetting.TrackID

                    If objOriginalTrackInfo Is Nothing Then
                        m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objDeleteTrackInfo)

                        ' SelectedIndices at the current selection position gives the list row;
                        ' the row is deselected and then removed.
                        intSelectedIndex = lstTrack.SelectedIndices(intRowInfo)
                        lstTrack.Items(intSelectedIndex).Selected = False
                        lstTrack.Items(intSelectedIndex).Remove()

                    Else

                        .EditFlag = CEnumDefine.EEditFlag.Deleted

                        'リスト上に「ID」を残すため。

                        .TrackSetting.TrackID = sTrackID

                    End If

                    ' When user track settings are visible, users assigned to this ID lose that
                    ' assignment through delUserTrack.
                    If CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                        Call delUserTrack(sTrackID)
                    End If
                End With
            Next

            'B.5.2_1.0.X 対応
            '0008957 部門ID(String)について
            'IDの最大数である150を超える分については、削除を行わない。
            If objList.Count > 0 Then
                ' A single skipped name gives one formatted message with the name and 150. Several
                ' names give one line per name, followed by a summary line with 150.
                sTrackNames = ""
                If objList.Count > 1 Then
                    For Each sTrackName As String In objList.Values
                        sTrackNames &= String.Format(CResource.GetResource("Message_Error_Tracks", "", ""), sTrackName) & vbCrLf
                    Next
                    myMessageBox.ShowErrorMsgJapanese(sTrackNames & String.Format(CResource.GetResource("Message_Error_TooMachTrackslist", "", ""), 150), "")
                Else
                    For Each sTrackName As String In objList.Values
                        sTrackNames = sTrackName
                    Next
                    myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachTrackBox", "", ""), sTrackNames, 150), "")
                End If
            End If

            With m_DeviceInfo.DeviceData.Authentication
                If .TrackCollection.Count > 0 Then
                    For intRowInfo = 0 To .TrackCollection.Count - 1
                        ' Removals shift later rows and entries down, so Tags are renumbered 0 to
                        ' Count-1 to match collection positions again. For example, after removing
                        ' index 2 of 5, the former 3 and 4 get tags 2 and 3. Tags become strings
                        ' here, and GetObjectIndex converts them back.
                        lstTrack.Items(intRowInfo).Tag = intRowInfo.ToString
                    Next
                End If
            End With

            'allValidatorが一括で処理を行う
            With m_DeviceInfo.DeviceData
                ' After deletions the whole collection is re-validated before counts, rows and
                ' buttons are refreshed.
                CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
            End With

            Call GetDataCount()
            Me.UpDateListView()

            Call Me.SetButtonsEnabled()

            lstTrack.Focus()

            ' m_ParameterInfo is notified of the track deletion before the tree refresh.
            Call m_ParameterInfo.UpdateListViewByDeleteTrackAuth()

            Call m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)


        End If
    End Sub

    '/*******************************************************************************/
    '処理内容 : インデックスのオブジェクトプロパティ
    '戻り値 : なし
    '/*******************************************************************************/
    Default Friend Property [GetObject](ByVal intObjectIndex As Integer) As CTrackInfo
        Get
            ' Default property: Me(i) is the i-th entry of the working TrackCollection, and rows
            ' reach it through their Tag.
            Return m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex)
        End Get
        Set(ByVal Value As CTrackInfo)
            m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex) = Value
        End Set
    End Property

    '/*******************************************************************************/
    '処理内容 : リストビューアイテムのインデックス値
    '戻り値 : なし
    '/*******************************************************************************/
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Tag holds the collection index, as an Integer from DispListView or as a string after a
        ' delete; the return converts it implicitly to Integer.
        Return intListViewItem.Tag
    End Function

    '/*******************************************************************************/
    '処理内容 : Social追加削除に伴う選択中のカレントオブジェクトの設定
    '戻り値 : なし
    '/*******************************************************************************/
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CTrackInfo

        Dim intObjectIndex As Integer

        intObjectIndex = SelectedObjectIndex(intSelectedIndex)

        ' A result of -1 from SelectedObjectIndex, meaning an empty list or no selection, yields
        ' Nothing.
        If intObjectIndex < 0 Then
            Return Nothing
        End If

        Return Me(intObjectIndex)
    End Function

    '/*******************************************************************************/
    '処理内容 : Textbox追加削除に伴うSELECT及びDataRow番号の設定
    '戻り値 : なし
    '/*******************************************************************************/
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        'データがなければ何もしない
        If lstTrack.Items.Count = 0 Then
            Return -1
        End If

        '選択されているものがなければ何もしない
        If lstTrack.SelectedItems.Count = 0 Then
            Return -1
        End If

        ' intSelectedIndex is a position within the selection, not within the list. For example,
        ' with rows 2 and 5 selected, 1 returns row 5's Tag.
        Return Me.GetObjectIndex(lstTrack.SelectedItems(intSelectedIndex))
    End Function

    '/*******************************************************************************/
    '処理内容 : ボタンのEnableプロパティを操作
    '戻り値 : なし
    '/*******************************************************************************/
    Public Sub SetButtonsEnabled()

        Dim objSelectDataIndex As CParameterInfo.DataExistStatus
        ' The free-slot status is computed once up front and is used only for the paste button.
        Dim objDataEmpty As CParameterInfo.DataEmptyStatus = Me.GetEmptyUnder()
        Dim bolAllEdit As Boolean
        Dim bolDeleted As Boolean

        '選択されているレコードに応じた制限処理
        Select Case lstTrack.SelectedItems.Count
            ' With nothing selected, only Add (when a slot is free) and the column settings stay
            ' usable.
            Case 0
                Call SetEnabledEditButton(False)
                Call SetEnabledDeleteButton(False)
                Call SetEnabledAddButton(Me.IsDataFull)
                Call SetEnabledCopyButton(False)

            Case 1
                Call Me.GetSelectedRowStatus(objSelectDataIndex, bolAllEdit, bolDeleted)

                ' A single row enables edit, delete and copy only when its entry exists and is not
                ' flagged Deleted.
                If Me.SelectedObject(0).IsExist Then
                    Call SetEnabledEditButton(Not bolDeleted)
                    Call SetEnabledDeleteButton(Not bolDeleted)
                    Call SetEnabledAddButton(Me.IsDataFull)
                    Call SetEnabledCopyButton(Not bolDeleted)
                Else
                    Call SetEnabledEditButton(False)
                    Call SetEnabledDeleteButton(False)
                    Call SetEnabledAddButton(Me.IsDataFull)
                    Call SetEnabledCopyButton(False)
                End If

            Case Else
                Call Me.GetSelectedRowStatus(objSelectDataIndex, bolAllEdit, bolDeleted)

                ' With several rows, edit also requires that every selected entry is registered
                ' (IsEntry) and none is deleted. Delete and copy only require that no selected
                ' entry is deleted.
                Call SetEnabledEditButton(bolAllEdit And Not bolDeleted)
                Call SetEnabledDeleteButton(Not bolDeleted)
                Call SetEnabledAddButton(Me.IsDataFull)
                Call SetEnabledCopyButton(Not bolDeleted)
        End Select

        ' Paste needs data on the clipboard and at least one free slot.
        Call SetEnabledPasteButton(IsExistCopyData(objDataEmpty))

        Call SetEnabledSetDispItemButton(True)

        ' データエラー選択時の場合、「コピー」ボタンを使用不可とする。
        If isSelectedErrorData() Then
            ' Copy is disabled last, so this overrides any earlier enabling whenever an error
            ' entry is selected.
            Call SetEnabledCopyButton(False)
        End If
    End Sub

    '/*******************************************************************************/
    '処理内容 : 空きの制限数を取得する
    '戻り値 : CLimitData.Normal :制限に達していない
    ' CLimitData.LimitOver:制限を超えている
    '/*******************************************************************************/
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus

        '残りの登録数からの判定
        If Not Me.IsDataFull Then
            ' IsDataFull is False when no slot is free, so zero free slots reports LimitOver.
            Return CParameterInfo.DataEmptyStatus.LimitOver
        End If

        Return CParameterInfo.DataEmptyStatus.Normal
    End Function

    '/*******************************************************************************/
    '処理内容 : 選択されたデータの中にエラーデータが含まれているかを調べる
    '戻り値 : True : エラー含まれる
    '      '   : False : エラー含まれない
    '/*******************************************************************************/
    Private Function isSelectedErrorData() As Boolean
        Dim lvitem As System.Windows.Forms.ListViewItem

        '選択されたレコードのEditFlagからエラー状態を調べる
        For Each lvitem In lstTrack.SelectedItems
            Select Case Me(Me.GetObjectIndex(lvitem)).EditFlag
                ' Both plain errors and duplicate errors count, and the first match ends the scan.
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

            End Select
        Next

        Return False
    End Function

    '/*******************************************************************************/
    '処理内容 : 貼り付け可能かを返す
    '戻り値 : True : 貼り付け可能
    '     : False : 貼り付け不可能
    '/*******************************************************************************/
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' With no copied tracks there is nothing to paste, whatever the slot status.
        If m_ParameterInfo.FDeviceView.ClipBoardCountTrack() = 0 Then Return False

        '空き数=0+選択されているレコードに空きがなければTrue
        Select Case objDataEmpty
            ' LimitOver, meaning no free slot, blocks paste. Any status not listed falls through,
            ' and the function returns the default False.
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False

            Case CParameterInfo.DataEmptyStatus.Normal
                Return True

        End Select
    End Function

    '/*******************************************************************************/
    '処理内容 : 貼り付け不可のデータがあるか返す
    '戻り値 : True:あり, False:なし
    '/*******************************************************************************/
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        '空き数=0+選択されているレコードに空きがなければTrue
        Select Case objDataEmpty
            ' Same mapping as IsExistCopyData without the clipboard check: LimitOver gives False,
            ' Normal gives True, and anything else returns the default False.
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False

            Case CParameterInfo.DataEmptyStatus.Normal
                Return True

        End Select
    End Function

    '/*******************************************************************************/
    '処理内容 : 選択されているレコードに登録データがあればTrueを返す
    '戻り値 : True : 登録データあり
    '      '   : False : 登録データなし
    '/*******************************************************************************/
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean

        ' NoEntryData gives False and ExistEntryData gives True; any other value returns the
        ' default False.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False

            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True

        End Select
    End Function
    '/*******************************************************************************/
    '処理内容 : フルデータの制限数に達しているかを返す
    '戻り値 : True : 制限数一杯
    '     : False : 制限数に達していない
    '/*******************************************************************************/
    Private Function IsDataFull() As Boolean
        ' Returns True whenever at least one slot is free; for example, myEmptyCount 3 gives True
        ' and 0 gives False. Callers use it to enable Add and to decide the paste status.
        If myEmptyCount = 0 Then Return False

        Return True
    End Function

    '/*******************************************************************************/
    '処理内容 : 選択されているレコードのStatus（不明,エントリデータ等）を返す
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        Dim intSelectedIndex As Integer
        Dim intExistCount As Integer = 0
        Dim intDataCount As Integer = 0
        Dim intDeletedCount As Integer = 0

        ' Counts registered (IsEntry), existing (IsExist) and deleted entries among the selection.
        ' For example, 3 selected with 2 registered gives bolAllEdited False.
        For intSelectedIndex = 0 To lstTrack.SelectedItems.Count - 1

            With Me.SelectedObject(intSelectedIndex)

                If .IsEntry Then

                    intExistCount += 1
                End If

                If .IsExist Then

                    intDataCount += 1
                End If

                If .IsDeleted Then

                    intDeletedCount += 1
                End If
            End With

        Next

        ' The data status reports whether any selected entry exists.
        If intDataCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        If intExistCount = lstTrack.SelectedItems.Count Then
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

    '/*******************************************************************************/
    '処理内容 : 編集のボタンの設定
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' The button, the context menu item and the main form's menu item are kept in step; the
        ' other SetEnabled helpers follow the same pattern.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    '/*******************************************************************************/
    '処理内容 : 削除のボタンの設定
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        btnDelete_Acs.Enabled = blnEnabled
        ctmRemove.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub

    '/*******************************************************************************/
    '処理内容 : 追加のボタンの設定
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        btnAdd_AcsD.Enabled = blnEnabled
        ctmAppend.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
    End Sub

    '/*******************************************************************************/
    '処理内容 : 表示項目設定のボタンの設定
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        btnListColumnSetting_AcsD.Enabled = blnEnabled
        ctmListColumnSetting.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
    End Sub

    '/*******************************************************************************/
    '処理内容 : コピーのボタンの設定
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ' Copy and paste have no button on this view, only context menu and main menu items.
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    '/*******************************************************************************/
    '処理内容 : 貼り付けのボタンの設定
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    '/*******************************************************************************/
    '処理内容 : キーアップイベントメソッド
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub lstTrack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Call Me.SetButtonsEnabled()
    End Sub

    '/*******************************************************************************/
    '処理内容 : マウスアップイベントメソッド
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub lstTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Call Me.SetButtonsEnabled()
    End Sub

    '/*******************************************************************************/
    '処理内容 : カウンタークリア
    '戻り値 : なし
    '/*******************************************************************************/
    Public Sub ClearCounterProcess()

        Dim intRowInfo As Integer
        Dim objCounterClear As FCounterClear

        ' An empty collection stops with an error before any dialog opens.
        If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        With myResultCounterLimitSetting
            ' A selection limits the operation to the selected rows; with no selection, every row
            ' is the target.
            .SelectedItemCount = lstTrack.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            ' GetCountType fills the counts of entries with total, colour and black-and-white
            ' limits on, plus the number of targets, for the dialog to show.
            Call GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        objCounterClear = New FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        With objCounterClear
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target

                    Case CResultCounterLimitSetting.TargetType.AllItem

                        ' All-item mode walks list positions and reads Me(position), which relies
                        ' on rows being in collection order as DispListView builds them.
                        For intRowInfo = 0 To lstTrack.Items.Count - 1

                            ' Each entry is updated through the shared result object, then its row
                            ' is redrawn in place.
                            Call myResultCounterLimitSetting.UpdateCounterClearSettingTrack(Me.GetObject(intRowInfo))

                            Call DispListViewItem(lstTrack.Items(intRowInfo))
                        Next

                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        ' Selected mode pairs the n-th selected entry with the n-th selected row,
                        ' so the same entry is updated and redrawn.
                        For intRowInfo = 0 To lstTrack.SelectedItems.Count - 1
                            Call myResultCounterLimitSetting.UpdateCounterClearSettingTrack(SelectedObject(intRowInfo))
                            Call DispListViewItem(lstTrack.SelectedItems(intRowInfo))
                        Next

                End Select
            End If
        End With

        ' Button states, disposal, focus and tree refresh run whether or not the dialog returned
        ' OK.
        Call SetButtonsEnabled()

        objCounterClear.Dispose()
        objCounterClear = Nothing
        lstTrack.Focus()

        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    '/*******************************************************************************/
    '処理内容 : 制限値設定
    '戻り値 : なし
    '/*******************************************************************************/
    Public Sub CounterLimitSettingProcess()
        Dim intRowInfo As Integer
        Dim objLimitSetting As FCounterLimit

        If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        With myResultCounterLimitSetting
            .SelectedItemCount = lstTrack.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            Call GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        objLimitSetting = New FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        With objLimitSetting
            ' On OK, the target chosen before the dialog decides whether all rows or only the
            ' selected rows are updated.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target

                    Case CResultCounterLimitSetting.TargetType.AllItem

                        For intRowInfo = 0 To lstTrack.Items.Count - 1
                            ' Limit updates also receive the UserAndTrack setting, as the counters
                            ' in GetItemData do.
                            Call myResultCounterLimitSetting.UpdateLimitSettingTrack(Me.GetObject(intRowInfo), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            Call DispListViewItem(lstTrack.Items(intRowInfo))
                        Next

                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For intRowInfo = 0 To lstTrack.SelectedItems.Count - 1
                            Call myResultCounterLimitSetting.UpdateLimitSettingTrack(SelectedObject(intRowInfo), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            Call DispListViewItem(lstTrack.SelectedItems(intRowInfo))
                        Next
                End Select

            End If
        End With

        Call SetButtonsEnabled()

        objLimitSetting.Dispose()
        objLimitSetting = Nothing
        lstTrack.Focus()

        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    '/*******************************************************************************/
    '処理内容 : 選択されている項目の制限の数量を取得
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, ByRef intTotalLimitOnCount As Integer, ByRef intColorLimitOnCount As Integer, ByRef intBwLimitOnCount As Integer, ByRef intDataCount As Integer)
        Dim intRowInfo As Integer

        ' The three limit counts are reset here. intDataCount is set inside each branch, and a
        ' target not listed leaves it untouched.
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0

        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem

                intDataCount = lstTrack.Items.Count

                For intRowInfo = 0 To lstTrack.Items.Count - 1
                    With Me.GetObject(intRowInfo).TrackSetting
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

                ' For example, 4 selected rows where 2 have the total limit on and 1 has the
                ' colour limit on give counts 2, 1 and 0, with a data count of 4.
                intDataCount = lstTrack.SelectedItems.Count

                For intRowInfo = 0 To lstTrack.SelectedItems.Count - 1
                    With Me.SelectedObject(intRowInfo).TrackSetting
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

    '/*******************************************************************************/
    '処理内容 : ダブルクリック処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub lstTrack_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Double-click reuses the Edit button's Click handler, so its dispatch on the selection
        ' count applies.
        btnEdit_AcsD.PerformClick()
    End Sub

    '/*******************************************************************************/
    '処理内容 : メニュー編集クリック処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    '/*******************************************************************************/
    '処理内容 : メニュー削除クリック処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub

    '/*******************************************************************************/
    '処理内容 : メニュー表示項目設定クリック処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub ctmListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
        btnListColumnSetting_AcsD.PerformClick()
    End Sub

    '/*******************************************************************************/
    '処理内容 : メニュー追加クリック処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub ctmAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
        btnAdd_AcsD.PerformClick()
    End Sub

    '/*******************************************************************************/
    '処理内容 : 貼り付け
    '戻り値 : なし
    '/*******************************************************************************/
    Public Sub PasteProcess()

        Dim LastDataIndex As Integer
        Dim intPasteIndex As Integer
        Dim intRegistedIndex As Integer
        Dim FirstListIndex As Integer
        Dim intColumnIndex As Integer
        Dim objCopyDataCollection As CTrackInfoCollection
        Dim objEditFlag As CEnumDefine.EEditFlag
        Dim strTrackID As String
        Dim strMessage As String = ""

        '貼り付け可能なデータのコレクションを取得
        objCopyDataCollection = CTrack.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo(), m_ParameterInfo.FDeviceView.ClipBoardPasteTrack(), m_DeviceInfo, m_DeviceManagementInfo)

        ' GetPasteEnableData filters the clipboard against this device. When some entries were
        ' dropped, the user chooses whether to paste the rest.
        If objCopyDataCollection.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountTrack Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

        End If

        ' If nothing is left to paste, the method ends here, even after the user answered Yes.
        If objCopyDataCollection.Count = 0 Then
            Exit Sub

        End If

        '一覧の選択なしの場合、先頭の行に設定
        If lstTrack.SelectedItems.Count = 0 Then
            ' With no selection, the search starts past the last row, so every pasted entry is
            ' appended.
            FirstListIndex = lstTrack.Items.Count
        Else
            FirstListIndex = lstTrack.SelectedIndices(0)
        End If

        ' The array has one extra slot and is filled from index 1. For example, rows 3 and 5
        ' selected give {0, 3, 5}; with no selection UBound is 0.
        Dim vSelectedArray(lstTrack.SelectedItems.Count) As Integer

        '選択されているレコードの配列を作成
        If lstTrack.SelectedItems.Count > 0 Then
            For intPasteIndex = 0 To lstTrack.SelectedItems.Count - 1
                vSelectedArray(intPasteIndex + 1) = lstTrack.SelectedIndices(intPasteIndex)
            Next
        End If

        'DataCountで禁止するデータを設定
        Dim intMaxCount As Integer
        Dim intNotCopyDataCount As Integer
        Dim EmptyCount As Integer
        Dim LimitOverCount As Integer

        ' intNotCopyDataCount starts as the current entry count and intMaxCount as the maximum.
        ' Each append raises the count until it reaches the maximum.
        Call CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, intNotCopyDataCount, EmptyCount, LimitOverCount)

        For intPasteIndex = 0 To objCopyDataCollection.Count - 1

            ' Finds the first row at or after FirstListIndex whose entry does not exist. A free
            ' row is overwritten, and -1 means the entry is appended.
            intRegistedIndex = Me.SearchPasteItemByList(FirstListIndex)

            With m_DeviceInfo.DeviceData.Authentication.TrackCollection
                '未登録データの貼り付け
                If intRegistedIndex < 0 Then
                    ' For example, with a maximum of 1000 and 1000 entries, the loop ends and the
                    ' remaining clipboard entries are not pasted.
                    If intNotCopyDataCount >= intMaxCount Then
                        '未登録データ数=最大数以上なら貼り付け処理を終了
                        Exit For
                    Else
                        '未登録データ数<最大数なら貼り付け処理を行う
                        '一覧の最終行を取得
                        .Add(objCopyDataCollection(intPasteIndex).Copy)
                        intNotCopyDataCount += 1
                        intColumnIndex = .Count - 1
                        ' The appended entry's TrackID becomes the new collection count as text;
                        ' for example, 41 entries after the add gives "41".
                        LastDataIndex = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count
                        strTrackID = LastDataIndex.ToString
                        objEditFlag = CEnumDefine.EEditFlag.Appended
                    End If
                Else
                    '登録データ上書き
                    intColumnIndex = intRegistedIndex
                    ' Overwriting keeps the slot's existing TrackID and marks the entry Modified.
                    strTrackID = .Item(intColumnIndex).TrackSetting.TrackID
                    objEditFlag = CEnumDefine.EEditFlag.Modified
                    .Item(intColumnIndex) = objCopyDataCollection(intPasteIndex).Copy
                End If

                ' The flag and ID chosen above are applied after the copy is in place, because the
                ' copy carries the source entry's values.
                With .Item(intColumnIndex)
                    .EditFlag = objEditFlag
                    .TrackSetting.TrackID = strTrackID
                    ' 複数コピー時にリストビュー表示で件数が合わない不具合対応
                    ' 貼り付け毎にインデックスを+1する処理を行っているためコピーされたカウンタクリアのフラグが
                    ' 複数回クリアされた扱いとなっている。
                    .IsExecuteCounterClear = False
                End With

                ' Each pasted entry is validated at its final index against the whole collection.
                ' A failing entry is flagged OnError rather than removed.
                If Not CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                        m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                        .Item(intColumnIndex), _
                                        intColumnIndex, _
                                        m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                                        strMessage) Then
                    'コピー貼り付けを行う場合に、無条件で設定するとエントリー枠を超えてデータが設定されます。
                    .Item(intColumnIndex).EditFlag = CEnumDefine.EEditFlag.OnError
                End If

            End With
            ' The next search starts one row after the slot just used. After an append,
            ' intRegistedIndex is -1, so the search restarts from row 0.
            FirstListIndex = intRegistedIndex + 1
        Next

        'リストビューの全てのデータが削除されるため選択もクリアされる
        Call Me.DispListView()
        ' DispListView selected row 0, so the selection is cleared and the rows selected before
        ' the paste are then reselected by position.
        lstTrack.SelectedItems.Clear()

        '選択されているレコードを選択状態
        If UBound(vSelectedArray) > 0 Then
            ' Index 0 of the array is unused, so the loop starts at 1.
            For intPasteIndex = 1 To UBound(vSelectedArray)
                lstTrack.Items(vSelectedArray(intPasteIndex)).Selected = True
            Next
        End If

        Call GetDataCount()
        Call SetButtonsEnabled()

        lstTrack.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    '/*******************************************************************************/
    '処理内容 : 部門一覧の貼り付け処理のデータ検索処理
    '戻り値 : -1:空きデータがない +0:未登録データのインデックス
    '/*******************************************************************************/
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intPasteIndex As Integer
        Dim intReturnIndex As Integer = -1

        ' A start index at or past the end returns -1 without scanning.
        If intFirstListIndex <= lstTrack.Items.Count - 1 Then
            For intPasteIndex = intFirstListIndex To lstTrack.Items.Count - 1
                ' Rows map to entries through their Tag, and only entries whose IsExist is False
                ' count as free.
                If Me.GetObject(Me.GetObjectIndex(lstTrack.Items(intPasteIndex))).IsExist = False Then
                    intReturnIndex = intPasteIndex
                    Exit For
                End If
            Next
        End If

        SearchPasteItemByList = intReturnIndex

    End Function

    '/*******************************************************************************/
    '処理内容 : コピー
    '戻り値 : なし
    '/*******************************************************************************/
    Public Sub CopyProcess()

        Dim intSelectIndex As Integer
        Dim objCopyData As CTrackInfo
        Dim objCopyInfoCollection As New CTrackInfoCollection

        For intSelectIndex = 0 To lstTrack.SelectedItems.Count - 1
            ' Only registered entries (IsEntry) are added to the clipboard and the others are left
            ' out without a message. Copies are stored so that later edits do not change the
            ' clipboard.
            objCopyData = SelectedObject(intSelectIndex).Copy

            '選択されているレコードのC/Sステータスが[登録データ]のものをコピー
            If objCopyData.IsEntry Then
                objCopyInfoCollection.Add(objCopyData)
            End If
        Next

        ' The clipboard is held by FDeviceView, where PasteProcess reads it back.
        ' SetButtonsEnabled then re-evaluates the paste state.
        m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objCopyInfoCollection)

        Call SetButtonsEnabled()

    End Sub

    '/*******************************************************************************/
    '処理内容 : コピーメニュークリック処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        Call CopyProcess()
    End Sub

    '/*******************************************************************************/
    '処理内容 : 貼り付けメニュークリック処理
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        Call Me.PasteProcess()
    End Sub

    '/*******************************************************************************/
    '処理内容 : ユーザの部門を削除する
    '戻り値 : なし
    '/*******************************************************************************/
    Private Sub delUserTrack(ByVal strID As String)
        Dim i As Integer
        Dim objUserInfo As CUserInfo

        ' Users that are not deleted, are assigned to strID and have a non-empty track name lose
        ' both their track ID and their track name.
        For i = 0 To m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1
            With m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(i)

                If .IsDeleted = False _
                AndAlso .AuthUserSetting.TrackID = strID _
                AndAlso .AuthUserSetting.TrackName.Equals("") = False Then
                    .AuthUserSetting.TrackID = ""
                    .AuthUserSetting.TrackName = ""


                    Try
                        ' Users with an AuthNo are compared with their baseline user to keep the
                        ' flag consistent. Registered becomes Modified when the user now differs,
                        ' and Modified reverts to Registered when clearing makes it equal to the
                        ' baseline. Without a baseline user the flag is left as it is.
                        If .AuthUserSetting.AuthNo.Equals("") = False Then

                            objUserInfo = m_DeviceInfo.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(.AuthUserSetting.AuthNo)
                            If Not objUserInfo Is Nothing Then objUserInfo = objUserInfo.Copy

                            If .EditFlag = CEnumDefine.EEditFlag.Registered Then
                                If (objUserInfo Is Nothing = False) _
                                AndAlso .Equals(objUserInfo) = False Then
                                    .EditFlag = CEnumDefine.EEditFlag.Modified
                                End If
                            ElseIf (.EditFlag = CEnumDefine.EEditFlag.Modified) _
                            AndAlso (objUserInfo Is Nothing = False) _
                            AndAlso .Equals(objUserInfo) Then
                                .EditFlag = CEnumDefine.EEditFlag.Registered
                            End If
                        End If
                    Finally
                        ' Finally clears the local reference even if the lookup throws.
                        objUserInfo = Nothing
                    End Try
                End If
            End With
        Next
    End Sub

    '/*******************************************************************************/
    '処理内容 : Boxの所有者数をカウントする
    '戻り値 : 0:カウント対象なし
    '/*******************************************************************************/
    Private Function CountOwnerBox(ByVal sTrackID As String) As Integer

        ' A null or empty ID owns no boxes.
        If sTrackID Is Nothing OrElse sTrackID.Length = 0 Then Return 0
        Dim oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box.CUserBoxList = Nothing

        'ID所有者としてIDを持つBOXを取得する
        oUserBoxList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByTrackID(sTrackID)
        ' No box list for the ID counts as zero. The delete handler skips a track whose count is
        ' above 150.
        If oUserBoxList Is Nothing Then Return 0
        Return oUserBoxList.Count
    End Function
End Class
End Namespace
