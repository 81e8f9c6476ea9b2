' Shows and edits the department tracks held in the device's authentication data as a list view on
' an MDI child view. Each row is built from one track in the working track collection, and its Tag
' holds that track's collection index, which every edit, delete, copy, paste and counter action
' uses to get back from a row to its track. Edits are marked with an edit flag by comparing
' against the baseline collection in DeviceDataB02, which shares indexes with the working
' collection for tracks that existed before editing. After each change the view refreshes the
' entry count label, re-enables buttons and menus for the current selection, and asks the
' parameter info to update the tree.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.MdiChild.AuthSetting
''' <summary>
''' Selection state drives almost everything here: handlers read lstTrack.SelectedItems and map each
''' row to its track through the row Tag, so rows must keep the collection order they were built in.
''' </summary>
Public Class MfpTrackSetting
    Inherits AbstractMfpView

    '== Declare =============================================================================================
    Dim myMessageBox As Library.CMessageBox
    '単位名
    Private myItemUnit As String
    ''' <summary>
    ''' Separator placed between the entry count and the maximum count in the count label.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Empty slot count from the last GetDataCount call; IsDataFull reads it to decide whether
    ''' adding is allowed, so it is only as current as the last GetDataCount call.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Entry count from the last GetDataCount call, shown in the count label and returned by
    ''' GetDataCount.
    ''' </summary>
    Private myEntryCount As Integer

    ''' <summary>
    ''' One settings object is reused by both the counter clear and the counter limit dialogs; its
    ''' target and counts are refilled before each dialog opens.
    ''' </summary>
    Private myResultCounterLimitSetting As GUI.Setting.Authentication.CResultCounterLimitSetting

    '== Initialize ==========================================================================================
    Public Sub New( _
        ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
        ByVal _DeviceInfo As DataObjectV34.CDevice, _
        ByVal _ParameterInfo As CParameterInfo)
        ' The base view must store the device and parameter info before InitializeComponent and
        ' myInit run, because myInit reads m_ParameterInfo and the designer controls.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()

        '初期化
        myInit()

    End Sub

    ''' <summary>
    ''' Runs once per instance after the designer controls exist; it builds helpers, styles the
    ''' form, prepares the list columns and hooks the list events.
    ''' </summary>
    Private Sub myInit()

        ' Error and confirmation messages use the title taken from the parameter info.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        ' Created before any counter dialog can be opened, since ClearCounterProcess and
        ' CounterLimitSettingProcess write into it straight away.
        myResultCounterLimitSetting = New CResultCounterLimitSetting

        'フォーム共通設定
        CFormUtility.SetControlStyle(Me, ToolTip1)
        ' The edit context menu is given to the resource setup here, and InitListView attaches it
        ' to the list.
        CFormUtility.SetResourceContext(Me, EditContextMenuTrack)

        'リスト初期化
        InitListView()

        '単位名
        myItemUnit = Space(1) + lblTrackItemCount.Text
        ' The unit text is taken from the label's design-time text, before DispEntryCount
        ' overwrites it; with 12 entries and a maximum of 100 the label later reads "12 / 100"
        ' followed by a space and that original text.
        mySpltUnit = Space(1) + "/" + Space(1)

        'イベント設定
        AddHandler lstTrack.MouseUp, AddressOf lstTrack_MouseUp
        ' These handlers are attached in code rather than through a Handles clause, so they are
        ' added once, here; KeyUp and MouseUp keep the buttons in step with selection changes.
        AddHandler lstTrack.KeyUp, AddressOf lstTrack_KeyUp
        AddHandler lstTrack.DoubleClick, AddressOf lstTrack_DoubleClick

    End Sub

    ''' <summary>
    ''' Styles the list, attaches the context menu and icon list, then creates the columns from the
    ''' saved track column settings.
    ''' </summary>
    Private Sub InitListView()

        '====== ユーザカードリスト表示 ======
        'リストの初期化
        CFormUtility.SetListViewStyle(lstTrack, EditContextMenuTrack, ctlIconList.Items, True)

        'カラムの設定
        CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)

    End Sub

    ''' <summary>
    ''' Returns True for every track, so each track gets a row and row positions line up with
    ''' collection indexes, which the Tag numbering in DispListView relies on.
    ''' </summary>
    Private Function IsView(ByVal objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo) As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Maps a column item number to its display text for one track; item numbers outside 0 to 10
    ''' give an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo, ByVal intItemNo As Integer) As String

        With objTrackInfo

            ' The item number comes from the column settings, not from the column's position, so
            ' hidden columns do not shift which value is shown.
            Select Case intItemNo
                Case 0 '編集ステータス
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1 '部門名
                    ' When the device uses password-type tracks, the name column shows the track
                    ' info text in place of the track name.
                    If m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) Then
                        Return .TrackSetting.TrackInfo
                    Else
                        Return .TrackSetting.TrackName
                    End If
                Case 2 '部門印刷強制
                    Return m_ParameterInfo.GetTrackPrintEnabled(.TrackSetting)
                Case 3 'カラー印刷
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorPrint.IsPrint)
                Case 4 '白黒印刷
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.BwPrint.IsPrint)
                Case 5 'カラーメール送信
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorSend.IsSend)
                Case 6 '総印刷回数制限
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.TotalPrint.IsLimitOn, .TrackSetting.TotalPrint.Limit, .TrackCounter.TotalCounter(False))
                Case 7 'カラー印刷枚数制限
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.ColorPrint.IsLimitOn, .TrackSetting.ColorPrint.Limit, .TrackCounter.ColorCounter(New DataObjectV34.Device.UserAuth.Parameter.CUserAndTrack))
                Case 8 '白黒印刷枚数制限
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.BwPrint.IsLimitOn, .TrackSetting.BwPrint.Limit, .TrackCounter.BwCounter(New DataObjectV34.Device.UserAuth.Parameter.CUserAndTrack))
                Case 9 'パスワード
                    Return .TrackSetting.TrackPassword

                Case 10 'Boxカウント
                    Return m_ParameterInfo.GetBoxLimit(.TrackSetting.BoxNumberLimit.IsLimitOn, .TrackSetting.BoxNumberLimit.Limit)
            End Select

            ' Reached only when no case matched, because every case returns.
            Return ""

        End With

    End Function

    ''' <summary>
    ''' Rebuilds every row from the working collection, numbering each row's Tag with its track's
    ''' collection index, then selects the first row if nothing is selected and refreshes the
    ''' buttons and count.
    ''' </summary>
    Public Sub DispListView()

        Dim intItemIndex As Integer = 0
        Dim objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo
        Dim objItem As ListViewItem
        Dim objColumnIndex As Integer

        Me.Cursor = Cursors.WaitCursor

        With lstTrack

            .BeginUpdate()
            .Items.Clear()
            ' Removing the sorter keeps rows in the order they were added, which is collection
            ' order, so row position and Tag agree.
            .ListViewItemSorter = Nothing

            ' Because IsView accepts every track, intItemIndex advances once per track and equals
            ' the track's index in this collection.
            For Each objTrackInfo In Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection
                If Me.IsView(objTrackInfo) Then
                    objItem = .Items.Add(GetItemData(objTrackInfo, 0), UCtlIconListAuth.GetImageIndex(objTrackInfo))

                    With objItem
                        ' Column 0 is the item text itself, so only columns from 1 onward become
                        ' sub-items, and only visible ones are added.
                        For objColumnIndex = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                            If m_ParameterInfo.TrackListColumn.Item(objColumnIndex).ColumnVisible Then
                                .SubItems.Add(GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn.Item(objColumnIndex).ItemNo))
                            End If
                        Next
                        ' The Tag is what GetObjectIndex later converts back to a collection
                        ' index.
                        .Tag = intItemIndex
                    End With

                    intItemIndex = intItemIndex + 1
                End If
            Next

            .EndUpdate()

            ' After Items.Clear nothing is selected, so on a non-empty list this always selects
            ' row 0; callers that want another row must clear this selection first.
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 0 Then
                    .Items.Item(0).Selected = True
                End If
            End If

        End With

        ' Buttons and the count label are refreshed after EndUpdate, so they see the finished list
        ' and its selection.
        SetButtonsEnabled()

        GetDataCount()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Refreshes the icon and texts of one existing row in place, without rebuilding the list.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim objItemIndex As Integer
        Dim objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo
        Dim objColumnIndex As Integer
        Dim objSubItemIndex As Integer

        ' The track is found through the row's Tag, not through the row's position in the list.
        objTrackInfo = Me.GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = UCtlIconListAuth.GetImageIndex(objTrackInfo)
            With .SubItems
                objSubItemIndex = 0
                .Item(objSubItemIndex).Text = Me.GetItemData(objTrackInfo, 0)
                ' The sub-item index only advances on visible columns, the same way DispListView
                ' added them; for example, if column 1 is visible, column 2 hidden and column 3
                ' visible, sub-items 1 and 2 receive items 1 and 3.
                For objColumnIndex = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                    If m_ParameterInfo.TrackListColumn.Item(objColumnIndex).ColumnVisible Then
                        objSubItemIndex += 1
                        .Item(objSubItemIndex).Text = GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn.Item(objColumnIndex).ItemNo)
                    End If
                Next
            End With
        End With

    End Sub

    ''' <summary>
    ''' Refreshes every row in place; it assumes the set of rows and the visible columns have not
    ''' changed since the last DispListView.
    ''' </summary>
    Private Sub UpDateListView()

        Dim objItem As ListViewItem

        For Each objItem In lstTrack.Items
            Me.DispListViewItem(objItem)
        Next

    End Sub

    Private Sub MfpTrackSetting_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

#Region " イベント "

    ''' <summary>
    ''' The first GetDataCount fills the count fields before the list is built; DispListView then
    ''' counts again once the rows exist.
    ''' </summary>
    Private Sub MfpTrackSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'データ件数の設定
        GetDataCount()

        'デバイス内部情報の読み込み
        DispListView()

    End Sub

    ''' <summary>
    ''' Opens the column settings dialog on the current track columns; on OK it stores the new
    ''' columns, recreates and resizes the list columns, and rebuilds all rows because the sub-items
    ''' depend on which columns are visible.
    ''' </summary>
    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        Using objDialog As New Common.FListColumnSetting(m_ParameterInfo.TrackListColumn, m_ParameterInfo.HelpFolderPath)
            Try
                With objDialog
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        'リストカラム設定の更新
                        m_ParameterInfo.TrackListColumn = .ListColumnCollection
                        'ユーザ設定保存
                        Call CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)
                        ' Column widths are fitted after the columns are recreated, before the
                        ' rows are filled.
                        CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, lstTrack)
                        'デバイス情報の読み込み
                        DispListView()

                        ' Any exception from the dialog or the rebuild is shown in a message box
                        ' and not rethrown.
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    End If
                End With
            Catch exp As Exception
                myMessageBox.ShowErrorMsgJapanese(exp.Message, "")
            End Try
        End Using

    End Sub


    ''' <summary>
    ''' Adds one track: it is built from a template, either the default one when auto-apply is on or
    ''' one picked in a template list, then edited in the edit dialog and appended to the working
    ''' collection only if that dialog returns OK.
    ''' </summary>
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click

        '-- 追加のＯＫボタンを押したときの処理 --
        Dim varList As GUI.Setting.Authentication.Track.Template.FList
        Dim dialogEdit As GUI.Setting.Authentication.Track.FEdit
        Dim intListItemIndex As Integer
        Dim objCheck As Template.CTemplate
        Dim newobjTrack As DataObjectV34.Device.UserAuth.CTrackInfo = Nothing
        ' The template settings come from the device view that owns this child view.
        objCheck = m_ParameterInfo.FDeviceView.GetTemplate()
        '自動適用が有効な場合（即適用を行う）
        If objCheck.TrackTemplateAutoApply = True Then
            ' With auto-apply, the template at the list's default index is converted to a track
            ' without showing any dialog.
            newobjTrack = DataConvertV34.UnityToUnity.V20toV34.UserAuth.CTrack.ConvertItem(objCheck.TrackTemplateList.Item(objCheck.TrackTemplateList.DefaultIndex).Template, Nothing)
        Else
            ' Cancelling the template list leaves newobjTrack as Nothing, which skips the edit
            ' dialog below.
            varList = New GUI.Setting.Authentication.Track.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
            With varList
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    'テンプレートから取得
                    newobjTrack = DataConvertV34.UnityToUnity.V20toV34.UserAuth.CTrack.ConvertItem(.SelectedTemplate.Template, Nothing)
                End If
                .Dispose()
            End With
            varList = Nothing
        End If

        ' The track starts hidden and marked NotRegistered while it is only being edited, and
        ' becomes Appended and visible only when the dialog returns OK.
        If newobjTrack Is Nothing = False Then
            dialogEdit = New GUI.Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
            newobjTrack.IsDisplayValue = False
            newobjTrack.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            With dialogEdit
                ' The new track will become the next row, so its list index is the current row
                ' count.
                .ListIndex = lstTrack.Items.Count
                ' Separate copies keep the edit copy and the comparison baseline independent of
                ' each other and of the template-built track.
                .EditTrackInfo = newobjTrack.Copy
                .OriginalTrackInfo = newobjTrack.Copy
                ' A track that is not yet registered owns no boxes, so the box count starts at
                ' zero.
                .TrackBoxCount = 0
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The flag and visibility are set on the dialog's edit copy, and that same
                    ' object is what gets added to the collection.
                    .EditTrackInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    .EditTrackInfo.IsDisplayValue = True
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)
                    ' The appended track is always the last row, so the row count minus one is
                    ' selected.
                    DispListView()
                    intListItemIndex = lstTrack.Items.Count
                    ' DispListView has just selected row 0, so that selection is cleared before
                    ' the new last row is selected.
                    ClearSelectedRow()
                    lstTrack.Items.Item(intListItemIndex - 1).Selected = True
                    SetButtonsEnabled()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With
            dialogEdit.Dispose()
            dialogEdit = Nothing
        End If
        lstTrack.Focus()
    End Sub


    ''' <summary>
    ''' Deselects every selected row; it is used so that only the newly added row stays selected.
    ''' </summary>
    Private Sub ClearSelectedRow()
        Dim objListItem As ListViewItem
        For Each objListItem In lstTrack.SelectedItems
            objListItem.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' The edit path depends on the selection: none shows an error, one row opens the single
    ''' editor, and several rows open the shared multi-row editor.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        Select Case lstTrack.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Exit Sub
            Case 1
                Call SingleEdit()
            Case Else
                Call MultiEdit()
        End Select

    End Sub

    ''' <summary>
    ''' Edits several tracks at once: GetList merges the selected tracks into one shared track and
    ''' records in the edit state which fields differ, the dialog edits that merged track, and
    ''' SetList writes the result back into each selected track.
    ''' </summary>
    Private Sub MultiEdit()

        Dim objTrackEditState As New Parameter.CTrackEditState
        Dim objTrackEdit As DataObjectV34.Device.UserAuth.CTrackInfo
        Dim objTrackOriginal As DataObjectV34.Device.UserAuth.CTrackInfo
        Dim objEditDialog As GUI.Setting.Authentication.Track.FEdit

        ' The edit state is filled while merging and is later read by SetList, so the same
        ' instance must be passed to both.
        objTrackEdit = GetList(objTrackEditState)

        '複数の設定を上書き
        objTrackOriginal = New DataObjectV34.Device.UserAuth.CTrackInfo
        ' The baseline for a multi-row edit is a default track rather than any one original track.
        objTrackOriginal.SetDefault()

        objEditDialog = New GUI.Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, False)
        With objEditDialog
            ' A list index of -1 tells the dialog that no single row is being edited.
            .ListIndex = -1
            .EditState = objTrackEditState
            .EditTrackInfo = objTrackEdit
            .OriginalTrackInfo = objTrackOriginal
            .TrackBoxCount = 0
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Rows are refreshed in place because no track is added or removed by a multi-row
                ' edit.
                SetList(.EditTrackInfo, objTrackEditState)

                UpDateListView()

                lstTrack.Focus()

                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

            End If

        End With
        objEditDialog.Dispose()

    End Sub

    ''' <summary>
    ''' Writes the multi-row dialog result into each selected track through the edit state's Move
    ''' calls, then sets each track's edit flag from validation and comparison with its baseline.
    ''' </summary>
    Private Sub SetList(ByVal objEdit As DataObjectV34.Device.UserAuth.CTrackInfo, ByVal objEditState As CTrackEditState)

        Dim intListIndex As Integer
        Dim intObjectIndex As Integer
        Dim objTrack As DataObjectV34.Device.UserAuth.CTrackInfo
        Dim strValue As String = ""

        For intListIndex = 0 To lstTrack.SelectedItems.Count - 1

            ' The loop index is a position within the selection and is turned into a collection
            ' index through the row's Tag.
            intObjectIndex = SelectedObjectIndex(intListIndex)
            objTrack = Me.GetObject(intObjectIndex)

            With objEditState
                ' The edit state decides field by field what Move carries over; it is the same
                ' state that GetList filled while comparing the selected tracks.
                .PasswordText.Move(objEdit.TrackSetting.TrackPassword, objTrack.TrackSetting.TrackPassword)
                .TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, objTrack.TrackSetting.TrackInfo)
                .ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, objTrack.TrackSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, objTrack.TrackSetting.BwPrint.IsPrint)
                .ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, objTrack.TrackSetting.ColorSend.IsSend)
                .LimitSetting.Move(objEdit.TrackSetting, objTrack.TrackSetting, objEdit.IsExecuteCounterClear, objTrack.IsExecuteCounterClear)
                .BoxLimitSetting.Move(objEdit.TrackSetting, objTrack.TrackSetting)
            End With

            ' Flag order: a failed validation marks OnError first; otherwise an index past the end
            ' of the baseline means the track is new (with 5 baseline tracks, index 5 gives 6 > 5,
            ' so Appended); otherwise equality with the baseline track gives Registered or
            ' Modified.
            If CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, objTrack, intObjectIndex, m_DeviceInfo.DeviceData.Authentication.TrackCollection, strValue) = False Then
                ' エラー
                objTrack.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
            ElseIf intObjectIndex + 1 > GetOriginalCollection.Count Then
                ' 新規追加
                objTrack.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
            Else
                ' A track edited back to its baseline values returns to Registered rather than
                ' staying Modified.
                If objTrack.Equals(GetOriginalInfo(intObjectIndex)) = True Then
                    ' 同じデータのとき
                    objTrack.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    ' 編集済み
                    objTrack.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds the merged track for a multi-row edit from a copy of the first selected track, then
    ''' compares it field by field with every other selected track so the edit state records which
    ''' fields are not shared.
    ''' </summary>
    Private Function GetList(ByVal objEditState As CTrackEditState) As DataObjectV34.Device.UserAuth.CTrackInfo

        Dim intListIndex As Integer
        Dim objTrack As DataObjectV34.Device.UserAuth.CTrackInfo

        ' The merged track is a copy, so nothing the dialog does reaches the first selected track
        ' until SetList runs.
        GetList = Me.GetObject(SelectedObjectIndex(0)).Copy
        GetList.TrackSetting.TrackName = "T"

        ' The loop starts at 1 because selection position 0 is already the merged track.
        For intListIndex = 1 To lstTrack.SelectedItems.Count - 1

            objTrack = Me.GetObject(SelectedObjectIndex(intListIndex))

            With objEditState
                .PasswordText.Compare(GetList.TrackSetting.TrackPassword, objTrack.TrackSetting.TrackPassword)
                .TrackInfoText.Compare(GetList.TrackSetting.TrackInfo, objTrack.TrackSetting.TrackInfo)
                .ColorEnabledCheck.Compare(GetList.TrackSetting.ColorPrint.IsPrint, objTrack.TrackSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Compare(GetList.TrackSetting.BwPrint.IsPrint, objTrack.TrackSetting.BwPrint.IsPrint)
                .ColorSendEnabledCheck.Compare(GetList.TrackSetting.ColorSend.IsSend, objTrack.TrackSetting.ColorSend.IsSend)
                .LimitSetting.Compare(GetList.TrackSetting, objTrack.TrackSetting, GetList.IsExecuteCounterClear, objTrack.IsExecuteCounterClear)
                .BoxLimitSetting.Compare(GetList.TrackSetting, objTrack.TrackSetting)
            End With

        Next

    End Function

    ''' <summary>
    ''' Returns the baseline track collection; an index that exists in both this collection and the
    ''' working one refers to the same track.
    ''' </summary>
    Private Function GetOriginalCollection() As DataObjectV34.Device.UserAuth.CTrackInfoCollection
        Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection
    End Function

    ''' <summary>
    ''' Returns the baseline track at a collection index, or Nothing when the index lies beyond it,
    ''' which is how tracks added during editing are recognised.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV34.Device.UserAuth.CTrackInfo
        ' With 5 baseline tracks, indexes 0 to 4 return a track and index 5 or higher returns
        ' Nothing.
        If intIndex > GetOriginalCollection.Count - 1 Then
            Return Nothing
        Else
            Return GetOriginalCollection.Item(intIndex)
        End If
    End Function

    ''' <summary>
    ''' Edits the first selected track in the edit dialog on a copy; on OK the copy replaces the
    ''' track in the collection with a recalculated edit flag, and every track is validated again.
    ''' </summary>
    Private Sub SingleEdit()

        Dim objEditDialog As New GUI.Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
        Dim intObjectIndex As Integer = SelectedObjectIndex(0)
        Dim objTrackInfoOriginal As DataObjectV34.Device.UserAuth.CTrackInfo

        With objEditDialog
            .ListIndex = intObjectIndex
            .EditTrackInfo = Me.GetObject(intObjectIndex).Copy

            ' Tracks in error and tracks added during editing are compared against a default
            ' track, since they have no usable baseline entry.
            If Me.GetObject(intObjectIndex).IsError Then

                objTrackInfoOriginal = New DataObjectV34.Device.UserAuth.CTrackInfo
                objTrackInfoOriginal.SetDefault()
            ElseIf Me.GetObject(intObjectIndex).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended Then
                'デフォルトオブジェクトを参照用に割り当てる
                objTrackInfoOriginal = New DataObjectV34.Device.UserAuth.CTrackInfo
                objTrackInfoOriginal.SetDefault()
            Else
                ' For other tracks the baseline copy at the same collection index becomes the
                ' comparison reference.
                objTrackInfoOriginal = Me.GetOriginalInfo(intObjectIndex).Copy
            End If

            .OriginalTrackInfo = objTrackInfoOriginal
            ' The box count is looked up by the reference track's ID in the baseline user box
            ' list.
            .TrackBoxCount = CTrack.GetTrackBoxCount(objTrackInfoOriginal.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList)


            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' As in SetList, an index past the end of the baseline means the track is new;
                ' otherwise equality with the baseline gives Registered or Modified.
                If intObjectIndex + 1 > GetOriginalCollection.Count Then
                    .EditTrackInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                ElseIf objEditDialog.EditTrackInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
                    .EditTrackInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    .EditTrackInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
                ' The property setter replaces the element in the working collection with the
                ' dialog's edit copy.
                Me.GetObject(intObjectIndex) = .EditTrackInfo

                With m_DeviceInfo.DeviceData
                    ' All tracks are validated again, not just the edited one, because a change to
                    ' one track can affect whether others pass validation.
                    CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
                End With

                GetDataCount()
                UpDateListView()
            End If

        End With

        ' Buttons, focus and the tree are refreshed even when the dialog is cancelled.
        SetButtonsEnabled()
        objEditDialog.Dispose()
        objEditDialog = Nothing

        lstTrack.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo)
    End Sub

    ''' <summary>
    ''' Recounts the tracks with CTrack.DataCount, stores the entry and empty counts in the fields,
    ''' shows them in the label and returns the entry count.
    ''' </summary>
    Private Function GetDataCount() As Integer

        Dim intLimitCount As Integer
        Dim intCommonEntryCount As Integer

        ' The limit and common entry counts are kept only locally; IsDataFull reads the empty
        ' count stored here.
        CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intLimitCount, myEntryCount, myEmptyCount, intCommonEntryCount)
        DispEntryCount(myEntryCount, intLimitCount)
        Return myEntryCount

    End Function

    ''' <summary>
    ''' Writes the entry count and the maximum into the label, using the separator and unit strings
    ''' captured in myInit.
    ''' </summary>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
        '登録件数の表示   :00000/00000件"
        lblTrackItemCount.Text = intEntryCount.ToString + mySpltUnit + intMaxCount.ToString + myItemUnit
    End Sub

