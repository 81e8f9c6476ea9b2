' Shows the tracks in DeviceData's authentication collection as rows of a ListView and lets the
' user add, edit, delete, copy, paste, clear counters and set limits on them. Each row's Tag holds
' the index of its record in that collection, and the default property Me(i) reads and writes the
' collection, so most handlers go from a selected row to its Tag and then to the record. Edit
' flags come from comparing a record with the entry at the same index in DeviceDataB02's track
' collection, which serves as the comparison baseline. After a change, the handlers refresh rows,
' recount entries through GetDataCount, re-run SetButtonsEnabled and call UpdateTree on the
' parameter info.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.UserControl

Namespace GUI.MdiChild.AuthSetting
    Partial Public Class MfpTrackSetting
        Inherits AbstractMfpView

        ''' <summary>
        ''' Created once in myInit with the parameter info's title and used for every confirmation
        ''' and error dialog on this view.
        ''' </summary>
        Private myMessageBox As CMessageBox
        ''' <summary>
        ''' Unit suffix for the count label: a space plus the label's designer text, captured before
        ''' GetDataCount first overwrites that text.
        ''' </summary>
        Private myItemUnit As String
        ''' <summary>
        ''' Separator between the entry count and the maximum count in the label, " / ".
        ''' </summary>
        Private mySpltUnit As String
        ''' <summary>
        ''' Number of empty slots as last reported by CTrack.DataCount; IsDataFull tests it for
        ''' zero, so the Add and Paste buttons follow the most recent GetDataCount call.
        ''' </summary>
        Private myEmptyCount As Integer
        ''' <summary>
        ''' Number of entered tracks as last reported by CTrack.DataCount, shown on the left of the
        ''' count label.
        ''' </summary>
        Private myEntryCount As Integer
        ''' <summary>
        ''' Shared by the counter-clear and the limit-setting dialogs; each run overwrites its
        ''' Target and count properties before the dialog opens, so no values carry over from an
        ''' earlier run.
        ''' </summary>
        Private myResultCounterLimitSetting As CResultCounterLimitSetting

#Region " Constructor "
        ''' <summary>
        ''' The base constructor stores the three arguments as m_DeviceManagementInfo, m_DeviceInfo
        ''' and m_ParameterInfo, and InitializeComponent must run before myInit because myInit reads
        ''' designer controls such as lblTrackItemCount and lstTrack.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            InitializeComponent()

            ' 自クラスの初期化
            Me.myInit()
        End Sub
#End Region

        ''' <summary>
        ''' One-time setup after the designer controls exist. It must run before the Load event,
        ''' because that event's GetDataCount and DispListView use the message box, the unit strings
        ''' and the list columns set up here.
        ''' </summary>
        Private Sub myInit()

            '----------------------------------------------------------------------------
            ' メッセージボックス
            '----------------------------------------------------------------------------
            Me.myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

            '----------------------------------------------------------------------------
            ' カウンタ/制限 設定クラス
            '----------------------------------------------------------------------------
            Me.myResultCounterLimitSetting = New CResultCounterLimitSetting()

            ' Applies the shared control style and tool tips, then attaches the resource context
            ' to the track context menu, so the list and its menu look the same as other views.
            CFormUtility.SetControlStyle(Me, Me.ToolTip1)
            CFormUtility.SetResourceContext(Me, Me.EditContextMenuTrack)

            '----------------------------------------------------------------------------
            ' Listview
            '----------------------------------------------------------------------------
            Me.InitListView()

            '----------------------------------------------------------------------------
            ' ラベル
            '----------------------------------------------------------------------------
            Me.myItemUnit = Space(1) & lblTrackItemCount.Text
            ' With the label's designer text as the unit, a label showing 12 entries of 1000 reads
            ' "12 / 1000" followed by a space and that unit text.
            Me.mySpltUnit = Space(1) & "/" & Space(1)

            ' These list handlers are attached here rather than through Handles clauses. Each key
            ' or mouse release re-runs SetButtonsEnabled, because the selection may have changed.
            AddHandler lstTrack.MouseUp, AddressOf lstTrack_MouseUp
            AddHandler lstTrack.KeyUp, AddressOf lstTrack_KeyUp
            ' A double-click goes through the Edit button's click, so it follows the same zero,
            ' one or many selection branches as the button.
            AddHandler lstTrack.DoubleClick, AddressOf lstTrack_DoubleClick
        End Sub

        ''' <summary>
        ''' Sets the list style, context menu and icons first, then builds the columns from the
        ''' user's TrackListColumn choice. DispListView later fills subitems in the same column
        ''' order.
        ''' </summary>
        Private Sub InitListView()

            ' The last argument True is passed through to SetListViewStyle; its effect is decided
            ' there.
            CFormUtility.SetListViewStyle(lstTrack, Me.EditContextMenuTrack, ctlIconList.Items, True)

            '表示項目の設定
            CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)

        End Sub

