' Shows the device's track entries in a ListView and lets the user add, edit one or many, delete,
' copy, paste, clear counters and set counter limits on them. The working data is
' m_DeviceInfo.DeviceData.Authentication.TrackCollection, and each row's Tag holds that entry's
' index in the collection; GetObject and SelectedObjectIndex use the Tag to find the entry behind
' a row. The DeviceDataB02 collection is the baseline, compared by index, that decides whether an
' entry is Appended, Registered or Modified. After a change the code recounts entries, redraws
' rows, resets button and menu state and refreshes the tree through m_ParameterInfo.UpdateTree.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.UserControl

Namespace GUI.MdiChild.AuthSetting
Public Class MfpTrackSetting
    Inherits DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AbstractMfpView

    ''' <summary>
    ''' Shows error and yes/no prompts, titled with the message box title from the parameter info.
    ''' </summary>
    Private myMessageBox As CMessageBox             'MessageBox
    ''' <summary>
    ''' A space plus the count label's designer text, captured once in myInit and appended after the
    ''' numbers on every count redraw.
    ''' </summary>
    Private myItemUnit As String                    '単位文字列
    ''' <summary>
    ''' Separator placed between the entry count and the maximum count in the count label.
    ''' </summary>
    Private mySpltUnit As String                    '「空白 / 空白」文字列
    ''' <summary>
    ''' Number of free track slots as last reported by CTrack.DataCount; IsDataFull reads it, so the
    ''' Add button only reflects the most recent GetDataCount call.
    ''' </summary>
    Private myEmptyCount As Integer                 '空データ数
    ''' <summary>
    ''' Number of entries already set, as last reported by CTrack.DataCount; shown on the left of
    ''' the count label.
    ''' </summary>
    Private myEntryCount As Integer                 '設定済データ数

    ''' <summary>
    ''' Shared by the counter clear and limit setting dialogs; its Target and counts are overwritten
    ''' at the start of each of those processes.
    ''' </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting

    ''' <summary>
    ''' The base constructor stores the device and parameter info that myInit reads, and
    ''' InitializeComponent creates the controls myInit styles, so the order of these three calls
    ''' matters.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
     ByVal _DeviceInfo As DataObjectV345.CDevice, ByVal _ParameterInfo As CParameterInfo)
        '呼び出し元
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期処理
        myInit()
    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()

        ' Both objects are created once per view and reused by every later dialog call.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = New CResultCounterLimitSetting()

        'スタイル設定
        CFormUtility.SetControlStyle(Me, ToolTip1)
        ' Applies resource text to the form and to the track context menu.
        CFormUtility.SetResourceContext(Me, EditContextMenuTrack)

        ' Columns are built from TrackListColumn here, before any rows are added by DispListView.
        InitListView()

        '単位文字列の作成  件数 / xx件
        myItemUnit = Space(1) & lblTrackItemCount.Text
        ' The unit is taken from the label before DispEntryCount overwrites that label, so it
        ' keeps the designer text rather than a count; with 3 set out of 10 the label becomes "3 /
        ' 10" followed by this unit.
        mySpltUnit = Space(1) & "/" & Space(1)

        'イベント追加
        AddHandler lstTrack.MouseUp, AddressOf lstTrack_MouseUp
        ' These handlers are attached in code rather than through Handles; key and mouse release
        ' both recompute button state, and a double click goes through the Edit button.
        AddHandler lstTrack.KeyUp, AddressOf lstTrack_KeyUp
        AddHandler lstTrack.DoubleClick, AddressOf lstTrack_DoubleClick
    End Sub

    ''' <summary>
    ''' ListView初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        'スタイル設定
        CFormUtility.SetListViewStyle(lstTrack, EditContextMenuTrack, ctlIconList.Items, True)

        '列設定
        CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)
    End Sub

    ''' <summary>
    ''' Trackの表示チェック
    ''' </summary>
    ''' <param name="objTrackInfo">トラックパスワード情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsView(ByVal objTrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo) As Boolean
        ' Always True, so every entry in the collection gets a row and a row's position matches
        ' its collection index; the counter, paste and tag renumbering loops index the collection
        ' by row position and depend on this.
        Return True
    End Function

    ''' <summary>
    ''' Usericonのリストに表示する文字列の取得
    ''' </summary>
    ''' <param name="objTrackInfo">トラックパスワード情報</param>
    ''' <param name="intItemNo">項目コード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objTrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo, _
                                ByVal intItemNo As Integer) As String

        ' Maps an item number from the column settings to the text shown for one track; item 0 is
        ' the status text from the edit flag.
        With objTrackInfo
            Select Case intItemNo

                Case 0
                    '状態
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)

                ' Whether the track type is password decides which track field fills this column.
                Case 1
                    '部門
                    If m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) Then
                        ' Password-type tracks show TrackInfo in this column.
                        Return .TrackSetting.TrackInfo
                    Else
                        ' Other track types show TrackName instead.
                        Return .TrackSetting.TrackName
                    End If

                Case 2
                    '部門印刷
                    Return m_ParameterInfo.GetTrackPrintEnabled(.TrackSetting)

                Case 3
                    'カラー印刷
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorPrint.IsPrint)

                Case 4
                    '白黒印刷
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.BwPrint.IsPrint)

                Case 5
                    'カラー送信
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorSend.IsSend)

                ' Items 6 to 8 combine the limit switch, the limit value and the current counter
                ' into one text through GetCounterLimit.
                Case 6
                    '合計
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.TotalPrint.IsLimitOn, .TrackSetting.TotalPrint.Limit, _
                                                           .TrackCounter.TotalCounter(False))

                Case 7
                    'カラー
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.ColorPrint.IsLimitOn, .TrackSetting.ColorPrint.Limit, _
                                                           .TrackCounter.ColorCounter(New DataObjectV345.Device.UserAuth.Parameter.CUserAndTrack))

                Case 8
                    '白黒
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.BwPrint.IsLimitOn, .TrackSetting.BwPrint.Limit, _
                                                           .TrackCounter.BwCounter(New DataObjectV345.Device.UserAuth.Parameter.CUserAndTrack))

                Case 9
                    'パスワード
                    Return .TrackSetting.TrackPassword

                ' Box limit text is built from the box number limit switch and value only; no
                ' counter is involved.
                Case 10
                    'BoxNGS
                    Return m_ParameterInfo.GetBoxLimit(.TrackSetting.BoxNumberLimit.IsLimitOn, .TrackSetting.BoxNumberLimit.Limit)

                ' Any item number not matched above yields an empty cell rather than an error.
                Case Else
                    Return ""
            End Select
        End With
    End Function

    ''' <summary>
    ''' リストビューに表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()

        ' Rebuilds every row from the collection; used when rows are added, when columns change
        ' and after a paste.
        Dim intColumnIndex As Integer
        Dim lvwNewRow As ListViewItem
        Dim intListIndex As Integer = 0

        ' The wait cursor is restored at the end of this method.
        Me.Cursor = Cursors.WaitCursor
        With lstTrack
            ' BeginUpdate holds back repainting until EndUpdate, so the rows are drawn once after
            ' the loop.
            .BeginUpdate()
            .Items.Clear()

            'リスト描画中はソート無効
            .ListViewItemSorter = Nothing
            ' Rows are added in collection order, which is what keeps the Tag and the row position
            ' equal.
            For Each objTrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo In m_DeviceInfo.DeviceData.Authentication.TrackCollection
                If IsView(objTrackInfo) Then
                    ' Item 0 becomes the row text and the icon comes from the track entry, so the
                    ' column loop below starts at 1.
                    lvwNewRow = .Items.Add(GetItemData(objTrackInfo, 0), UCtlIconListAuth.GetImageIndex(objTrackInfo))

                    With lvwNewRow
                        'カラム順と項目No.がイコールだが、コードでの見通しのため列の存在だけでなくItemNoで確認する。
                        For intColumnIndex = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                            If m_ParameterInfo.TrackListColumn(intColumnIndex).ColumnVisible Then
                                .SubItems.Add(GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(intColumnIndex).ItemNo))
                            End If
                        Next
                        ' The Tag stores the collection index that GetObjectIndex reads back;
                        ' intListIndex only grows for rows that were added.
                        .Tag = intListIndex
                    End With
                    intListIndex += 1
                End If
            Next

            .EndUpdate()

            ' Items.Clear removed every selection, so whenever the list is not empty the first row
            ' ends up selected.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With

        'ボタン制御（選択されている行により制御）
        Me.SetButtonsEnabled()
        ' The count is refreshed after the button state, so SetButtonsEnabled here still uses the
        ' previous empty count.
        GetDataCount()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' ListView項目表示
    ''' </summary>
    ''' <param name="objListViewItem"></param>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Rewrites the text and icon of an existing row without adding or removing sub items, so
        ' the row must have been built under the current column settings.
        With objListViewItem
            ' The row's Tag gives the collection index of its entry.
            Dim objbjTrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo = Me.GetObject(GetObjectIndex(objListViewItem))

            'Iconを設定
            .ImageIndex = UCtlIconListAuth.GetImageIndex(objbjTrackInfo)

            With .SubItems
                ' intColumn is the sub item position and only advances on visible columns; sub
                ' item 0 is the row's own text.
                Dim intColumn As Integer = 0
                Dim intColumnIndex As Integer

                '最初の列(No)
                .Item(intColumn).Text = GetItemData(objbjTrackInfo, 0)
                'カラム順と項目No.がイコールだが、コードでの見通しのため列の存在だけでなくItemNoで確認する。
                For intColumnIndex = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                    ' Column settings skip hidden columns exactly as DispListView does, which
                    ' keeps each text in the matching cell.
                    If m_ParameterInfo.TrackListColumn(intColumnIndex).ColumnVisible Then
                        intColumn += 1
                        .Item(intColumn).Text = GetItemData(objbjTrackInfo, m_ParameterInfo.TrackListColumn(intColumnIndex).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' ListView更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpDateListView()
        ' Refreshes every existing row in place; rows are neither added nor removed, so it suits
        ' changes that keep the collection size.
        Dim objListViewItem As ListViewItem
        '-------------ListViewの表示（変更したのみ）
        For Each objListViewItem In lstTrack.Items
            ' Each row reads its entry again through its Tag.
            DispListViewItem(objListViewItem)
        Next
    End Sub

    Private Sub MfpTrackSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' The count label is set first; DispListView then fills the rows and counts once more.
    ''' </summary>
    Private Sub MfpTrackSetting_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        GetDataCount()
        DispListView()
    End Sub

    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        ' The dialog receives the current column collection and the help folder path.
        Dim frmListColumnSetting As New DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Common.FListColumnSetting(m_ParameterInfo.TrackListColumn, m_ParameterInfo.HelpFolderPath)
        ' Any exception from the dialog or the redraw is shown in an error message. The form
        ' is disposed in every case.
        Try
            With frmListColumnSetting
                ' Nothing changes if the dialog is cancelled.
                If frmListColumnSetting.ShowDialog() = DialogResult.OK Then
                    'パラメータインスタンス
                    m_ParameterInfo.TrackListColumn = .ListColumnCollection()

                    'カラム情報再設定
                    CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)

                    ' After the columns are reset their sizes are adjusted, and the full rebuild
                    ' below is needed because the sub item layout of every row has changed.
                    CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, lstTrack)

                    'リスト再表示
                    DispListView()

                    '-------------ツリー更新
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    '-------------ツリー更新 END
                End If
            End With
        Catch ex As Exception
            ' The error text shown is the exception message.
            myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
        Finally
            frmListColumnSetting.Dispose()
            frmListColumnSetting = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 追加ボタン処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd_AcsD.Click
        ' Adds one new track entry from a template and the edit dialog, appending it to the end of
        ' the collection.
        Dim frmTemplateList As Setting.Authentication.Track.Template.FList
        Dim frmEdit As Setting.Authentication.Track.FEdit

        Dim intListIndex As Integer
        ' The template decides whether a default track template is applied automatically or chosen
        ' from a list.
        Dim objTemplate As psa.v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()
        Dim objTrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo = Nothing

        ' With auto apply on, the default template entry is converted directly and no list dialog
        ' appears.
        If objTemplate.TrackTemplateAutoApply Then
            objTrackInfo = DataConvertV345.UnityToUnity.V20toV345.UserAuth.CTrack.ConvertItem(objTemplate.TrackTemplateList(objTemplate.TrackTemplateList.DefaultIndex).Template, Nothing)
        Else
            '----------テンプレートリスト
            frmTemplateList = New Setting.Authentication.Track.Template.FList(m_ParameterInfo, m_DeviceInfo, True)

            With frmTemplateList
                ' Cancelling the template list leaves objTrackInfo as Nothing, which skips the
                ' edit dialog below.
                If .ShowDialog = DialogResult.OK Then
                    objTrackInfo = DataConvertV345.UnityToUnity.V20toV345.UserAuth.CTrack.ConvertItem(.SelectedTemplate.Template, Nothing)
                End If
                .Dispose()
            End With
            frmTemplateList = Nothing
        End If

        ' An entry is only added when a template was converted and the edit dialog returns OK.
        If Not objTrackInfo Is Nothing Then
            '----------設定画面を開く
            frmEdit = New Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
            ' The converted entry is marked NotRegistered with values hidden while it is being
            ' edited.
            objTrackInfo.IsDisplayValue = False
            objTrackInfo.EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered

            With frmEdit
                ' The list index given to the dialog is the current row count, the position the
                ' new entry will take once appended.
                .ListIndex = lstTrack.Items.Count
                ' Edit and original get separate copies, so the dialog's edits never reach its
                ' baseline.
                .EditTrackInfo = objTrackInfo.Copy()
                .OriginalTrackInfo = objTrackInfo.Copy()
                .TrackBoxCount = 0
                ' A new entry has no boxes yet, so the box count passed is zero.
                If .ShowDialog() = DialogResult.OK Then
                    '-------------データ追加
                    .EditTrackInfo.EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                    .EditTrackInfo.IsDisplayValue = True
                    ' The edited entry is flagged Appended and shown before it is appended to the
                    ' working collection.
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)
                    '-------------データ追加 END

                    '-------------カウンタ情報
                    GetDataCount()
                    '-------------カウンタ情報 END

                    '-------------ListViewの表示（変更したのみ）
                    DispListView()
                    '-------------ListViewの表示（変更したのみ) END

                    '-------------行選択
                    ClearSelectedRow()
                    ' The added track was appended to the collection, so it is the last row of the
                    ' redrawn list.
                    intListIndex = lstTrack.Items.Count
                    lstTrack.Items(intListIndex - 1).Selected = True
                    '-------------行選択 END

                    'ボタンステータス
                    SetButtonsEnabled()

                    '-------------ツリー更新
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    '-------------ツリー更新 END
                End If
            End With
            ' The edit dialog is disposed whether it returned OK or not; focus then goes back to
            ' the list in every case.
            frmEdit.Dispose()
            frmEdit = Nothing
        End If
        lstTrack.Focus()
    End Sub

    ''' <summary>
    ''' Deselects every currently selected row, so that only the newly added row is selected
    ''' afterwards.
    ''' </summary>
    Private Sub ClearSelectedRow()
        Dim lvwSelected As ListViewItem
        For Each lvwSelected In lstTrack.SelectedItems
            lvwSelected.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Double click and the context menu edit item also come here through PerformClick.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click
        ' No selection shows an error, one row opens the single edit dialog and two or more rows
        ' open the shared multi edit dialog.
        Select Case lstTrack.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Case 1
                SingleEdit()

            Case Else
                MultiEdit()

        End Select

    End Sub

    ''' <summary>
    ''' 選択ラインの複数行編集
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MultiEdit()
        ' Edits several selected entries at once through one dialog and writes the result back to
        ' each of them.
        Dim frmEdit As Setting.Authentication.Track.FEdit
        Dim objEdit As DataObjectV345.Device.UserAuth.CTrackInfo
        Dim objTrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo
        ' The edit state records, field by field, how the selected entries compare; GetList fills
        ' it and SetList uses it, so both must get the same object.
        Dim objEditState As New CTrackEditState()

        '共通項目取得
        objEdit = GetList(objEditState)

        ' A default entry serves as the original for the dialog because no single baseline exists
        ' for several rows.
        objTrackInfo = New DataObjectV345.Device.UserAuth.CTrackInfo
        objTrackInfo.SetDefault()

        '----------設定画面を開く
        frmEdit = New Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, False)
        With frmEdit
            ' A list index of -1 tells the dialog that no single row is being edited.
            .ListIndex = -1
            .EditState = objEditState
            .EditTrackInfo = objEdit
            .OriginalTrackInfo = objTrackInfo
            .TrackBoxCount = 0

            ' On Cancel no selected entry is touched.
            If .ShowDialog() = DialogResult.OK Then

                ' Rows are only refreshed in place, because a multi edit never changes how many
                ' entries there are.
                SetList(.EditTrackInfo, objEditState)

                '-------------ListViewの表示（変更したのみ）
                UpDateListView()
                '-------------ListViewの表示（変更したのみ) END
                lstTrack.Focus()

                '-------------ツリー更新
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                '-------------ツリー更新 END

            End If
        End With
        frmEdit.Dispose()
        frmEdit = Nothing
    End Sub

    ''' <summary>
    ''' 選択ラインの複数行の変更データを選択行に書き込む
    ''' </summary>
    ''' <param name="objEdit">複数行編集の編集中データ</param>
    ''' <param name="objEditState">変更項目の状態を保持</param>
    ''' <remarks></remarks>
    Private Sub SetList(ByVal objEdit As DataObjectV345.Device.UserAuth.CTrackInfo, _
                        ByVal objEditState As CTrackEditState)
        ' Moves the fields of the multi edit result into every selected entry as governed by the
        ' edit state, then validates each entry and sets its edit flag.
        Dim intListIndex As Integer
        Dim intSelectIndex As Integer
        Dim objTrack As DataObjectV345.Device.UserAuth.CTrackInfo
        ' The same password string is passed to every Validator call in the loop, starting empty.
        Dim strTrackPassword As String = ""

        ' Selected rows are mapped to collection indexes through their Tags, not through their row
        ' positions.
        For intSelectIndex = 0 To lstTrack.SelectedItems.Count - 1
            ' AUTOSIZE 処理によってソート不可能になるので修正しました。
            ' 選択された項目の内部変数上でのコレクション内インデックスを取得します。
            intListIndex = SelectedObjectIndex(intSelectIndex)

            '選択行情報取得
            objTrack = Me.GetObject(intListIndex)

            With objEditState
                ' Each state object's Move is given the edited value and the entry's own field for
                ' one setting; limit settings also receive both counter clear flags.
                objEditState.PasswordText.Move(objEdit.TrackSetting.TrackPassword, objTrack.TrackSetting.TrackPassword)
                objEditState.TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, objTrack.TrackSetting.TrackInfo)
                objEditState.ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, objTrack.TrackSetting.ColorPrint.IsPrint)
                objEditState.BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, objTrack.TrackSetting.BwPrint.IsPrint)
                objEditState.ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, objTrack.TrackSetting.ColorSend.IsSend)
                objEditState.LimitSetting.Move(objEdit.TrackSetting, objTrack.TrackSetting, objEdit.IsExecuteCounterClear, objTrack.IsExecuteCounterClear)
                objEditState.BoxLimitSetting.Move(objEdit.TrackSetting, objTrack.TrackSetting)

            End With

            ' A failed check marks the entry OnError and skips the other flag rules.
            If Not CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                    m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                    objTrack, _
                                    intListIndex, _
                                    m_DeviceInfo.DeviceData.Authentication.TrackCollection, strTrackPassword) Then
                ' Otherwise an index past the end of the original collection means a new entry;
                ' with 5 originals, index 5 gives 6 > 5 and the entry is Appended. An entry equal
                ' to its original is Registered, and any other is Modified.
                objTrack.EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
            ElseIf intListIndex + 1 > Me.GetOriginalCollection().Count Then
                '新規データ
                objTrack.EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
            ElseIf objTrack.Equals(Me.GetOriginalInfo(intListIndex)) Then
                objTrack.EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
            Else
                objTrack.EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
            End If


        Next intSelectIndex

    End Sub

    ''' <summary>
    ''' 選択ラインの1行目をデフォルトとした差分データを取り込む
    ''' </summary>
    ''' <param name="objEditState">変更項目の状態を保持</param>
    ''' <remarks></remarks>
    Private Function GetList(ByVal objEditState As CTrackEditState) As DataObjectV345.Device.UserAuth.CTrackInfo
        ' The first selected entry, copied, is the starting value shown in the multi edit dialog.
        Dim objEdit As DataObjectV345.Device.UserAuth.CTrackInfo = Me.GetObject(SelectedObjectIndex(0)).Copy()

        Dim intSelectIndex As Integer
        Dim intListIndex As Integer

        objEdit.TrackSetting.TrackName = "T"    'エラーが発生しないように設定

        ' With one selected row this loop does not run; otherwise each further selected entry is
        ' compared with the first, field by field, into objEditState.
        For intSelectIndex = 1 To lstTrack.SelectedItems.Count - 1

            Dim objTrack As DataObjectV345.Device.UserAuth.CTrackInfo 'チェック用データ

            ' AUTOSIZE 処理によってソート不可能になるので修正しました。
            ' 選択された項目の内部変数上でのコレクション内インデックスを取得します。
            intListIndex = SelectedObjectIndex(intSelectIndex)

            '選択行情報取得
            objTrack = Me.GetObject(intListIndex)

            '共通項目のみに差し替えるためチェックはしない
            With objEditState
                ' Only Compare is called here; neither the baseline nor the selected entries are
                ' validated or changed.
                objEditState.PasswordText.Compare(objEdit.TrackSetting.TrackPassword, objTrack.TrackSetting.TrackPassword)
                objEditState.TrackInfoText.Compare(objEdit.TrackSetting.TrackInfo, objTrack.TrackSetting.TrackInfo)
                objEditState.ColorEnabledCheck.Compare(objEdit.TrackSetting.ColorPrint.IsPrint, objTrack.TrackSetting.ColorPrint.IsPrint)
                objEditState.BwEnabledCheck.Compare(objEdit.TrackSetting.BwPrint.IsPrint, objTrack.TrackSetting.BwPrint.IsPrint)
                objEditState.ColorSendEnabledCheck.Compare(objEdit.TrackSetting.ColorSend.IsSend, objTrack.TrackSetting.ColorSend.IsSend)
                objEditState.LimitSetting.Compare(objEdit.TrackSetting, objTrack.TrackSetting, objEdit.IsExecuteCounterClear, objTrack.IsExecuteCounterClear)
                objEditState.BoxLimitSetting.Compare(objEdit.TrackSetting, objTrack.TrackSetting)
            End With
        Next intSelectIndex
        ' The returned copy is not in the collection, so edits made to it only reach entries
        ' through SetList.
        Return objEdit
    End Function

    ''' <summary>
    ''' オリジナルデータ　コレクション
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOriginalCollection() As DataObjectV345.Device.UserAuth.CTrackInfoCollection
        ' The DeviceDataB02 collection is the baseline that working entries are compared with by
        ' index.
        Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection
    End Function

    ''' <summary>
    ''' オリジナルデータ取得
    ''' </summary>
    ''' <param name="intIndex">インデックス値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV345.Device.UserAuth.CTrackInfo
        ' An index past the last original entry returns Nothing; with 3 originals, index 3 gives
        ' Nothing.
        If intIndex > Me.GetOriginalCollection.Count - 1 Then
            Return Nothing
        End If

        Return Me.GetOriginalCollection()(intIndex)
    End Function


    ''' <summary>
    ''' Edits the first selected entry in the dialog, stores the result back in place, and
    ''' revalidates the whole collection.
    ''' </summary>
    Private Sub SingleEdit()
        ' The dialog gets the parameter and device info with True as its third argument, the same
        ' as for adding.
        Dim frmEdit As New Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
        ' The collection index comes from the Tag of the first selected row.
        Dim intListIndex As Integer = SelectedObjectIndex(0)
        Dim objOriginal As DataObjectV345.Device.UserAuth.CTrackInfo
        '----------設定画面を開く
        With frmEdit
            .ListIndex = intListIndex
            ' The dialog edits a copy, so Cancel leaves the stored entry as it was.
            .EditTrackInfo = Me.GetObject(intListIndex).Copy()

            ' Entries in error or not yet in the original get a default original; the rest copy
            ' their original at the same index.
            If Me.GetObject(intListIndex).IsError Then
                '新規にしないとエラーがそのまま残る
                objOriginal = New DataObjectV345.Device.UserAuth.CTrackInfo
                objOriginal.SetDefault()
            ElseIf Me.GetObject(intListIndex).EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended Then
                objOriginal = New DataObjectV345.Device.UserAuth.CTrackInfo
                objOriginal.SetDefault()
            Else
                objOriginal = Me.GetOriginalInfo(intListIndex).Copy()
            End If

            .OriginalTrackInfo = objOriginal
            ' The box count passed to the dialog is computed from the original's TrackID against
            ' the user box list of DeviceDataB02.
            .TrackBoxCount = CTrack.GetTrackBoxCount(objOriginal.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList)

            If .ShowDialog() = DialogResult.OK Then
                ' The flag rules match SetList: past the original count gives Appended, equal to
                ' the original gives Registered, anything else gives Modified.
                If intListIndex + 1 > Me.GetOriginalCollection.Count Then
                    '新規データ
                    .EditTrackInfo.EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                ElseIf .EditTrackInfo.Equals(Me.GetOriginalInfo(intListIndex)) Then
                    .EditTrackInfo.EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    .EditTrackInfo.EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                End If

                ' The dialog's edited object replaces the collection entry at the same index.
                Me.GetObject(intListIndex) = .EditTrackInfo

                ' All entries are revalidated against the original collection, not only the one
                ' edited.
                With m_DeviceInfo.DeviceData
                    'バリデータ処理
                    '---------------------------------------------------------------------------
                    Utility.CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, _
                                    .Authentication.TrackCollection, m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
                    '---------------------------------------------------------------------------
                End With

                ' Count and rows are refreshed in place because the number of entries did not
                ' change.
                GetDataCount()
                'ListView
                UpDateListView()
            End If
        End With
        ' Button state, list focus and the tree update run whether or not the dialog returned OK.
        SetButtonsEnabled()

        '領域解放
        frmEdit.Dispose()
        frmEdit = Nothing

        lstTrack.Focus()

        '-------------ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        '-------------ツリー更新 END

    End Sub

    ''' <summary>
    ''' Refreshes the entry and empty counts from CTrack.DataCount and redraws the count label; the
    ''' last output of that call is not used.
    ''' </summary>
    Private Function GetDataCount() As Integer
        Dim intMaxCount As Integer
        Dim intDummy As Integer
        CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intDummy)

        ' The label shows entries set against the maximum, such as "3 / 50" followed by the unit
        ' text.
        DispEntryCount(myEntryCount, intMaxCount)

        ' Returns the entry count; the callers in the file do not use it.
        Return myEntryCount
    End Function

    ''' <summary>
    ''' 件数を表示する
    ''' </summary>
    ''' <param name="intEntryCount">設定済データ件数</param>
    ''' <param name="intMaxCount">最大件数</param>
    ''' <remarks></remarks>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer, _
                        ByVal intMaxCount As Integer)
        '件数描画 設定済み件数/合計件数
        lblTrackItemCount.Text = intEntryCount.ToString & mySpltUnit & intMaxCount.ToString & myItemUnit
    End Sub

    ''' <summary>
    ''' 部門データを削除する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Nothing is deleted unless the user answers Yes.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            Dim intIndex As Integer
            Dim intListIndex As Integer

            Dim objTrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo
            Dim obdjOrigTrack As DataObjectV345.Device.UserAuth.CTrackInfo

            Dim strThisID As String

            ' Selected rows are handled from last to first, so removing a row and its entry never
            ' shifts the rows and indexes still to be handled.
            For intIndex = lstTrack.SelectedItems.Count - 1 To 0 Step -1
                'データ
                objTrackInfo = SelectedObject(intIndex)
                ' The original at the same collection index decides whether an entry is removed
                ' outright or only marked.
                obdjOrigTrack = Me.GetOriginalInfo(SelectedObjectIndex(intIndex))

                '削除フラグ設定
                With objTrackInfo
                    strThisID = .TrackSetting.TrackID

                    ' An entry with no original is removed from the collection and its row is
                    ' removed from the list.
                    If obdjOrigTrack Is Nothing Then
                        'オリジナルデータにない場合　その場から削除
                        m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objTrackInfo)
                        ' SelectedIndices gives the row position, which differs from the Tag index
                        ' once rows have been removed.
                        intListIndex = lstTrack.SelectedIndices(intIndex)
                        lstTrack.Items(intListIndex).Selected = False
                        lstTrack.Items(intListIndex).Remove()

                    Else
                        ' An entry that exists in the original stays in the list, flagged Deleted.
                        .EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                        .TrackSetting.TrackID = strThisID
                    End If

                    'Userに登録されている場合
                    If CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                        ' Users assigned to this track have their track cleared when the track
                        ' setting is visible for users.
                        delUserTrack(strThisID)
                    End If

                End With 'objTrackInfo

            Next intIndex

            'リストビューのタグ名称設定
            With m_DeviceInfo.DeviceData.Authentication
                ' Removals shift collection indexes, so the Tags are renumbered 0 to count-1,
                ' which needs the row count to equal the collection count; Tags set here are
                ' strings and GetObjectIndex converts them with CInt.
                If .TrackCollection.Count > 0 Then
                    For intListIndex = 0 To .TrackCollection.Count - 1
                        'リストビューの番号は常に0始まり
                        lstTrack.Items(intListIndex).Tag = intListIndex.ToString
                    Next
                End If
            End With 'm_DeviceInfo.DeviceData.Authentication

            'バリデータ処理
            '---------------------------------------------------------------------------
            With m_DeviceInfo.DeviceData
                ' All entries are revalidated after the deletions.
                Utility.CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, _
                                .Authentication.TrackCollection, m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
            End With 'm_DeviceInfo.DeviceData
            '---------------------------------------------------------------------------

            'カウンタ情報
            GetDataCount()

            'ListView
            UpDateListView()

            'ボタンステータス
            SetButtonsEnabled()

            lstTrack.Focus()

            ' Other views are updated for the deleted track entries before the tree is refreshed.
            m_ParameterInfo.UpdateListViewByDeleteTrackAuth()

            '-------------ツリー更新
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            '-------------ツリー更新 END

        End If
    End Sub

    ''' <summary>
    ''' 該当インデックスのオブジェクト
    ''' 内部に持っている部門情報コレクションから該当インデックスにより取得する。
    ''' </summary>
    ''' <param name="intObjectIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV345.Device.UserAuth.CTrackInfo
        Get
            ' The index is a collection index, normally taken from a row's Tag; there is no range
            ' check here.
            Return m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex)
        End Get
        Set(ByVal value As DataObjectV345.Device.UserAuth.CTrackInfo)
            ' The setter replaces the whole entry at that index, as SingleEdit does with the
            ' dialog's result.
            m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' 該当リストビューインデックスのデータインデックス
    ''' リストビューのタグの中にデータインデックスを持っている
    ''' </summary>
    ''' <param name="intListViewItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' CInt accepts both the Integer Tags set by DispListView and the string Tags set after a
        ' delete.
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' 該当リストビューインデックスにあたるデータ
    ''' </summary>
    ''' <param name="intSelectedIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV345.Device.UserAuth.CTrackInfo
        ' Returns Nothing when nothing is selected or the list is empty.
        Dim intListIndex As Integer = SelectedObjectIndex(intSelectedIndex)

        If intListIndex < 0 Then Return Nothing
        Return GetObject(intListIndex)

    End Function

    ''' <summary>
    ''' 該当リストビューインデックスにあたるインデックス
    ''' </summary>
    ''' <param name="intSelectedIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' -1 means no row is available; callers either check for it or run only with at least one
        ' selection.
        If lstTrack.Items.Count = 0 Then Return -1
        If lstTrack.SelectedItems.Count = 0 Then Return -1

        ' The parameter is a position within the selection, not a row number; the result is the
        ' collection index stored in that row's Tag.
        Return GetObjectIndex(lstTrack.SelectedItems.Item(intSelectedIndex))
    End Function

    ''' <summary>
    ''' ボタンステータス
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()
        ' Sets edit, delete, add, copy, paste and column setting buttons and menus from the
        ' current selection, the empty count and the clipboard.
        Dim eDataEmpty As CParameterInfo.DataEmptyStatus
        Dim eDataExist As CParameterInfo.DataExistStatus
        Dim blnEditable As Boolean
        Dim blnDeletable As Boolean

        ' Normal when free slots remain, LimitOver when none remain.
        eDataEmpty = GetEmptyUnder()

        'データ項目表示（選択されている行により制御）
        Select Case lstTrack.SelectedItems.Count
            ' With no selection only Add, when slots remain, and the always enabled column setting
            ' are available.
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledAddButton(Me.IsDataFull())
                SetEnabledCopyButton(False)
            Case 1
                ' blnDeletable is True when any selected entry is flagged as deleted, and that
                ' blocks edit, delete and copy.
                GetSelectedRowStatus(eDataExist, blnEditable, blnDeletable)
                With SelectedObject(0)
                    ' A single selected entry that does not exist allows neither edit, delete nor
                    ' copy.
                    If .IsExist Then
                        SetEnabledEditButton(Not blnDeletable)
                        SetEnabledDeleteButton(Not blnDeletable)
                        SetEnabledAddButton(Me.IsDataFull())
                        SetEnabledCopyButton(Not blnDeletable)

                    Else
                        SetEnabledEditButton(False)
                        SetEnabledDeleteButton(False)
                        SetEnabledAddButton(Me.IsDataFull())
                        SetEnabledCopyButton(False)
                    End If
                End With
            Case Else
                GetSelectedRowStatus(eDataExist, blnEditable, blnDeletable)
                ' Editing several rows also needs every selected entry to be set; with 3 selected
                ' of which 1 is deleted, edit, delete and copy are all disabled.
                SetEnabledEditButton(blnEditable And Not blnDeletable)
                SetEnabledDeleteButton(Not blnDeletable)
                SetEnabledAddButton(Me.IsDataFull())
                SetEnabledCopyButton(Not blnDeletable)

        End Select

        '貼付処理
        SetEnabledPasteButton(Me.IsExistCopyData(eDataEmpty))

        'データ項目表示
        SetEnabledSetDispItemButton(True)

        '削除した項目が選択されている場合、コピー不可
        If isSelectedErrorData() Then
            ' A selected entry in error disables copy even when the rules above enabled it.
            SetEnabledCopyButton(False)
        End If

    End Sub

    ''' <summary>
    ''' データ空き状態の取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        ' IsDataFull is True while free slots remain, so it maps to Normal.
        If IsDataFull() Then
            Return CParameterInfo.DataEmptyStatus.Normal
        Else
            Return CParameterInfo.DataEmptyStatus.LimitOver
        End If
    End Function

    ''' <summary>
    ''' 選択された行でエラーのデータを選択しているかどうか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isSelectedErrorData() As Boolean
        ' Returns True at the first selected entry flagged OnError or OnErrorDuplicate; with no
        ' selection it returns False.
        Dim lvwTrackList As ListViewItem

        For Each lvwTrackList In lstTrack.SelectedItems

            ' Each selected row is mapped to its entry through its Tag.
            Select Case GetObject(GetObjectIndex(lvwTrackList)).EditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError, _
                     DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else

            End Select
        Next

        Return False
    End Function

    ''' <summary>
    ''' データコピー状態
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        'クリップボードのカウントで判断(BLI_CFG_1008対応)
        If m_ParameterInfo.FDeviceView.ClipBoardCountTrack = 0 Then
            ' With an empty clipboard paste stays disabled whatever the slot status.
            Return False
        End If

        ' LimitOver gives False and Normal gives True; any other value reaches End Function and
        ' returns False, the Boolean default.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' データ貼付状態
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' Same mapping as in IsExistCopyData but without the clipboard check.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' データが存在する状態かを取得する。
    ''' </summary>
    ''' <param name="objDataExist"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' NoEntryData gives False and ExistEntryData gives True; other values return the Boolean
        ' default, False.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select
    End Function

    ''' <summary>
    ''' [制限]上限を確認する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsDataFull() As Boolean
        ' True when at least one slot is free; a zero empty count gives False, which disables Add.
        If myEmptyCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' 選択行のステータスを(情報取得してから) 設定
    ''' </summary>
    ''' <param name="objDataExist">データが存在するか</param>
    ''' <param name="bolAllEdited">選択行すべてがEdited</param>
    ''' <param name="bolDeleted">削除されているとき</param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, _
                                     ByRef bolDeleted As Boolean)
        ' Counts, over the selection, the entries that are set, exist and are deleted, then turns
        ' the counts into the three results.
        Dim i As Integer
        Dim intEditedCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intDeletedCount As Integer = 0

        With lstTrack
            For i = 0 To .SelectedItems.Count - 1
                With Me.SelectedObject(i)
                    If .IsEntry Then
                        intEditedCount = intEditedCount + 1
                    End If
                    If .IsExist Then
                        intExistCount = intExistCount + 1
                    End If
                    If .IsDeleted Then
                        intDeletedCount = intDeletedCount + 1
                    End If
                End With
            Next i
        End With

        ' NoEntryData only when no selected entry exists.
        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' With no selection both counts are 0, so bolAllEdited comes out True.
        If intEditedCount = lstTrack.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' One deleted entry is enough to set bolDeleted.
        If intDeletedCount > 0 Then
            bolDeleted = True
        Else
            bolDeleted = False
        End If

    End Sub

    ''' <summary>
    ''' 編集ボタン・メニューの有効/無効設定
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' The toolbar button, the context menu item and the main window menu item are kept in
        ' step.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' 削除ボタン・メニューの有効/無効設定
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        ' The toolbar button, the context menu item and the main window menu item are kept in
        ' step.
        btnDelete_Acs.Enabled = blnEnabled
        ctmRemove.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' 追加ボタン・メニューの有効/無効設定
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        ' The toolbar button, the context menu item and the main window menu item are kept in
        ' step.
        btnAdd_AcsD.Enabled = blnEnabled
        ctmAppend.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' 表示項目設定ボタン・メニューの有効/無効設定
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        ' The toolbar button, the context menu item and the main window menu item are kept in
        ' step.
        btnListColumnSetting_AcsD.Enabled = blnEnabled
        ctmListColumnSetting.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' コピーメニュー・メニューの有効/無効設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ' Copy has no toolbar button here, only the context menu and the main window menu.
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 貼付メニュー・メニューの有効/無効設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ' Paste has no toolbar button here, only the context menu and the main window menu.
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' キーが離されたとき
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstTrack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Selection can change from the keyboard, so button state is recomputed on every key
        ' release.
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' マウスをクリックしたとき
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Selection can change from a click, so button state is recomputed on every mouse release.
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' カウンタ情報クリア
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearCounterProcess()
        'データ存在チェック
        With m_DeviceInfo.DeviceData
            ' With no entries an error is shown and no dialog opens.
            If .Authentication.TrackCollection.Count = 0 Then
                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If
        End With

        ' The counter clear dialog applies to the selected entries when any are selected,
        ' otherwise to every entry.
        With myResultCounterLimitSetting

            .SelectedItemCount = lstTrack.SelectedItems.Count

            '対象のデータ数により、一括設定の対象を決定
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            ' The dialog is given counts of entries with total, color and black-and-white limits
            ' on, together with the number of target entries.
            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        'リミットセットフォームインスタンス
        Dim frmCounterClear As Setting.Authentication.Track.FCounterClear
        frmCounterClear = New Setting.Authentication.Track.FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)

        With frmCounterClear
            ' On Cancel no entry changes.
            If .ShowDialog() = DialogResult.OK Then

                'データ設定
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        Dim intAllListIndex As Integer
                        'リスト全選択された場合のランタイムエラー回避
                        For intAllListIndex = 0 To lstTrack.Items.Count - 1
                            ' Row i is used as collection index i, which holds because every entry
                            ' has a row in collection order.
                            myResultCounterLimitSetting.UpdateCounterClearSettingTrack(Me.GetObject(intAllListIndex))
                            DispListViewItem(lstTrack.Items(intAllListIndex))
                        Next

                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        Dim intSelectedIndex As Integer
                        For intSelectedIndex = 0 To lstTrack.SelectedItems.Count - 1
                            ' Each selected entry is updated and its row redrawn in place.
                            myResultCounterLimitSetting.UpdateCounterClearSettingTrack(SelectedObject(intSelectedIndex))
                            DispListViewItem(lstTrack.SelectedItems(intSelectedIndex))
                        Next

                End Select

            End If
        End With

        'ボタン制御（選択されている行により制御）
        Me.SetButtonsEnabled()
        frmCounterClear.Dispose()
        frmCounterClear = Nothing

        lstTrack.Focus()

        '-------------ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        '-------------ツリー更新 END

    End Sub

    ''' <summary>
    ''' 制限セット処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CounterLimitSettingProcess()
        'データ存在チェック
        With m_DeviceInfo.DeviceData
            ' With no entries an error is shown and no dialog opens.
            If .Authentication.TrackCollection.Count = 0 Then
                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If
        End With

        ' Target and counts are chosen the same way as in ClearCounterProcess, in the same shared
        ' result object.
        With myResultCounterLimitSetting

            .SelectedItemCount = lstTrack.SelectedItems.Count
            '対象のデータ数により、一括設定の対象を決定
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            ' Limit-on counts are recalculated for the chosen target before the dialog opens.
            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        'リミットセットフォームインスタンス
        Dim frmCounterLimit As Setting.Authentication.Track.FCounterLimit
        frmCounterLimit = New Setting.Authentication.Track.FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)

        With frmCounterLimit
            ' On OK each target entry is updated and its row redrawn in place; on Cancel nothing
            ' changes.
            If .ShowDialog() = DialogResult.OK Then

                'データ設定
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        Dim intAllListIndex As Integer
                        'リスト全選択された場合のランタイムエラー回避
                        For intAllListIndex = 0 To lstTrack.Items.Count - 1
                            ' Row i is used as collection index i, which holds because every entry
                            ' has a row in collection order.
                            myResultCounterLimitSetting.UpdateLimitSettingTrack(Me.GetObject(intAllListIndex))
                            DispListViewItem(lstTrack.Items(intAllListIndex))
                        Next

                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        Dim intSelectedIndex As Integer
                        For intSelectedIndex = 0 To lstTrack.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingTrack(SelectedObject(intSelectedIndex))
                            DispListViewItem(lstTrack.SelectedItems(intSelectedIndex))
                        Next

                End Select

            End If
        End With

        'ボタン制御（選択されている行により制御）
        Me.SetButtonsEnabled()
        frmCounterLimit.Dispose()
        frmCounterLimit = Nothing

        lstTrack.Focus()

        '-------------ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        '-------------ツリー更新 END

    End Sub

    ''' <summary>
    ''' カウンター制限設定の件数を取得する
    ''' </summary>
    ''' <param name="objTargetType">処理対象</param>
    ''' <param name="intTotalLimitOnCount">合計値設定済み件数</param>
    ''' <param name="intColorLimitOnCount">カラー設定済み件数</param>
    ''' <param name="intBwLimitOnCount">白黒設定済み件数</param>
    ''' <param name="intDataCount">設定対象データ件数</param>
    ''' <remarks></remarks>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                             ByRef intTotalLimitOnCount As Integer, _
                             ByRef intColorLimitOnCount As Integer, _
                             ByRef intBwLimitOnCount As Integer, _
                             ByRef intDataCount As Integer)
        ' Counts, over the target entries, how many have their total, color and black-and-white
        ' limits on; with 3 entries of which 2 have a color limit, the color count is 2 and the
        ' data count is 3.
        Dim i As Integer

        '初期化
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0

        ' intDataCount is only set for the two known targets; the three limit counts are reset to
        ' zero first in every case.
        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem
                ' All entries are reached by row position, relying on row i matching collection
                ' index i.
                intDataCount = lstTrack.Items.Count

                For i = 0 To lstTrack.Items.Count - 1 Step 1
                    With Me.GetObject(i).TrackSetting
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
                Next i

            ' Selected entries are reached through their Tags.
            Case CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = lstTrack.SelectedItems.Count

                For i = 0 To lstTrack.SelectedItems.Count - 1 Step 1
                    With SelectedObject(i).TrackSetting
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
                Next i
        End Select

    End Sub

    ''' <summary>
    ''' PerformClick does nothing while the button is disabled, so the button state set by
    ''' SetButtonsEnabled also controls the double click; the context menu handlers below work the
    ''' same way.
    ''' </summary>
    Private Sub lstTrack_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmListColumnSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmListColumnSetting.Click
        btnListColumnSetting_AcsD.PerformClick()
    End Sub

    Private Sub ctmAppend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmAppend.Click
        btnAdd_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' Pastes the clipboard's track entries, first filling rows whose entry does not exist,
    ''' starting at the first selected row, then appending new entries while slots remain.
    ''' </summary>
    Public Sub PasteProcess()
        Dim intIndex As Integer
        Dim intFirstListIndex As Integer
        Dim strID As String
        Dim strTrackPassword As String
        Dim editFlg As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
        Dim objPasteCandidateTrack As DataObjectV345.Device.UserAuth.CTrackInfoCollection
        ' Maximum and entry counts are read once before the loop; only the entry count is raised,
        ' by each append.
        Dim intMaxCount As Integer, intEntryCount As Integer, intEmptyCount As Integer, intNewCount As Integer
        Dim intInsertIndex, intIndexAtList As Integer
        Dim intSelectNo() As Integer
        Dim intPasteIndex As Integer

        'コピー可能データのみのコレクション
        objPasteCandidateTrack = CTrack.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo(), _
                                                              m_ParameterInfo.FDeviceView.ClipBoardPasteTrack(), _
                                                              m_DeviceInfo, _
                                                              m_DeviceManagementInfo)

        'クリップボードとコレクションサイズにずれがあればメッセージを出す
        If objPasteCandidateTrack.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountTrack AndAlso _
             myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
            ' The user is asked when fewer entries can be pasted than were copied; No stops the
            ' paste, and if none can be pasted the paste stops anyway.
            Exit Sub
        End If

        'コピー可能チェック
        If objPasteCandidateTrack.Count = 0 Then
            '貼り付き数が0ならば何もさせない
            Exit Sub
        End If

        ' With no selection the search starts past the last row, so every candidate is appended.
        If lstTrack.SelectedItems.Count = 0 Then
            'スターティング情報セット
            intFirstListIndex = lstTrack.Items.Count
        Else
            'スターティング情報セット
            intFirstListIndex = lstTrack.SelectedIndices(0)
        End If

        '次の選択行
        strTrackPassword = ""
        ' Slot 0 is left unused and the selected row positions start at slot 1, so UBound > 0
        ' later means there was a selection to restore.
        ReDim intSelectNo(lstTrack.SelectedItems.Count)

        If lstTrack.SelectedItems.Count > 0 Then
            For intIndex = 0 To lstTrack.SelectedItems.Count - 1
                intSelectNo(intIndex + 1) = lstTrack.SelectedIndices(intIndex)
            Next
        End If

        'データ貼付
        CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, intEntryCount, intEmptyCount, intNewCount)

        ' Example: selection at row 2, empty rows 2 and 4, three candidates; the first fills row
        ' 2, the next search from 3 fills row 4, and the third, finding nothing from row 5, is
        ' appended.
        For intPasteIndex = 0 To objPasteCandidateTrack.Count - 1

            ' The search scans the rows as last drawn; entries appended in this loop get no row
            ' until DispListView runs.
            intInsertIndex = Me.SearchPasteItemByList(intFirstListIndex)

            With m_DeviceInfo.DeviceData.Authentication.TrackCollection
                ' No empty row was found, so the candidate is appended if the entry count is below
                ' the maximum; otherwise the loop ends and the rest are dropped.
                If intInsertIndex < 0 Then
                    '----------新規追加
                    '------------------------------------------
                    If intEntryCount >= intMaxCount Then
                        'エントリー件数エリア
                        Exit For
                    End If
                    ' A copy is stored, so the clipboard collection can be pasted again.
                    .Add(objPasteCandidateTrack(intPasteIndex).Copy())
                    intEntryCount += 1

                    ' The new entry is the last one in the collection, and its ID becomes the new
                    ' collection count as text.
                    intIndexAtList = .Count - 1
                    '付与項目
                    strID = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count.ToString
                    editFlg = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended

                Else
                    '----------現ポジションを上書き
                    intIndexAtList = intInsertIndex
                    '付与項目
                    strID = .Item(intIndexAtList).TrackSetting.TrackID
                    ' An overwritten row keeps the TrackID of the entry it replaces and is flagged
                    ' Modified.
                    editFlg = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    .Item(intIndexAtList) = objPasteCandidateTrack(intPasteIndex).Copy
                End If

                '付与項目
                With .Item(intIndexAtList)
                    ' Both paths end with the chosen flag and ID, and with counter clear turned
                    ' off for the pasted entry.
                    .EditFlag = editFlg
                    .TrackSetting.TrackID = strID
                    .IsExecuteCounterClear = False
                End With

                ' A failed check overrides the flag set just above with OnError.
                If Not CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                         m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                         .Item(intIndexAtList), _
                                         intIndexAtList, _
                                         m_DeviceInfo.DeviceData.Authentication.TrackCollection, strTrackPassword) Then
                    .Item(intIndexAtList).EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                End If
            End With
            ' After an append intInsertIndex is -1, so the next search starts again from the first
            ' row.
            intFirstListIndex = intInsertIndex + 1

        Next intPasteIndex

        'リスト再表示
        DispListView()

        'コピー元に戻す(コピー時に変わっていた可能性がある)
        lstTrack.SelectedItems.Clear()
        ' DispListView selected the first row, so the selection is cleared and the saved row
        ' positions are selected again.
        If UBound(intSelectNo) > 0 Then
            For intIndex = 1 To UBound(intSelectNo)
                lstTrack.Items(intSelectNo(intIndex)).Selected = True
            Next
        End If

        'カウンタ情報
        GetDataCount()

        'ボタン制御
        SetButtonsEnabled()

        lstTrack.Focus()

        '-------------ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        '-------------ツリー更新 END
    End Sub

    ''' <summary>
    ''' Returns the first row at or after the start position whose entry does not exist, or -1 when
    ''' there is none or the start lies past the last row.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim listIndex As Integer
        Dim intResultListIndex As Integer = -1

        ' A start equal to the row count, as with no selection, skips the scan and gives -1.
        If intFirstListIndex <= lstTrack.Items.Count - 1 Then
            For listIndex = intFirstListIndex To lstTrack.Items.Count - 1
                ' The row's Tag leads to the collection entry that is checked.
                If Not Me.GetObject(GetObjectIndex(lstTrack.Items(listIndex))).IsExist() Then
                    '未設定がみつかったらそこまで
                    intResultListIndex = listIndex
                    Exit For
                End If
            Next listIndex
        End If

        Return intResultListIndex
    End Function

    ''' <summary>
    ''' コピーボタン・メニューでの実行関数
    ''' レイアウト結合とは無関係
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CopyProcess()
        ' Copies the selected entries that are set into a new collection and hands it to the
        ' device view as the track clipboard.
        Dim intRowCount As Integer
        Dim objTemp As DataObjectV345.Device.UserAuth.CTrackInfo
        Dim objClip As New psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection

        ' With no selection an empty collection is still handed over, and ClipBoardCopyTrack
        ' receives it.
        For intRowCount = 0 To lstTrack.SelectedItems.Count - 1
            'データ
            objTemp = SelectedObject(intRowCount).Copy()
            '貼り付けデータになったときに登録されている=Exist
            If objTemp.IsEntry Then
                ' Only set entries are copied, so selected entries that are not set never reach
                ' the clipboard.
                objClip.Add(objTemp)
            End If

        Next intRowCount
        'クリップボードにコピー
        m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objClip)

        'ボタンステータス設定
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Both context menu items call the same public process that the main window can also call.
    ''' </summary>
    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmCopy.Click
        CopyProcess()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmPaste.Click
        PasteProcess()
    End Sub

    ''' <summary>
    ''' 該当する部門を持つユーザをクリアする関数
    ''' </summary>
    ''' <param name="strID">削除するユーザ</param>
    ''' <remarks></remarks>
    Private Sub delUserTrack(ByVal strID As String)
        ' Clears the track from each user that is not deleted, has this TrackID and a non-empty
        ' TrackName, then updates that user's edit flag against the original user.
        Dim intIndex As Integer
        Dim objOrgUser As DataObjectV345.Device.UserAuth.CUserInfo

        ' Every user in the working collection is checked, and more than one user can be cleared.
        For intIndex = 0 To m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1

            With m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intIndex)
                'データがある場合のみ
                If Not .IsDeleted Then
                    '該当部門持ったユーザであれば
                    If .AuthUserSetting.TrackID = strID AndAlso Not (.AuthUserSetting.TrackName.Equals("")) Then
                        'パスワードを無効化
                        .AuthUserSetting.TrackID = ""
                        ' Clearing TrackName as well means a cleared user no longer matches on a
                        ' second call.
                        .AuthUserSetting.TrackName = ""

                        ' There is no Catch, so a non-numeric AuthNo still reaches the caller.
                        ' Finally only drops the reference. Users without an AuthNo keep their
                        ' flag.
                        Try
                            ' A user with an empty AuthNo keeps its edit flag after the clear.
                            If Not .AuthUserSetting.AuthNo.Equals("") Then

                                ' The original user is looked up in DeviceDataB02 by AuthNo
                                ' converted to Integer, and copied when it is found.
                                objOrgUser = m_DeviceInfo.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(.AuthUserSetting.AuthNo))
                                If objOrgUser IsNot Nothing Then objOrgUser = objOrgUser.Copy

                                '編集中の場合
                                If .EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered Then
                                    ' A Registered user that now differs from its original becomes
                                    ' Modified; with no original it stays Registered.
                                    If Not ((objOrgUser Is Nothing) OrElse (.Equals(objOrgUser))) Then
                                        .EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                                    End If
                                ' A Modified user that now equals its original again goes back to
                                ' Registered; users with other flags keep them.
                                ElseIf .EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified Then
                                    'オリジナルと同値ならば
                                    If Not (objOrgUser Is Nothing) AndAlso .Equals(objOrgUser) Then
                                        .EditFlag = psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                                    End If
                                End If
                            End If
                        Finally
                            ' Finally only clears the local reference; the user's changed fields
                            ' stay as set above.
                            objOrgUser = Nothing
                        End Try

                    End If

                End If
            End With
        Next intIndex
    End Sub


End Class
End Namespace