#End Region

#Region " ボタン "

    ''' <summary>
    ''' Deletes the selected tracks after a Yes answer: tracks missing from the baseline are removed
    ''' outright, while baseline tracks stay in the collection marked Deleted, and user references
    ''' to each deleted ID may be cleared.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then

            Dim objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo
            Dim objOriginalTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo
            Dim intListIndex As Integer
            Dim intItemIndex As Integer
            Dim strID As String

            '選択されているカラムの削除
            For intListIndex = lstTrack.SelectedItems.Count - 1 To 0 Step -1

                ' The selection is walked from last to first so that removing a row never shifts
                ' the rows still to be processed, which all sit above it.
                objTrackInfo = SelectedObject(intListIndex)
                objOriginalTrackInfo = GetOriginalInfo(SelectedObjectIndex(intListIndex))
                strID = objTrackInfo.TrackSetting.TrackID

                ' With no baseline entry the track was added during editing, so it is removed from
                ' both the collection and the list.
                If (objOriginalTrackInfo Is Nothing) Then
                    ' 新規追加
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objTrackInfo)

                    'リストの削除
                    intItemIndex = lstTrack.SelectedIndices.Item(intListIndex)
                    ' The row is deselected before it is removed.
                    lstTrack.Items.Item(intItemIndex).Selected = False
                    lstTrack.Items.Item(intItemIndex).Remove()
                Else
                    '一般登録データの場合

                    '削除
                    With objTrackInfo
                        .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' The ID read before the flag change is written back, so a deleted track
                        ' keeps its ID.
                        .TrackSetting.TrackID = strID
                    End With

                End If

                'ユーザー認証 >  個別認証制限設定  の  ユーザー毎に部門設定  可能な場合 ？
                If CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                    ' Users still pointing at the deleted track ID are cleared only when per-user
                    ' track settings are shown for this device.
                    Call delUserTrack(strID)
                End If

            Next

            ' Removing tracks shifts the later collection indexes, so every row Tag is renumbered
            ' from 0; this relies on the list holding one row per remaining track, in collection
            ' order.
            With m_DeviceInfo.DeviceData.Authentication
                If .TrackCollection.Count > 0 Then
                    For intItemIndex = 0 To .TrackCollection.Count - 1
                        lstTrack.Items.Item(intItemIndex).Tag = intItemIndex.ToString
                    Next
                End If
            End With

            With m_DeviceInfo.DeviceData
                ' All tracks are validated again because removals and deletions can change the
                ' validation result of the others.
                CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
            End With

            GetDataCount()
            'リストの再表示
            UpDateListView()

            SetButtonsEnabled()

            lstTrack.Focus()

            ' Other list views are told about the deletion before the tree is updated.
            m_ParameterInfo.UpdateListViewByDeleteTrackAuth()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If

    End Sub