#Region "View"

        ''' <summary>
        ''' View判定する
        ''' </summary>
        ''' <param name="objTrackInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsView(ByVal objTrackInfo As CTrackInfo) As Boolean

            ' Every track passes this check. As a result, DispListView makes one row for each
            ' collection entry, in collection order, and a row's position always matches its Tag.
            Return True

        End Function

        ''' <summary>
        ''' Maps a column ItemNo to the display text for one track. Item 0 is the status text from
        ''' the edit flag, and any number not listed here gives an empty string, so an unknown
        ''' column shows blank cells.
        ''' </summary>
        Private Function GetItemData(ByVal objTrackInfo As CTrackInfo, ByVal intItemNo As Integer) As String

            ' In the counter columns, 6 to 8, GetCounterLimit gets the limit switch, the limit
            ' value and the current counter. The total counter is read with False, while the color
            ' and black-and-white counters are read with the device's UserAndTrack setting.
            Select Case intItemNo
                Case 0 : Return m_ParameterInfo.GetStatusMessage(objTrackInfo.EditFlag) 'ステータス
                Case 1
                    ' When the device uses password-type tracks, the name column shows TrackInfo
                    ' instead of TrackName.
                    If m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) Then
                        Return objTrackInfo.TrackSetting.TrackInfo
                    End If
                    Return objTrackInfo.TrackSetting.TrackName
                Case 2 '印字(E)
                    Return m_ParameterInfo.GetTrackPrintEnabled(objTrackInfo.TrackSetting)
                Case 3 '印字色(E)
                    Return m_ParameterInfo.GetFunctionEnabled(objTrackInfo.TrackSetting.ColorPrint.IsPrint)
                Case 4 '印字色(E)
                    Return m_ParameterInfo.GetFunctionEnabled(objTrackInfo.TrackSetting.BwPrint.IsPrint)
                Case 5 '宛先色(E)
                    Return m_ParameterInfo.GetFunctionEnabled(objTrackInfo.TrackSetting.ColorSend.IsSend)
                Case 6   '総カウンタ 制限 
                    Return m_ParameterInfo.GetCounterLimit(objTrackInfo.TrackSetting.TotalPrint.IsLimitOn, objTrackInfo.TrackSetting.TotalPrint.Limit, objTrackInfo.TrackCounter.TotalCounter(False))
                Case 7 '印刷枚数（カラー）
                    Return m_ParameterInfo.GetCounterLimit(objTrackInfo.TrackSetting.ColorPrint.IsLimitOn, objTrackInfo.TrackSetting.ColorPrint.Limit, objTrackInfo.TrackCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 8 '印刷枚数（白黒）
                    Return m_ParameterInfo.GetCounterLimit(objTrackInfo.TrackSetting.BwPrint.IsLimitOn, objTrackInfo.TrackSetting.BwPrint.Limit, objTrackInfo.TrackCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 9
                    Return objTrackInfo.TrackSetting.TrackPassword
                Case 10 'ボックス制限
                    Return m_ParameterInfo.GetBoxLimit(objTrackInfo.TrackSetting.BoxNumberLimit.IsLimitOn, objTrackInfo.TrackSetting.BoxNumberLimit.Limit)
                Case 11
                    ' The "On" value is looked up through the parameter info's default indexer,
                    ' and any other value through AccountNonStop; both return the text shown in
                    ' the cell.
                    If objTrackInfo.TrackSetting.AccountStop = "On" Then
                        Return m_ParameterInfo(objTrackInfo.TrackSetting.AccountStop)
                    End If
                    Return m_ParameterInfo.AccountNonStop(objTrackInfo.TrackSetting.AccountStop)
            End Select
            Return ""

        End Function

        'リストビューに表示
        Public Sub DispListView()

            ' Rebuilds every row from the collection. It is used when rows are added or the column
            ' layout changes, while UpDateListView only rewrites the text of rows that already
            ' exist.
            Dim intColumn As Integer
            Dim intListIndex As Integer = 0
            ' The wait cursor and BeginUpdate/EndUpdate cover the whole rebuild, so the list
            ' repaints once instead of once for each row.
            Me.Cursor = Cursors.WaitCursor

            With lstTrack
                .BeginUpdate()

                ' Listに設定されているSELECTED ITEMをクリアする
                .SelectedIndices.Clear()

                ' Listの内容をクリアする
                .Items.Clear()

                ' Removing the sorter keeps rows in collection order, which the Tag scheme needs:
                ' Tag is given as a running index while the loop walks the collection.
                .ListViewItemSorter = Nothing

                ' For each track, the first cell is the status (ItemNo 0) with the track's icon.
                ' Subitems are then added only for visible columns from index 1 onward, so the
                ' subitem count equals the number of visible columns after the first.
                For Each objTrackInfo As CTrackInfo In m_DeviceInfo.DeviceData.Authentication.TrackCollection
                    If IsView(objTrackInfo) Then

                        ' GetImageIndex picks the row icon from the track's own state.
                        Dim lvi As ListViewItem = .Items.Add(GetItemData(objTrackInfo, 0), UCtlIconListAuth.GetImageIndex(objTrackInfo))

                        With lvi

                            'アカウントNo以降
                            For intColumn = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                                If m_ParameterInfo.TrackListColumn(intColumn).ColumnVisible Then
                                    ' A column's ItemNo, not its position, chooses the text, so
                                    ' columns the user has reordered still get the right data.
                                    .SubItems.Add(GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(intColumn).ItemNo))
                                End If
                            Next intColumn

                            ' Tag is an Integer here. After a delete, the delete handler stores it
                            ' as a String; GetObjectIndex reads both forms through CInt.
                            .Tag = intListIndex

                        End With
                        intListIndex = intListIndex + 1

                    End If

                Next

                ' EndUpdate must come before the selection change so that the selected row is
                ' painted.
                .EndUpdate()

                ' The selection was cleared at the top, so after every rebuild with at least one
                ' row, the first row is selected.
                If .Items.Count > 0 Then
                    If .SelectedItems.Count = 0 Then
                        .Items(0).Selected = True
                    End If
                End If

            End With

            ' SetButtonsEnabled runs before GetDataCount here, so the Add and Paste states use the
            ' empty count from the previous GetDataCount call. Callers that added data run
            ' GetDataCount first.
            Me.SetButtonsEnabled()

            ' Refreshes myEntryCount and myEmptyCount and rewrites the count label.
            Me.GetDataCount()

            Me.Cursor = Cursors.Default

        End Sub

        'リストビューに表示
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

            ' Rewrites one existing row in place: it finds the record through the row's Tag, then
            ' reapplies the icon, the status cell and each visible column's text.
            Dim intColumn As Integer
            Dim Col As Integer
            ' Col walks the subitems that DispListView created, one for each visible column. If
            ' the column layout changes without a rebuild, Item(Col) would no longer match, which
            ' is why the column-setting handler calls DispListView.
            Dim objTrackInfo As CTrackInfo = Me(Me.GetObjectIndex(objListViewItem))

            With objListViewItem

                .ImageIndex = UCtlIconListAuth.GetImageIndex(objTrackInfo)

                With .SubItems
                    'アカウントNo
                    Col = 0
                    ' SubItems(0) is the item's own text, so the status goes there, the same as
                    ' the first cell in DispListView.
                    .Item(Col).Text = Me.GetItemData(objTrackInfo, 0)

                    'アカウントNo以降
                    For intColumn = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                        If m_ParameterInfo.TrackListColumn(intColumn).ColumnVisible Then
                            Col += 1
                            .Item(Col).Text = Me.GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(intColumn).ItemNo)
                        End If
                    Next intColumn
                End With

            End With

        End Sub

        '情報更新
        Private Sub UpDateListView()

            ' Refreshes the text of every row without changing rows, selection or Tags. It is used
            ' after edits, deletes and counter changes that keep the number of rows the same.
            For Each lvi As ListViewItem In lstTrack.Items
                Call DispListViewItem(lvi)
            Next

        End Sub
#End Region

#Region "イベント"

        Private Sub MfpTrackSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        End Sub

        ''' <summary>
        ''' Counts first so the label is set, then builds the list. DispListView counts again at its
        ''' end.
        ''' </summary>
        Private Sub MfpTrackSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            '情報更新
            Me.GetDataCount()      '全体のデータ数表示
            Me.DispListView()      'リストビューに表示
        End Sub

        '表示項目の設定ボタン
        Private Sub btnListColumnSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
            ' The dialog works on the current column list and replaces it only on OK. After that,
            ' the list must be rebuilt because the subitem layout changed. Exceptions here are
            ' shown in an error message.
            Using objList As New GUI.Common.FListColumnSetting(m_ParameterInfo.TrackListColumn, m_ParameterInfo.HelpFolderPath)
                ' Any exception from the dialog or the rebuild is shown as a message, and the view
                ' stays open.
                Try
                    With objList
                        If .ShowDialog = DialogResult.OK Then
                            m_ParameterInfo.TrackListColumn = .ListColumnCollection
                            CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)
                            CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, lstTrack)
                            Me.DispListView()          'リストビューに表示
                            ' Each change on this view ends with UpdateTree on the parameter info
                            ' with False, False, so the device tree stays in line with the edited
                            ' data.
                            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                        End If
                    End With
                Catch ex As Exception
                    Me.myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
                End Try
            End Using
        End Sub

#End Region

#Region "追加"
        ''' <summary>
        ''' Adds one track. A template is picked (the default one when auto-apply is on, otherwise
        ''' from a list dialog) and converted into a new record, which the user then edits. The
        ''' record enters the collection only when the edit dialog returns OK.
        ''' </summary>
        Private Sub btnAdd_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click

            ' The template set comes from the parent device view, so every view of this device
            ' uses the same templates.
            Dim objTemplate As CTemplate = Me.m_ParameterInfo.FDeviceView.GetTemplate

            Dim objTrackInfo As CTrackInfo = Nothing

            ' With auto-apply, the template at the list's DefaultIndex is converted without asking
            ' the user.
            If objTemplate.TrackTemplateAutoApply Then

                ' 自動適用の場合はデフォルトのテンプレートを適用

                objTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack.ConvertItem(objTemplate.TrackTemplateList(objTemplate.TrackTemplateList.DefaultIndex).Template, Nothing)

            Else

                ' テンプレート一覧選択画面表示
                Using objList As New GUI.Setting.Authentication.Track.Template.FList(Me.m_ParameterInfo, Me.m_DeviceInfo, True)

                    ' OKなら選択されたテンプレートを取得
                    If objList.ShowDialog() = DialogResult.OK Then
                        ' ConvertItem gets Nothing as its second argument, the same as in the
                        ' auto-apply branch.
                        objTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack.ConvertItem(objList.SelectedTemplate.Template, Nothing)
                    End If

                End Using

            End If

            ' Templateを選択していない場合（Cancel時等）は以降の処理は行わない
            If objTrackInfo Is Nothing Then
                ' A cancelled template choice leaves the data untouched and returns focus to the
                ' list.
                Me.lstTrack.Focus()
                Exit Sub
            End If

            ' 編集画面表示
            Using objEdit As New GUI.Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)

                ' The edit dialog gets two separate copies of the template record: one to edit and
                ' one to compare against. ListIndex is the row count, which is the position the
                ' new record will take once appended.
                Dim intEntryIndex As Integer

                ' IsDisplayValue is False and the flag is NotRegistered while the dialog is open;
                ' both are reset on the edited copy only when OK is pressed.
                objTrackInfo.IsDisplayValue = False
                objTrackInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered

                With objEdit
                    Dim blnResult As Boolean

                    .ListIndex = lstTrack.Items.Count
                    .EditTrackInfo = objTrackInfo.Copy
                    .OriginalTrackInfo = objTrackInfo.Copy
                    ' The record has not been added to any collection yet, so the dialog gets zero
                    ' for its box count.
                    .TrackBoxCount = 0

                    blnResult = (.ShowDialog = DialogResult.OK)

                    If blnResult Then
                        ' 確定
                        With .EditTrackInfo
                            ' The edited copy, not the original template record, is what goes into
                            ' the collection, marked Appended and displayed.
                            .EditFlag = CEnumDefine.EEditFlag.Appended
                            .IsDisplayValue = True
                        End With

                        m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)
                        ' GetDataCount runs before DispListView so that the button states set
                        ' inside the rebuild see the new empty count.
                        intEntryIndex = Me.GetDataCount()

                        Me.DispListView()                          'リストビューに表示
                        ' DispListView always selects the first row, so that selection is cleared
                        ' first; then only the new last row is selected.
                        Me.ClearSelectedRow()                      '全セルの選択を解除する
                        ' The new track was appended, so it is the last row after the rebuild.
                        Me.lstTrack.Items(Me.lstTrack.Items.Count - 1).Selected = True

                        ' Called again because the selection changed after DispListView set the
                        ' buttons.
                        Me.SetButtonsEnabled()                     'ボタン使用状況セット
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

                    End If

                End With

            End Using

            ' Focus() の設定
            Me.lstTrack.Focus()

        End Sub
        ''' <summary>
        ''' Deselects every selected row. The loop uses For Each over SelectedItems while it changes
        ''' the selection.
        ''' </summary>
        Private Sub ClearSelectedRow()
            For Each objItem As ListViewItem In Me.lstTrack.SelectedItems
                objItem.Selected = False
            Next
        End Sub