#End Region

#Region "  ListView操作  "

    '情報取得（オブジェクトは常に１つ）
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV34.Device.UserAuth.CTrackInfo
        Get
            ' Indexed by collection index; callers get it from a row Tag or a list position.
            Return m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV34.Device.UserAuth.CTrackInfo)
            ' Assigning replaces the track object at that index in the working collection.
            m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' The Tag may hold an Integer from DispListView or a String from the delete renumbering; CInt
    ''' accepts both.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    '選択オブジェクト
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV34.Device.UserAuth.CTrackInfo
        ' Returns Nothing when SelectedObjectIndex reports -1.
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then Return Nothing
        Return Me.GetObject(intObjectIndex)
    End Function

    '選択オブジェクトインデックス
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        ' Returns -1 for an empty list or an empty selection; otherwise the Tag of the selected
        ' row at that selection position.
        If lstTrack.Items.Count = 0 Then Return -1
        If lstTrack.SelectedItems.Count = 0 Then Return -1

        ' The argument is a position within the selection, not a row number.
        Return Me.GetObjectIndex(lstTrack.SelectedItems.Item(intSelectedIndex))

    End Function

#End Region

#Region "  ボタンフレーム  "

    ''' <summary>
    ''' Enables the edit, delete, add, copy, paste and column setting commands on the toolbar,
    ''' context menu and main menu according to the selection, the free space and the clipboard.
    ''' </summary>
    Public Sub SetButtonsEnabled()

        Dim objEmpty As CParameterInfo.DataEmptyStatus
        Dim objExist As CParameterInfo.DataExistStatus
        Dim bolAllRowEdited As Boolean
        Dim bolDeleted As Boolean

        ' The empty status is worked out once, before the selection checks, and is used only for
        ' the paste decision.
        objEmpty = GetEmptyUnder()

        With lstTrack
            Select Case .SelectedItems.Count
                Case 0
                    '空行が存在するかのチェック
                    Me.SetEnabledEditButton(False)
                    Me.SetEnabledDeleteButton(False)
                    Me.SetEnabledAddButton(IsDataFull())
                    Me.SetEnabledCopyButton(False)
                Case 1
                    '単一選択のとき
                    Me.GetSelectedRowStatus(objExist, bolAllRowEdited, bolDeleted)
                    '編集ボタン
                    Dim objTrack As DataObjectV34.Device.UserAuth.CTrackInfo = Me.SelectedObject(0)

                    ' Existing tracks can be edited, deleted and copied unless they are marked
                    ' deleted; other rows only allow adding.
                    If objTrack.IsExist Then
                        SetEnabledEditButton(Not bolDeleted)
                        Me.SetEnabledDeleteButton(Not bolDeleted)
                        SetEnabledAddButton(IsDataFull())
                        Me.SetEnabledCopyButton(Not bolDeleted)
                    Else
                        Me.SetEnabledEditButton(False)
                        Me.SetEnabledDeleteButton(False)
                        Me.SetEnabledAddButton(IsDataFull())
                        Me.SetEnabledCopyButton(False)
                    End If
                Case Else
                    '複数選択の場合
                    Me.GetSelectedRowStatus(objExist, bolAllRowEdited, bolDeleted)
                    '編集ボタン
                    Me.SetEnabledEditButton(bolAllRowEdited And Not bolDeleted)
                    Me.SetEnabledDeleteButton(Not bolDeleted)
                    Me.SetEnabledAddButton(IsDataFull)
                    Me.SetEnabledCopyButton(Not bolDeleted)
            End Select

            'ペーストのチェック
            Me.SetEnabledPasteButton(IsExistCopyData(objEmpty))

            '表示項目設定は常に有効
            Me.SetEnabledSetDispItemButton(True)

            'エラーデータの場合コピーを無効化する
            If isSelectedErrorData() Then
                ' Copying is switched off whenever any selected track is in error, overriding what
                ' the selection cases set above.
                Me.SetEnabledCopyButton(False)
            End If

        End With

    End Sub


    ''' <summary>
    ''' Turns IsDataFull into an empty status: no empty slot means LimitOver, otherwise Normal.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        If IsDataFull() = False Then
            Return CParameterInfo.DataEmptyStatus.LimitOver
        Else
            Return CParameterInfo.DataEmptyStatus.Normal
        End If
    End Function

    ''' <summary>
    ''' True as soon as one selected row's track carries the OnError flag.
    ''' </summary>
    Private Function isSelectedErrorData() As Boolean

        For Each objItem As ListViewItem In lstTrack.SelectedItems
            Dim objEditFlag = Me.GetObject(GetObjectIndex(objItem)).EditFlag
            If objEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError Then
                Return True
            ElseIf objEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError Then
                Return True
            End If

        Next

        Return False

    End Function


    ''' <summary>
    ''' Paste needs something on the track clipboard and an empty status of Normal; any other status
    ''' reaches the end of the function and returns False.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' The clipboard count is kept by the owning device view, which is shared with CopyProcess.
        If m_ParameterInfo.FDeviceView.ClipBoardCountTrack = 0 Then
            Return False
        End If

        ' LimitOver means the entry count has reached its maximum, so nothing more can be pasted.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver ' 一般データ件数 ＝ 一般データMAX
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal   ' 空データまたはエントリーデータ存在
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Maps an empty status to whether pasting is possible: False for LimitOver, True for Normal,
    ''' and False for any other value.
    ''' </summary>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver  ' 一般データ件数 ＝ 一般データMAX
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal    ' 空データまたはエントリーデータ存在
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Maps an exist status to a Boolean: ExistEntryData gives True, and NoEntryData or any other
    ''' value gives False.
    ''' </summary>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean

        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData   ' エントリーデータどこにもなし
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData ' エントリーデータ存在
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Returns True when the last count found at least one empty slot; its result is passed
    ''' straight in as the enable state of the add command.
    ''' </summary>
    Private Function IsDataFull() As Boolean
        Return Me.myEmptyCount <> 0
    End Function

    ''' <summary>
    ''' Counts the selected tracks that are entries, that exist and that are deleted, then reports
    ''' whether any exists, whether all are entries and whether any is deleted.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)

        Dim intListIndex As Integer
        Dim objTrack As DataObjectV34.Device.UserAuth.CTrackInfo
        Dim intEntryCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intDeletedCount As Integer = 0

        For intListIndex = 0 To lstTrack.SelectedItems.Count - 1

            objTrack = SelectedObject(intListIndex)

            If objTrack.IsEntry Then intEntryCount += 1
            If objTrack.IsExist Then intExistCount += 1
            If objTrack.IsDeleted Then intDeletedCount += 1

        Next

        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' For example, with 3 rows selected of which 2 are entries and 1 is deleted, bolAllEdited
        ' is False and bolDeleted is True.
        If intEntryCount = lstTrack.SelectedItems.Count Then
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
    ''' Each of these setters keeps a toolbar button, its context menu item and the matching main
    ''' menu item in the same state.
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
    ''' Copy has no toolbar button here, so only the context menu and main menu items are set.
    ''' </summary>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