#End Region

#Region "編集"
        ''' <summary>
        ''' Zero selected rows shows an error, one row opens the single-record editor, and more than
        ''' one opens the multi-record editor, where only fields all rows share are shown as common
        ''' values.
        ''' </summary>
        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

            Select Case lstTrack.SelectedItems.Count
                Case 0  ' 「データが選択されていません。」エラーメッセージを表示

                    Me.myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Case 1

                    Me.SingleEdit()
                Case Else

                    Me.MultiEdit()
            End Select

        End Sub
        ''' <summary>
        ''' Edits several tracks at once. GetList builds a merged record from the first selected
        ''' track and notes in objEditState which fields differ across the selection. After OK,
        ''' SetList moves the changed values into each selected record and sets its edit flag.
        ''' </summary>
        Private Sub MultiEdit()

            Dim objEditState As CTrackEditState = New CTrackEditState()

            Dim objEditInfo As CTrackInfo = Me.GetList(objEditState)

            ' The original passed to the dialog is a default record, not any one track, because
            ' the edit covers several tracks.
            Dim objOriginalInfo As New CTrackInfo
            objOriginalInfo.SetDefault()

            ' 編集画面表示
            Dim objEdit As New GUI.Setting.Authentication.Track.FEdit(Me.m_ParameterInfo, Me.m_DeviceInfo, False)
            With objEdit

                ' ListIndex -1 tells the dialog that no single row is being edited.
                .ListIndex = -1
                .EditState = objEditState
                .EditTrackInfo = objEditInfo
                .OriginalTrackInfo = objOriginalInfo
                .TrackBoxCount = 0   '表示しない項目なので0を設定

                If .ShowDialog = DialogResult.OK Then
                    '確認用データの設定
                    Me.SetList(.EditTrackInfo, objEditState)
                    ' Only row text changes, not the row count, so an in-place refresh is enough.
                    Me.UpDateListView()                      'リストビューに表示
                    ' Focus() の設定
                    Me.lstTrack.Focus()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With
            ' The dialog is not in a Using block here, so it is disposed explicitly after use.
            objEdit.Dispose()
        End Sub

        ''' <summary>
        ''' For each selected row, applies the dialog's result to the underlying record through each
        ''' field state's Move, then sets the flag. A record that fails Validator is OnError.
        ''' Otherwise, an index beyond the baseline collection is Appended, one equal to its
        ''' baseline is Registered, and any other is Modified.
        ''' </summary>
        Private Sub SetList(ByVal objEdit As CTrackInfo, ByVal objEditState As CTrackEditState)

            Dim intIndex As Integer
            Dim i As Integer
            Dim strErrorName As String = String.Empty  ''エラー台帳名

            For i = 0 To lstTrack.SelectedItems.Count - 1
                ' The selection order index i is turned into the collection index through the
                ' row's Tag.
                intIndex = Me.SelectedObjectIndex(i)

                Dim objCurrent As CTrackInfo = Me(intIndex)

                With objEditState
                    .PasswordText.Move(objEdit.TrackSetting.TrackPassword, objCurrent.TrackSetting.TrackPassword)
                    .TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, objCurrent.TrackSetting.TrackInfo)
                    .ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, objCurrent.TrackSetting.ColorPrint.IsPrint)
                    .BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, objCurrent.TrackSetting.BwPrint.IsPrint)
                    .ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, objCurrent.TrackSetting.ColorSend.IsSend)
                    ' Limit and counter-clear settings move together, since the limit state
                    ' receives both the settings and both IsExecuteCounterClear values.
                    .LimitSetting.Move(objEdit.TrackSetting, objCurrent.TrackSetting, objEdit.IsExecuteCounterClear, objCurrent.IsExecuteCounterClear)
                    .BoxLimitSetting.Move(objEdit.TrackSetting, objCurrent.TrackSetting)
                    .AccountStopSetting.Move(objEdit.TrackSetting.IsAccountStop, objCurrent.TrackSetting.IsAccountStop)

                End With

                ' Validator checks the record against the authentication settings, the security
                ' settings and the rest of the collection at its index; strErrorName receives an
                ' error name that is not used here.
                If Not CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting _
                                        , m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security _
                                        , objCurrent _
                                        , intIndex, Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection, strErrorName) Then

                    objCurrent.EditFlag = CEnumDefine.EEditFlag.OnError

                Else

                    ' Example: if the baseline collection holds 5 tracks, a record at index 5
                    ' gives 5 + 1 > 5 and is treated as appended, while index 4 is compared with
                    ' baseline entry 4.
                    If intIndex + 1 > Me.GetOriginalCollection.Count Then

                        ' リスト件数を超えていれば追加扱い

                        objCurrent.EditFlag = CEnumDefine.EEditFlag.Appended

                    ElseIf objCurrent.Equals(Me.GetOriginalInfo(intIndex)) Then

                        ' 変更なければno modify

                        objCurrent.EditFlag = CEnumDefine.EEditFlag.Registered

                    Else

                        ' それ以外は更新

                        objCurrent.EditFlag = CEnumDefine.EEditFlag.Modified

                    End If

                End If
            Next

        End Sub
        ''' <summary>
        ''' Builds the record shown in the multi-edit dialog. It starts from a copy of the first
        ''' selected track, then calls Compare on each field state against every other selected
        ''' track, so objEditState records which fields are not the same across the selection.
        ''' </summary>
        Private Function GetList(ByVal objEditState As CTrackEditState) As CTrackInfo
            Dim intIndex As Integer
            Dim objList As CTrackInfo = Me(Me.SelectedObjectIndex(0)).Copy

            ' The copy's name is set to the literal "T". This does not affect the stored tracks,
            ' because SetList moves only the fields listed there and TrackName is not among them.
            objList.TrackSetting.TrackName = "T"

            ' The loop starts at 1 because the first selected track is already the base copy; with
            ' one track selected, no comparison runs.
            For intIndex = 1 To lstTrack.SelectedItems.Count - 1

                Dim objCurrent As CTrackInfo = Me(Me.SelectedObjectIndex(intIndex))

                With objEditState
                    .PasswordText.Compare(objList.TrackSetting.TrackPassword, objCurrent.TrackSetting.TrackPassword)
                    .TrackInfoText.Compare(objList.TrackSetting.TrackInfo, objCurrent.TrackSetting.TrackInfo)
                    .ColorEnabledCheck.Compare(objList.TrackSetting.ColorPrint.IsPrint, objCurrent.TrackSetting.ColorPrint.IsPrint)
                    .BwEnabledCheck.Compare(objList.TrackSetting.BwPrint.IsPrint, objCurrent.TrackSetting.BwPrint.IsPrint)
                    .ColorSendEnabledCheck.Compare(objList.TrackSetting.ColorSend.IsSend, objCurrent.TrackSetting.ColorSend.IsSend)
                    .LimitSetting.Compare(objList.TrackSetting, objCurrent.TrackSetting, objList.IsExecuteCounterClear, objCurrent.IsExecuteCounterClear)
                    .BoxLimitSetting.Compare(objList.TrackSetting, objCurrent.TrackSetting)
                    .AccountStopSetting.Compare(objList.TrackSetting.IsAccountStop, objCurrent.TrackSetting.IsAccountStop)

                End With
            Next
            Return objList
        End Function
        ''' <summary>
        ''' The DeviceDataB02 track collection, used as the comparison baseline for edit flags and
        ''' for deciding whether a deleted track can be removed outright.
        ''' </summary>
        Private Function GetOriginalCollection() As CTrackInfoCollection
            Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection
        End Function
        ''' <summary>
        ''' Returns Nothing for an index past the end of the baseline, which callers use to tell new
        ''' tracks from existing ones.
        ''' </summary>
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CTrackInfo
            If intIndex > (Me.GetOriginalCollection.Count - 1) Then
                Return Nothing
            End If
            Return Me.GetOriginalCollection()(intIndex)
        End Function
        ''' <summary>
        ''' Edits the one selected track on a copy. The comparison record is a default record for
        ''' tracks in error or newly appended, and a copy of the baseline entry otherwise. After OK,
        ''' the flag is set by comparison with the baseline, the copy replaces the record, and the
        ''' whole collection is validated again.
        ''' </summary>
        Private Sub SingleEdit()
            Dim intIndex As Integer
            Dim objOriginalInfo As CTrackInfo

            ' 編集画面表示
            Using objEdit As New GUI.Setting.Authentication.Track.FEdit(Me.m_ParameterInfo, Me.m_DeviceInfo, True)

                intIndex = Me.SelectedObjectIndex(0)

                With objEdit
                    .ListIndex = intIndex
                    ' The dialog edits a copy, so Cancel leaves the stored record unchanged.
                    .EditTrackInfo = Me(intIndex).Copy

                    ' === データ数チェック ===
                    If Me(intIndex).IsError Then
                        objOriginalInfo = New CTrackInfo
                        objOriginalInfo.SetDefault()

                    ElseIf Me(intIndex).EditFlag = CEnumDefine.EEditFlag.Appended Then
                        objOriginalInfo = New CTrackInfo
                        objOriginalInfo.SetDefault()

                    Else
                        ' This branch reads the baseline entry at the same index; for a track that
                        ' is neither in error nor appended, that entry is its stored original.
                        objOriginalInfo = Me.GetOriginalInfo(intIndex).Copy
                    End If

                    .OriginalTrackInfo = objOriginalInfo
                    ' The box count is found from the comparison record's TrackID in the baseline
                    ' user box list. For a default record, the default TrackID is used.
                    .TrackBoxCount = CTrack.GetTrackBoxCount(objOriginalInfo.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList)

                    If .ShowDialog = DialogResult.OK Then

                        ' === データ数チェック ===
                        If intIndex + 1 > Me.GetOriginalCollection.Count Then ' リスト件数を超えていれば追加扱い
                            ' The flag is decided before the copy is stored, so the stored record
                            ' already carries it.
                            .EditTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                        ElseIf .EditTrackInfo.Equals(Me.GetOriginalInfo(intIndex)) Then ' 変更なければno modify
                            .EditTrackInfo.EditFlag = CEnumDefine.EEditFlag.Registered
                        Else ' それ以外は更新
                            .EditTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                        End If
                        ' 確定
                        Me(intIndex) = .EditTrackInfo

                        With Me.m_DeviceInfo.DeviceData
                            ' AllValidator runs over the whole working collection against the
                            ' baseline collection, because a change to one track can affect checks
                            ' on others.
                            CTrack.AllValidator(.Authentication.AuthSetting _
                                                     , .DeviceAdminSetting.PermanentSetting.Security _
                                                     , .Authentication.TrackCollection _
                                                     , m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
                        End With

                        ' The count runs before the refresh so the label and later button states
                        ' use the new values.
                        Me.GetDataCount()
                        Me.UpDateListView()

                    End If

                End With

                ' Runs whether or not OK was pressed, as do the focus change and UpdateTree below.
                Me.SetButtonsEnabled()

            End Using

            ' Focus() の設定
            Me.lstTrack.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

#End Region

#Region "Data数"

        ''' <summary>
        ''' CTrack.DataCount fills the maximum count, the entered count, the empty count and a
        ''' registered count from the working data. The entered and empty counts are kept in fields
        ''' for IsDataFull, the label shows entered against maximum, and the entered count is
        ''' returned.
        ''' </summary>
        Private Function GetDataCount() As Integer

            Dim intMyMaxCount As Integer
            Dim intRegistCount As Integer

            CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMyMaxCount, Me.myEntryCount, Me.myEmptyCount, intRegistCount)

            'データ数を表示
            Me.DispEntryCount(Me.myEntryCount, intMyMaxCount)

            Return Me.myEntryCount

        End Function

        ''' <summary>
        ''' The label text is built from the count strings and the unit strings set in myInit; for 3
        ''' of 100 it is "3 / 100" followed by the unit.
        ''' </summary>
        Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)

            'データ数を表示
            lblTrackItemCount.Text = intEntryCount.ToString & mySpltUnit & intMaxCount.ToString & myItemUnit

        End Sub
#End Region

#Region "削除"
        ''' <summary>
        ''' Deletes the selected tracks after a Yes confirmation. A track that exists only in the
        ''' working data is removed from the collection and the list. A track that also has a
        ''' baseline entry is kept and flagged Deleted. A track owning more than 150 boxes is
        ''' skipped and reported. Users pointing at a processed track lose that link when the device
        ''' shows track settings.
        ''' </summary>
        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            Dim objOriginal As CTrackInfo
            Dim objList As CTrackInfo
            Dim intListIndex As Integer
            Dim intObjectIndex As Integer
            Dim intBox150Count As Integer
            Dim osWork As String
            Dim osMessage As String
            Dim nowItem As String = ""
            ' Keyed by TrackID with the track name as value, so two skipped tracks with the same
            ' ID give one message line. The order of lines follows Hashtable enumeration.
            Dim htDeleteTrackID As New Hashtable

            If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes Then
                Exit Sub
            End If

            ' The loop walks the selection from last to first. Removing a row then only shifts
            ' selections after it, so SelectedIndices(intIndex) and the earlier entries still
            ' point at the right rows.
            For intIndex As Integer = lstTrack.SelectedItems.Count - 1 To 0 Step -1

                objList = Me.SelectedObject(intIndex)
                If Not (objList.TrackSetting.TrackID Is Nothing) Then
                    If Not (objList.TrackSetting.TrackID.Length = 0) Then
                        ' Only a non-empty ID other than "0" is checked for owned boxes. Example:
                        ' an ID owning 151 boxes is skipped, while one owning exactly 150 is
                        ' deleted.
                        If Not objList.TrackSetting.TrackID.Equals("0") Then
                            intBox150Count = Me.CountOwnerBox(objList.TrackSetting.TrackID)
                            If intBox150Count > 150 Then
                                htDeleteTrackID(objList.TrackSetting.TrackID) = objList.TrackSetting.TrackName
                                Continue For
                            End If
                        End If
                    End If
                End If

                ' The baseline lookup uses the collection index of the row. Nothing means the
                ' track was added in this session, so it can be removed outright.
                objOriginal = Me.GetOriginalInfo(Me.SelectedObjectIndex(intIndex))

                With objList
                    osWork = .TrackSetting.TrackID
                    If objOriginal Is Nothing Then
                        m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objList)

                        intObjectIndex = lstTrack.SelectedIndices(intIndex)
                        lstTrack.Items(intObjectIndex).Selected = False
                        ' The row is deselected before removal so that the selection collections
                        ' stay in step with the remaining rows.
                        lstTrack.Items(intObjectIndex).Remove()
                    Else
                        ' The record stays in the collection and in the list so the deletion can
                        ' be detected by comparison with the baseline.
                        .EditFlag = CEnumDefine.EEditFlag.Deleted
                        .TrackSetting.TrackID = osWork
                    End If

                    'ユーザー認証
                    If CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                        ' The ID is read before any change, so users still holding it are found
                        ' even after the record is removed.
                        Me.delUserTrack(osWork)
                    End If
                End With
            Next intIndex

            '上限数メッセージ
            If htDeleteTrackID.Count > 0 Then
                osMessage = ""
                If htDeleteTrackID.Count > 1 Then
                    For Each satrData As String In htDeleteTrackID.Values
                        ' With several skipped tracks, one line is built per name, followed by a
                        ' list message that is also formatted with 151.
                        osMessage = osMessage & String.Format(CResource.GetResource("Message_Error_Tracks", "", ""), satrData) & ControlChars.CrLf
                    Next
                    Me.myMessageBox.ShowErrorMsgJapanese(osMessage & String.Format(CResource.GetResource("Message_Error_TooMachTrackslist", "", ""), 151), "")
                Else
                    For Each satrData As String In htDeleteTrackID.Values
                        nowItem = satrData
                    Next
                    ' With one skipped track, the loop leaves its name in nowItem, and a single
                    ' message is formatted with that name and 151.
                    Me.myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachTrackBox", "", ""), nowItem, 151), "")
                End If
            End If

            With m_DeviceInfo.DeviceData.Authentication
                If .TrackCollection.Count > 0 Then
                    For intListIndex = 0 To .TrackCollection.Count - 1
                        ' Removed rows leave gaps in the old Tags, so every row is retagged with
                        ' its position, which matches the collection index again. The value is
                        ' stored as a String and read back through CInt.
                        lstTrack.Items(intListIndex).Tag = intListIndex.ToString
                    Next
                End If
            End With

            With m_DeviceInfo.DeviceData
                ' The whole collection is validated again after the deletes, against the baseline.
                CTrack.AllValidator(.Authentication.AuthSetting _
                                    , .DeviceAdminSetting.PermanentSetting.Security _
                                    , .Authentication.TrackCollection _
                                    , m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
            End With

            Me.GetDataCount()
            Me.UpDateListView()
            Me.SetButtonsEnabled()

            ' Focus() の設定
            Me.lstTrack.Focus()

            ' アカウントに反映する
            m_ParameterInfo.UpdateListViewByDeleteTrackAuth()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

#End Region

#Region "データアクセス関連"

        ''' <summary>
        ''' Default property, so Me(i) gets or replaces entry i of the working track collection.
        ''' Callers pass the index taken from a row's Tag.
        ''' </summary>
        Default Friend Property GetObject(ByVal intObjectIndex As Integer) As CTrackInfo
            Get
                Return m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex)
            End Get
            Set(ByVal Value As CTrackInfo)
                m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex) = Value
            End Set
        End Property

        ''' <summary>
        ''' Reads the collection index stored in the row's Tag. CInt accepts both the Integer set by
        ''' DispListView and the String set after a delete.
        ''' </summary>
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
            Return CInt(intListViewItem.Tag)
        End Function

        ''' <summary>
        ''' Returns Nothing when SelectedObjectIndex reports -1.
        ''' </summary>
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CTrackInfo
            Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)
            If intObjectIndex < 0 Then
                Return Nothing
            End If
            Return Me(intObjectIndex)
        End Function

        ''' <summary>
        ''' Returns -1 when the list is empty or nothing is selected. Otherwise it returns the Tag
        ''' of the selected row at that position in selection order; a position past the selection
        ''' count is not checked here.
        ''' </summary>
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            ' データが存在しない場合はエラー
            If lstTrack.Items.Count = 0 Then
                Return -1
            End If
            ' アイテムが選択されていない場合はエラー
            If lstTrack.SelectedItems.Count = 0 Then
                Return -1
            End If
            Return Me.GetObjectIndex(lstTrack.SelectedItems(intSelectedIndex))
        End Function