#End Region

#Region "   グリッド操作   "
    ''' <summary>
    ''' Keyboard selection changes go through here so the buttons follow the new selection.
    ''' </summary>
    Private Sub lstTrack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub


    Private Sub lstTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

#End Region

    '=================================================================================================
    'カウンタークリア処理
    '=================================================================================================
    Public Sub ClearCounterProcess()
        ' Clears counters for the selected tracks, or for every track when nothing is selected,
        ' through the counter clear dialog, then refreshes the affected rows.
        If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData")
            Exit Sub
        End If

        ' The settings object gets the target and the limit-on counts before the dialog opens, so
        ' the dialog can show them.
        With myResultCounterLimitSetting
            .SelectedItemCount = lstTrack.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            ' The counts are written through ByRef parameters straight into the settings object's
            ' properties.
            Me.GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        Using objDialog As New GUI.Setting.Authentication.Track.FCounterClear(m_ParameterInfo, m_DeviceInfo, Me.myResultCounterLimitSetting)
            If objDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The dialog result is applied with the target chosen before the dialog opened.
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        Dim intIndex As Integer
                        ' Row index and collection index are used interchangeably here, which
                        ' holds because the list shows every track in collection order.
                        For intIndex = 0 To lstTrack.Items.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingTrack(Me.GetObject(intIndex))
                            DispListViewItem(lstTrack.Items(intIndex))
                        Next

                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        Dim intIndex As Integer
                        For intIndex = 0 To lstTrack.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingTrack(SelectedObject(intIndex))
                            DispListViewItem(lstTrack.SelectedItems(intIndex))
                        Next
                End Select
            End If
        End Using

        SetButtonsEnabled()
        lstTrack.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo)
    End Sub

    '=================================================================================================
    '上限設定処理
    '=================================================================================================
    Public Sub CounterLimitSettingProcess()
        ' Sets counter limits through the limit dialog, using the same target selection and
        ' counting as ClearCounterProcess but applying limit settings instead of counter clears.
        If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData")
            Exit Sub
        End If

        With myResultCounterLimitSetting
            .SelectedItemCount = lstTrack.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            Me.GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        ' Each changed track's row is redrawn in place; the list is not rebuilt.
        Using objDialog As New GUI.Setting.Authentication.Track.FCounterLimit(m_ParameterInfo, m_DeviceInfo, Me.myResultCounterLimitSetting)
            If objDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        Dim intIndex As Integer
                        For intIndex = 0 To lstTrack.Items.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingTrack(Me.GetObject(intIndex))
                            DispListViewItem(lstTrack.Items(intIndex))
                        Next

                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        Dim intIndex As Integer
                        For intIndex = 0 To lstTrack.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingTrack(SelectedObject(intIndex))
                            DispListViewItem(lstTrack.SelectedItems(intIndex))
                        Next
                End Select
            End If
        End Using

        SetButtonsEnabled()
        lstTrack.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo)
    End Sub

    ''' <summary>
    ''' Resets the three limit-on counts, then counts, over either every row or the selected rows,
    ''' how many tracks have the total, colour and black-and-white limits on, and reports how many
    ''' tracks were examined.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, ByRef intTotalLimitOnCount As Integer, ByRef intColorLimitOnCount As Integer, ByRef intBwLimitOnCount As Integer, ByRef intDataCount As Integer)
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0
        With Me
            Select Case objTargetType
                Case CResultCounterLimitSetting.TargetType.AllItem
                    ' For example, with 4 tracks of which 2 have the total limit on and 1 the
                    ' colour limit, the counts are 2, 1 and 0 with a data count of 4.
                    intDataCount = .lstTrack.Items.Count
                    Dim intIndex As Integer
                    For intIndex = 0 To .lstTrack.Items.Count - 1
                        With Me.GetObject(intIndex).TrackSetting
                            If .TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                            If .ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                            If .BwPrint.IsLimitOn Then intBwLimitOnCount += 1
                        End With
                    Next

                Case CResultCounterLimitSetting.TargetType.SelectedItem
                    intDataCount = .lstTrack.SelectedItems.Count
                    Dim intIndex As Integer
                    For intIndex = 0 To .lstTrack.SelectedItems.Count - 1
                        With .SelectedObject(intIndex).TrackSetting
                            If .TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                            If .ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                            If .BwPrint.IsLimitOn Then intBwLimitOnCount += 1
                        End With
                    Next
            End Select
        End With

    End Sub


#Region "ShortCutMenu操作"
    ''' <summary>
    ''' Double-clicking a row goes through the edit button's click, so it follows the same
    ''' selection-count rules as the button.
    ''' </summary>
    Private Sub lstTrack_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
    End Sub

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

    Public Sub PasteProcess()
        ' Pastes clipboard tracks into empty slots from the first selected row onward, or appends
        ' them at the end, then validates each pasted track and restores the previous selection.
        Dim objPasteEnableData As DataObjectV34.Device.UserAuth.CTrackInfoCollection = CTrack.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, m_ParameterInfo.FDeviceView.ClipBoardPasteTrack, m_DeviceInfo, m_DeviceManagementInfo)
        Dim intArrayIndex As Integer
        Dim intObjectIndex As Integer
        Dim intSearchIndex As Integer
        Dim strID As String
        Dim objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        Dim intEmptyCount As Integer
        Dim intEntryCount As Integer
        Dim intComEntryCount As Integer
        Dim intLimitCount As Integer
        Dim intTargetCount As Integer

        '貼り付け可能なデータが存在しない
        If objPasteEnableData.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountTrack Then
            ' When some copied tracks cannot be pasted, the user chooses whether to paste the
            ' rest; No stops without changes.
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                Return
            End If
        End If

        ' Nothing is left to paste when no clipboard track can be pasted, even after a Yes.
        If objPasteEnableData.Count = 0 Then
            Return
        End If

        ' With no selection the search starts past the last row, so every pasted track is
        ' appended.
        If Me.lstTrack.SelectedItems.Count = 0 Then
            intTargetCount = lstTrack.Items.Count
        Else
            intTargetCount = lstTrack.SelectedIndices(0)
        End If

        Dim strError As String = ""
        ' The array has one more element than there are selected rows, and selected row indexes
        ' are stored from element 1; with rows 3 and 5 selected it holds 0, 3, 5 and UBound is 2.
        Dim arySelectListIndex() As Integer = New Integer(lstTrack.SelectedItems.Count) {}

        ' コピーリストの選択されているリストのインデックスを初期化
        ' 選択されてるリストが複数の場合、Resultに合わせて貼り付ける
        If lstTrack.SelectedItems.Count > 0 Then
            For intArrayIndex = 0 To lstTrack.SelectedItems.Count - 1
                ' Selected indexes are saved before the list is rebuilt, because DispListView
                ' replaces all rows.
                arySelectListIndex(intArrayIndex + 1) = lstTrack.SelectedIndices(intArrayIndex)
            Next
        End If

        ' The limit and entry counts read here decide when appending must stop.
        CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intLimitCount, intEntryCount, intEmptyCount, intComEntryCount)

        For intArrayIndex = 0 To objPasteEnableData.Count - 1

            ' The search returns a row index, which is then used as a collection index, relying on
            ' rows matching the collection order.
            intSearchIndex = SearchPasteItemByList(intTargetCount)

            With m_DeviceInfo.DeviceData.Authentication.TrackCollection
                If intSearchIndex < 0 Then

                    '空欄ないよう
                    If intEntryCount >= intLimitCount Then
                        ' Once the entry count reaches the limit, the remaining clipboard tracks
                        ' are dropped.
                        Exit For
                    End If

                    ' A copy is added so that the clipboard collection stays unchanged for later
                    ' pastes.
                    .Add(objPasteEnableData.Item(intArrayIndex).Copy)
                    intEntryCount += 1

                    intObjectIndex = .Count - 1
                    ' An appended track's ID is the new collection count as text; a collection
                    ' that held 7 tracks gets ID "8".
                    strID = CStr(m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count)
                    objEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    '空欄あり

                    intObjectIndex = intSearchIndex
                    intEntryCount += 1
                    ' When overwriting an empty slot, the slot's own ID is kept and given back to
                    ' the pasted copy below.
                    strID = .Item(intObjectIndex).TrackSetting.TrackID
                    objEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified

                    ' データを上書きする
                    .Item(intObjectIndex) = objPasteEnableData.Item(intArrayIndex).Copy

                End If

                ' The pasted copy carries its source's ID and flags, so the flag and ID chosen
                ' above are written over them here.
                With .Item(intObjectIndex)

                    .EditFlag = objEditFlag
                    .TrackSetting.TrackID = strID
                    ' A pasted track never carries a pending counter clear from its source.
                    .IsExecuteCounterClear = False

                End With

                ' validate処理を追加！追加しないと、貼り付けた後のデータは確定したデータにならない
                If CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                    .Item(intObjectIndex) _
                                    , intObjectIndex _
                                    , m_DeviceInfo.DeviceData.Authentication.TrackCollection _
                                    , strError) = False Then
                    ' エラー
                    ' マークをつけに行く
                    .Item(intObjectIndex).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                End If
            End With


            ' After an overwrite, the next search starts on the following row. After an append,
            ' the start is kept, since no empty row remains from there on.
            If intSearchIndex >= 0 Then
                intTargetCount = intSearchIndex + 1
            End If

        Next

        ' The list is rebuilt once after all pastes so rows and Tags match the changed collection.
        DispListView()

        ' DispListView has selected row 0, so the selection is cleared before the saved rows are
        ' reselected.
        lstTrack.SelectedItems.Clear()

        ' コピーしたデータを選択状態にする
        If UBound(arySelectListIndex) > 0 Then
            ' Element 0 is skipped because saved indexes start at element 1.
            For intArrayIndex = 1 To UBound(arySelectListIndex)
                lstTrack.Items(arySelectListIndex(intArrayIndex)).Selected = True
            Next
        End If

        GetDataCount()
        SetButtonsEnabled()

        lstTrack.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Returns the row index of the first row, from the given row onward, whose track does not
    ''' exist, or -1 when the start lies past the last row or no such row is found.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer

        Dim intItemIndex As Integer
        Dim intObjectIndex As Integer

        SearchPasteItemByList = -1

        ' A start equal to the row count, as used for appending, returns -1 at once.
        If intFirstListIndex > lstTrack.Items.Count - 1 Then
            Return SearchPasteItemByList
        End If

        For intItemIndex = intFirstListIndex To lstTrack.Items.Count - 1

            intObjectIndex = GetObjectIndex(lstTrack.Items(intItemIndex))

            ' A track that does not exist marks an empty slot that a paste may overwrite.
            If GetObject(intObjectIndex).IsExist = False Then
                SearchPasteItemByList = intItemIndex
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Puts copies of the selected tracks that are entries on the device view's track clipboard;
    ''' selected rows that are not entries are skipped.
    ''' </summary>
    Public Sub CopyProcess()
        Dim intListIndex As Integer
        Dim objTrack As DataObjectV34.Device.UserAuth.CTrackInfo
        Dim objCopyCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection = New DataObjectV34.Device.UserAuth.CTrackInfoCollection

        For intListIndex = 0 To lstTrack.SelectedItems.Count - 1

            ' Copies are taken so that later edits to the list do not change what is on the
            ' clipboard.
            objTrack = SelectedObject(intListIndex).Copy

            If objTrack.IsEntry Then
                objCopyCollection.Add(objTrack)
            End If

        Next

        ' The device view keeps the clipboard and its count, which IsExistCopyData and
        ' PasteProcess read.
        m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objCopyCollection)
        SetButtonsEnabled()

    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        CopyProcess()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        PasteProcess()
    End Sub

    ' 2009/02/26 Deleteした時部門IDを空白にする為に追加
    Private Sub delUserTrack(ByVal strID As String)
        ' Clears the track ID and name on every non-deleted user that refers to the given track
        ' ID, then recalculates that user's edit flag against the baseline user found by
        ' authentication number.
        Dim intUserIndex As Integer
        Dim objOriginalUserInfo As DataObjectV34.Device.UserAuth.CUserInfo

        For intUserIndex = 0 To m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1
            With m_DeviceInfo.DeviceData.Authentication.UserCollection(intUserIndex)
                ' Users already marked deleted are left untouched.
                If .IsDeleted = False Then
                    ' Users whose track name is empty are skipped even when the ID matches.
                    If .AuthUserSetting.TrackID = strID AndAlso Not .AuthUserSetting.TrackName.Equals("") Then
                        .AuthUserSetting.TrackID = ""
                        .AuthUserSetting.TrackName = ""

                        Try
                            ' Without an authentication number no baseline user can be looked up,
                            ' so the edit flag stays as it was.
                            If Not .AuthUserSetting.AuthNo.Equals("") Then
                                ' CInt throws on a non-numeric number; the Finally below only
                                ' clears the reference, so such an exception still reaches the
                                ' caller.
                                objOriginalUserInfo = m_DeviceInfo.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(.AuthUserSetting.AuthNo))
                                If objOriginalUserInfo Is Nothing = False Then objOriginalUserInfo = objOriginalUserInfo.Copy

                                ' A Registered user becomes Modified when clearing the track makes
                                ' it differ from its baseline.
                                If .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered Then
                                    If objOriginalUserInfo Is Nothing = False AndAlso _
                                     .Equals(objOriginalUserInfo) = False Then
                                        .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                    End If
                                ' A Modified user returns to Registered when clearing the track
                                ' makes it equal to its baseline again.
                                ElseIf .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified Then
                                    If objOriginalUserInfo Is Nothing = False AndAlso _
                                     .Equals(objOriginalUserInfo) = True Then
                                        .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                    End If
                                End If
                            End If
                        Finally
                            ' The baseline reference is cleared for every user, whether or not a
                            ' lookup took place.
                            objOriginalUserInfo = Nothing
                        End Try
                    End If
                End If
            End With

        Next

    End Sub
    ' 追加ここまで
#End Region


End Class
End Namespace