#End Region

#Region " ボタン状態制御 "

        'ボタン使用状態制御
        Public Sub SetButtonsEnabled()

            ' Sets the Edit, Delete, Add and Copy states from the number of selected rows and
            ' their status. Paste and column settings are set for every case, and Copy is turned
            ' off again if a selected track is in error.
            Dim objDataEmpty As CParameterInfo.DataEmptyStatus
            Dim objDataExist As CParameterInfo.DataExistStatus
            Dim bolAllEdited As Boolean
            Dim bolDeleted As Boolean

            ' 下限チェック結果の取得
            objDataEmpty = Me.GetEmptyUnder()

            Select Case lstTrack.SelectedItems.Count
                Case 0  ' 未選択
                    ' 編集ボタンの制御
                    ' 削除ボタンの制御
                    ' 追加ボタンの制御
                    ' コピーボタンの制御
                    Me.SetEnabledEditButton(False)
                    Me.SetEnabledDeleteButton(False)
                    ' Add is enabled exactly when IsDataFull is True, that is when the last count
                    ' reported at least one empty slot.
                    Me.SetEnabledAddButton(Me.IsDataFull)
                    Me.SetEnabledCopyButton(False)

                Case 1  ' １件選択
                    Me.GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                    ' With one row selected, Edit, Delete and Copy need a record that IsExist and
                    ' is not deleted. Otherwise only Add may be on.
                    If Me.SelectedObject(0) IsNot Nothing AndAlso Me.SelectedObject(0).IsExist Then
                        Me.SetEnabledEditButton(Not bolDeleted)
                        Me.SetEnabledDeleteButton(Not bolDeleted)
                        Me.SetEnabledAddButton(Me.IsDataFull)
                        Me.SetEnabledCopyButton(Not bolDeleted)
                    Else
                        Me.SetEnabledEditButton(False)
                        Me.SetEnabledDeleteButton(False)
                        Me.SetEnabledAddButton(Me.IsDataFull)
                        Me.SetEnabledCopyButton(False)
                    End If

                Case Else  ' 複数選択
                    Me.GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                    ' With several rows selected, Edit needs every selected record to be IsEntry
                    ' and none deleted, while Delete and Copy only need none deleted. Example:
                    ' with three rows selected and one of them not IsEntry, Edit is off but Delete
                    ' stays on.
                    Me.SetEnabledEditButton(bolAllEdited And (Not bolDeleted))
                    Me.SetEnabledDeleteButton(Not bolDeleted)
                    Me.SetEnabledAddButton(Me.IsDataFull)
                    Me.SetEnabledCopyButton(Not bolDeleted)

            End Select
            ' Paste is on when the parent view's track clipboard is not empty and GetEmptyUnder
            ' returned Normal.
            Me.SetEnabledPasteButton(Me.IsExistCopyData(objDataEmpty))
            Me.SetEnabledSetDispItemButton(True)

            ' 選択アイテムの状態によりボタンを縛る
            If Me.isSelectedErrorData Then
                Me.SetEnabledCopyButton(False)
            End If

        End Sub

        ''' <summary>
        ''' Gives Normal when IsDataFull is True, meaning at least one empty slot, and LimitOver
        ''' when the empty count is zero.
        ''' </summary>
        Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
            ' データ数上限が来ているとき以外はNormalを返す
            If Not Me.IsDataFull Then
                Return CParameterInfo.DataEmptyStatus.LimitOver
            End If
            Return CParameterInfo.DataEmptyStatus.Normal
        End Function

        ''' <summary>
        ''' True as soon as any selected row's record has the OnError flag; otherwise False,
        ''' including when nothing is selected.
        ''' </summary>
        Private Function isSelectedErrorData() As Boolean
            ' 選択アイテムがエラーなら
            For Each lvi As ListViewItem In lstTrack.SelectedItems
                Select Case Me.GetObject(Me.GetObjectIndex(lvi)).EditFlag
                    Case CEnumDefine.EEditFlag.OnError
                        Return True
                    Case CEnumDefine.EEditFlag.OnError
                        Return True
                End Select
            Next
            Return False
        End Function

        ''' <summary>
        ''' False when the parent view's track clipboard holds no tracks. Otherwise the status
        ''' decides: LimitOver gives False, Normal gives True, and any other value reaches the end
        ''' of the function, which returns the Boolean default, False.
        ''' </summary>
        Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
            If m_ParameterInfo.FDeviceView.ClipBoardCountTrack = 0 Then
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
        ''' Maps the status the same way as IsExistCopyData but without the clipboard check; a value
        ''' not listed returns the Boolean default, False.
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
        ''' NoEntryData gives False and ExistEntryData gives True; any other value returns the
        ''' Boolean default, False.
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
        ''' True when the last count found at least one empty slot, and False when myEmptyCount is
        ''' 0.
        ''' </summary>
        Private Function IsDataFull() As Boolean
            ' 空データ数が 0 なら False
            If Me.myEmptyCount = 0 Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Walks the selected rows and reports whether any of them IsExist, whether all of them are
        ''' IsEntry, and whether any of them is deleted. If any selected row has no record, it
        ''' returns at once with NoEntryData and both flags False.
        ''' </summary>
        Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)

            Dim i As Integer

            Dim intEntryCount As Integer = 0  ' 「選択行の中にデータを含む行の数」

            Dim intExistCount As Integer = 0  ' 「選択行の中に表示領域に有効な値を含む行の数」

            Dim intDeletedCount As Integer = 0 ' 「選択行の中に削除データを含む行の数」


            ' 選択行の中にデータを含む行の数をカウント
            For i = 0 To lstTrack.SelectedItems.Count - 1

                ' The result of the first check on a row without a record is final; the rows after
                ' it are not counted.
                If Me.SelectedObject(i) Is Nothing Then

                    ' データなし選択行が１行でもあればreturn
                    ' データなし選択行がある時の値が情報系
                    ' ※Is Existとは意味合いが異なる点に要注意

                    objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                    bolAllEdited = False
                    bolDeleted = False
                    Return
                End If

                With Me.SelectedObject(i)

                    If .IsEntry Then
                        intEntryCount += 1
                    End If

                    If .IsExist Then
                        intExistCount += 1
                    End If

                    If .IsDeleted Then
                        intDeletedCount += 1
                    End If

                End With

            Next

            ' 表示領域に有効な値を含む行の判定
            If intExistCount = 0 Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If

            ' 選択行がすべてedit可能かの判定
            If intEntryCount = lstTrack.SelectedItems.Count Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If

            ' 選択データの中に削除データを含んでいるかの判定
            If intDeletedCount > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If

        End Sub

        ''' <summary>
        ''' Each SetEnabled method sets the same state on the toolbar button, the context menu item
        ''' and the parent device view's menu item, so the three paths stay in step.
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
        ''' Copy and Paste have no toolbar button on this view, so only the context menu item and
        ''' the parent view's menu item are set.
        ''' </summary>
        Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
            ctmCopy.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
        End Sub
        Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
            ctmPaste.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
        End Sub

#Region "KeyUp, MouseUp"

        ''' <summary>
        ''' A key release may have moved the selection, so the button states are computed again.
        ''' </summary>
        Private Sub lstTrack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            Me.SetButtonsEnabled()
        End Sub

        Private Sub lstTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            Me.SetButtonsEnabled()
        End Sub

#End Region

#End Region

#Region "カウンタクリア"
        ''' <summary>
        ''' Clears counters for the selected tracks, or for all tracks when none is selected. The
        ''' target and the limit counts are gathered first, the dialog applies its result through
        ''' myResultCounterLimitSetting, and only the affected rows are redrawn. An empty collection
        ''' shows an error and stops.
        ''' </summary>
        Public Sub ClearCounterProcess()

            If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
                Me.myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If

            With Me.myResultCounterLimitSetting
                ' No selection means all tracks. Example: two selected rows give SelectedItem with
                ' a data count of 2.
                .SelectedItemCount = lstTrack.SelectedItems.Count
                If .SelectedItemCount > 0 Then
                    .Target = CResultCounterLimitSetting.TargetType.SelectedItem
                Else
                    .Target = CResultCounterLimitSetting.TargetType.AllItem
                End If
                ' The Target is passed ByVal and the four counts ByRef. Visual Basic copies each
                ' count property into a temporary and assigns it back after the call, so the
                ' setting object receives the counts.
                Me.GetCountType(.Target, _
                                      .TotalSettingItemCount, _
                                      .ColorSettingItemCount, _
                                      .BwSettingItemCount, _
                                      .DataCount)
            End With

            ' ダイアログ生成
            Using objParameter As New GUI.Setting.Authentication.Track.FCounterClear(m_ParameterInfo, m_DeviceInfo, Me.myResultCounterLimitSetting)
                If objParameter.ShowDialog() = DialogResult.OK Then

                    Dim intSelectedIndex As Integer

                    Select Case Me.myResultCounterLimitSetting.Target

                        Case CResultCounterLimitSetting.TargetType.AllItem

                            ' In the all-tracks case, row i and record i are paired directly,
                            ' which relies on each row's position matching its Tag.
                            For intSelectedIndex = 0 To lstTrack.Items.Count - 1

                                ' カウンタクリアの結果を反映
                                Me.myResultCounterLimitSetting.UpdateCounterClearSettingTrack(Me(intSelectedIndex))

                                ' ListView更新
                                Me.DispListViewItem(lstTrack.Items(intSelectedIndex))

                            Next

                        Case CResultCounterLimitSetting.TargetType.SelectedItem

                            ' In the selected case, the record comes from the selection's Tag, and
                            ' the row is the same selected item.
                            For intSelectedIndex = 0 To lstTrack.SelectedItems.Count - 1

                                ' カウンタクリアの結果を反映
                                Me.myResultCounterLimitSetting.UpdateCounterClearSettingTrack(Me.SelectedObject(intSelectedIndex))

                                ' ListView更新
                                Me.DispListViewItem(lstTrack.SelectedItems(intSelectedIndex))
                            Next

                    End Select
                End If

                ' Runs whether the dialog returned OK or not, as do the focus change and
                ' UpdateTree below.
                Me.SetButtonsEnabled()
            End Using

            ' Focus() の設定
            Me.lstTrack.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub
#End Region

#Region "カウンタ・制限　設定"
        ''' <summary>
        ''' Follows the same steps as the counter clear, with the limit dialog instead. Each
        ''' affected record is updated with the device's UserAndTrack setting, and its row is
        ''' redrawn.
        ''' </summary>
        Public Sub CounterLimitSettingProcess()

            If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
                Me.myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If

            With Me.myResultCounterLimitSetting
                .SelectedItemCount = lstTrack.SelectedItems.Count
                If .SelectedItemCount > 0 Then
                    .Target = CResultCounterLimitSetting.TargetType.SelectedItem
                Else
                    .Target = CResultCounterLimitSetting.TargetType.AllItem
                End If

                Me.GetCountType(.Target, _
                                .TotalSettingItemCount, _
                                .ColorSettingItemCount, _
                                .BwSettingItemCount, _
                                .DataCount)
            End With

            ' ダイアログ生成
            Using objParameter As New GUI.Setting.Authentication.Track.FCounterLimit(m_ParameterInfo, m_DeviceInfo, Me.myResultCounterLimitSetting)
                If objParameter.ShowDialog() = DialogResult.OK Then

                    Dim intSelectedIndex As Integer

                    Select Case Me.myResultCounterLimitSetting.Target

                        Case CResultCounterLimitSetting.TargetType.AllItem

                            For intSelectedIndex = 0 To lstTrack.Items.Count - 1

                                ' カウンタクリアの結果を反映
                                Me.myResultCounterLimitSetting.UpdateLimitSettingTrack(Me(intSelectedIndex), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)

                                ' ListView更新
                                Me.DispListViewItem(lstTrack.Items(intSelectedIndex))

                            Next

                        Case CResultCounterLimitSetting.TargetType.SelectedItem

                            For intSelectedIndex = 0 To lstTrack.SelectedItems.Count - 1

                                ' カウンタクリアの結果を反映
                                Me.myResultCounterLimitSetting.UpdateLimitSettingTrack(Me.SelectedObject(intSelectedIndex), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)

                                ' ListView更新
                                Me.DispListViewItem(lstTrack.SelectedItems(intSelectedIndex))

                            Next

                    End Select
                End If

                Me.SetButtonsEnabled()
            End Using

            ' Focus() の設定
            Me.lstTrack.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

        ''' <summary>
        ''' Counts, among the target tracks, how many have the total, color and black-and-white
        ''' limits switched on, and sets the data count to the number of target tracks. The three
        ''' limit counts start at zero; for an unknown target they stay zero, and the data count is
        ''' left unchanged.
        ''' </summary>
        Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                                ByRef intTotalLimitOnCount As Integer, _
                                ByRef intColorLimitOnCount As Integer, _
                                ByRef intBwLimitOnCount As Integer, _
                                ByRef intDataCount As Integer)

            intTotalLimitOnCount = 0
            intColorLimitOnCount = 0
            intBwLimitOnCount = 0

            Select Case objTargetType
                Case CResultCounterLimitSetting.TargetType.AllItem

                    intDataCount = lstTrack.Items.Count

                    ' The all-tracks case indexes records by row position, the same pairing used
                    ' when the dialog result is applied.
                    For intIndex As Integer = 0 To lstTrack.Items.Count - 1

                        With Me(intIndex).TrackSetting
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
                    intDataCount = lstTrack.SelectedItems.Count

                    For intIndex As Integer = 0 To lstTrack.SelectedItems.Count - 1

                        With Me.SelectedObject(intIndex).TrackSetting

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

#Region "ローカル関数 (コンテキストメニュー)"

        ''' <summary>
        ''' Each of these handlers goes through PerformClick on the matching button, so every path
        ''' runs the same handler. PerformClick on a disabled button raises no Click.
        ''' </summary>
        Private Sub lstTrack_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
            Me.btnEdit_AcsD.PerformClick()
        End Sub
        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            Me.btnEdit_AcsD.PerformClick()
        End Sub
        Private Sub ctmRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
            Me.btnDelete_Acs.PerformClick()
        End Sub
        Private Sub ctmListColumnSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
            Me.btnListColumnSetting_AcsD.PerformClick()
        End Sub
        Private Sub ctmAppend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
            Me.btnAdd_AcsD.PerformClick()
        End Sub
#End Region

#Region "貼付を行う"

        ''' <summary>
        ''' Pastes the tracks held in the parent view's clipboard. Each one fills the next row from
        ''' the selected position whose record is not IsExist, or is appended when no such row is
        ''' left and the entry count is below the maximum. Each pasted record is validated, then the
        ''' list is rebuilt and the earlier selection restored.
        ''' </summary>
        Public Sub PasteProcess()
            Dim objEditFlag As CEnumDefine.EEditFlag
            Dim objPasteData As CTrackInfoCollection = Nothing
            Dim intPasteIndex As Integer
            Dim intCollectionIndex As Integer
            Dim intEmptyCount As Integer
            Dim intEntryCount As Integer
            Dim intExistCount As Integer
            Dim intListFirstIndex As Integer
            Dim intDataCount As Integer
            Dim intNewDataCount As Integer
            Dim strTrackID As String
            Dim intPreSelectedItems() As Integer
            Dim i As Integer
            Dim strErrorMessage As String = ""

            ' ペーストデータが有効なデータか確かめる（ID等の整合性チェック等）
            objPasteData = CTrack.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, m_ParameterInfo.FDeviceView.ClipBoardPasteTrack, m_DeviceInfo, m_DeviceManagementInfo)
            ' When the paste-ready collection from GetPasteEnableData has a different count than
            ' the clipboard reports, the user can continue with what remains or stop by answering
            ' No.
            If objPasteData.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountTrack() Then
                If Me.myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
                    Return
                End If
            End If
            If objPasteData.Count = 0 Then
                Return
            End If

            ' 開始ListIndexの設定
            If lstTrack.SelectedItems.Count = 0 Then
                intListFirstIndex = lstTrack.Items.Count
            Else
                intListFirstIndex = lstTrack.SelectedIndices(0)
            End If

            ' ペースト成功名称用の変数
            strErrorMessage = ""

            ' 選択され得たアイテムをpreselcetedに設定する
            ReDim intPreSelectedItems(lstTrack.SelectedItems.Count)
            If lstTrack.SelectedItems.Count > 0 Then
                For i = 0 To lstTrack.SelectedItems.Count - 1
                    intPreSelectedItems(i + 1) = lstTrack.SelectedIndices(i)
                Next i
            End If

            ' データ数計算
            CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intDataCount, intEntryCount, intEmptyCount, intExistCount)

            ' 貼り付け処理
            For intPasteIndex = 0 To objPasteData.Count - 1
                ' 登録されていない項目をサーチし、無ければ追加、あればデータ更新
                intCollectionIndex = Me.SearchPasteItemByList(intListFirstIndex)
                ' With no reusable row, appending stops the whole paste once the entered count
                ' reaches the maximum, and the remaining clipboard tracks are dropped.
                If intCollectionIndex < 0 Then
                    If intEntryCount >= intDataCount Then
                        Exit For
                    End If
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(objPasteData(intPasteIndex).Copy)
                    intEntryCount += 1
                    intNewDataCount = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count - 1
                    ' An appended track's ID is the new collection count as a string. Example: a
                    ' collection of 4 grows to 5 and the track gets ID "5".
                    strTrackID = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count.ToString
                    objEditFlag = CEnumDefine.EEditFlag.Appended
                Else
                    ' A reused row keeps its existing TrackID, which is written back after the
                    ' pasted copy replaces the record.
                    intNewDataCount = intCollectionIndex
                    strTrackID = m_DeviceInfo.DeviceData.Authentication.TrackCollection(intNewDataCount).TrackSetting.TrackID
                    objEditFlag = CEnumDefine.EEditFlag.Modified
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection(intNewDataCount) = objPasteData(intPasteIndex).Copy
                End If
                With m_DeviceInfo.DeviceData.Authentication.TrackCollection(intNewDataCount)
                    .EditFlag = objEditFlag
                    .TrackSetting.TrackID = strTrackID
                    ' Each pasted record gets its flag and ID here, and no counter clear is
                    ' scheduled for it.
                    .IsExecuteCounterClear = False
                End With
                ' A pasted record that fails validation stays in the collection with the OnError
                ' flag, and the paste goes on.
                If Not CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting _
                                 , m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security _
                                 , m_DeviceInfo.DeviceData.Authentication.TrackCollection(intNewDataCount) _
                                 , intNewDataCount, Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection, strErrorMessage) Then

                    m_DeviceInfo.DeviceData.Authentication.TrackCollection(intNewDataCount).EditFlag = CEnumDefine.EEditFlag.OnError

                End If
                ' After an append, intCollectionIndex is -1 and the start is kept, so no earlier
                ' row is searched. After a reuse, it continues just past the reused row.
                If intCollectionIndex >= 0 Then intListFirstIndex = intCollectionIndex + 1
            Next intPasteIndex
            ' The rebuild selects the first row, so the selection is cleared next and the saved
            ' row positions are selected again.
            Me.DispListView()

            'リスト選択を解除
            lstTrack.SelectedItems.Clear()

            '前の選択位置を指定
            If UBound(intPreSelectedItems) > 0 Then
                For i = 1 To UBound(intPreSelectedItems)
                    ' The saved positions are row indexes from before the paste. Pasting only
                    ' replaces or appends records, so those rows still exist.
                    lstTrack.Items(intPreSelectedItems(i)).Selected = True
                Next i
            End If

            'データ数表示
            Me.GetDataCount()
            'ボタン使用制御
            Me.SetButtonsEnabled()

            ' Focus() の設定
            Me.lstTrack.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

        ''' <summary>
        ''' Returns the position of the first row, from the given start, whose record is not
        ''' IsExist, or -1 when the start is past the end or no such row is found. The caller uses
        ''' that position as a collection index, which holds because row positions match Tags after
        ''' DispListView.
        ''' </summary>
        Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
            Dim intObjectIndex As Integer
            Dim objCollectionIndex As Integer = -1

            If intFirstListIndex <= (lstTrack.Items.Count - 1) Then
                For intObjectIndex = intFirstListIndex To lstTrack.Items.Count - 1
                    If Not Me.GetObject(Me.GetObjectIndex(lstTrack.Items(intObjectIndex))).IsExist Then
                        objCollectionIndex = intObjectIndex
                        Exit For
                    End If
                Next intObjectIndex
            End If
            Return objCollectionIndex
        End Function

        ''' <summary>
        ''' Puts copies of the selected tracks that are IsEntry into a new collection and hands it
        ''' to the parent view's clipboard. Tracks that are not IsEntry are left out, so copying
        ''' only such rows gives an empty clipboard.
        ''' </summary>
        Public Sub CopyProcess()
            Dim objCurrentTrack As CTrackInfo
            Dim intObjectIndex As Integer

            Dim objCopyData As New CTrackInfoCollection
            For intObjectIndex = 0 To lstTrack.SelectedItems.Count - 1
                objCurrentTrack = Me.SelectedObject(intObjectIndex).Copy
                If objCurrentTrack.IsEntry Then
                    objCopyData.Add(objCurrentTrack)
                End If
            Next intObjectIndex
            m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objCopyData)

            'ボタン使用制御
            Me.SetButtonsEnabled()
        End Sub

        Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
            Me.CopyProcess()
        End Sub
        Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
            Me.PasteProcess()
        End Sub


#End Region

#Region "  ユーザー情報からトラッキング削除"
        ''' <summary>
        ''' ユーザー情報からトラッキング削除
        ''' </summary>
        ''' <param name="strID"></param>
        ''' <remarks></remarks>
        Private Sub delUserTrack(ByVal strID As String)
            ' Goes through every user that is not deleted and whose TrackID matches, and whose
            ' TrackName is not empty. It clears both fields, then updates the user's flag against
            ' the stored copy found by AuthNo. A Registered user that now differs becomes
            ' Modified, and a Modified user that now equals its stored copy becomes Registered
            ' again.
            Dim intIndex As Integer
            Dim objOriginalUser As CUserInfo

            For intIndex = 0 To m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1
                With m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intIndex)
                    If Not .IsDeleted Then
                        If .AuthUserSetting.TrackID = strID Then
                            If Not .AuthUserSetting.TrackName.Equals("") Then
                                .AuthUserSetting.TrackID = ""
                                .AuthUserSetting.TrackName = ""

                                Try
                                    ' Users without an AuthNo cannot be matched to a stored copy,
                                    ' so their flag is left as it was.
                                    If Not (.AuthUserSetting.AuthNo.Equals("")) Then

                                        ' 名称を検索する 
                                        objOriginalUser = m_DeviceInfo.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(.AuthUserSetting.AuthNo))
                                        If Not objOriginalUser Is Nothing Then objOriginalUser = objOriginalUser.Copy

                                        ' Example: a Registered user whose track link is cleared
                                        ' no longer equals its stored copy and becomes Modified.
                                        ' Appended or Deleted users keep their flag.
                                        If (.EditFlag = CEnumDefine.EEditFlag.Registered) Then
                                            If Not objOriginalUser Is Nothing Then
                                                If Not .Equals(objOriginalUser) Then
                                                    .EditFlag = CEnumDefine.EEditFlag.Modified
                                                End If
                                            End If
                                        Else
                                            If (.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                                                If Not objOriginalUser Is Nothing Then
                                                    If .Equals(objOriginalUser) Then
                                                        .EditFlag = CEnumDefine.EEditFlag.Registered
                                                    End If
                                                End If
                                            End If
                                        End If

                                    End If
                                Finally
                                    objOriginalUser = Nothing
                                End Try
                            End If
                        End If
                    End If
                End With
            Next

        End Sub
#End Region

        ''' <summary>
        ''' BOXにて指定されているＴＩＤの数を取得する
        ''' </summary>
        ''' <param name="sTrackID">TrackID</param>
        ''' <returns>数</returns>
        ''' <remarks></remarks>
        Private Function CountOwnerBox(ByVal sTrackID As String) As Integer
            ' Counts the boxes in the working device data that are assigned to the given TrackID.
            ' An empty or missing ID, or no matching box list, gives 0.
            If (sTrackID Is Nothing OrElse sTrackID.Length = 0) Then Return 0

            Dim lst As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Box.CUserBoxList = Nothing
            lst = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByTrackID(sTrackID)
            If lst Is Nothing Then Return 0
            Return lst.Count
        End Function

    End Class

End Namespace
