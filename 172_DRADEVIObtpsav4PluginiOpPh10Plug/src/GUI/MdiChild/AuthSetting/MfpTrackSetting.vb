' Implements the view that lists a device's track entries and lets the user add, edit, delete,
' copy and paste them, and apply counter clear or counter limit changes to them. The working data
' is m_DeviceInfo.DeviceData.Authentication.TrackCollection. DeviceDataB02's collection is the
' original that each entry is compared with when its EditFlag is set to Appended, Registered,
' Modified, Deleted or OnError. Every track gets one list row whose Tag holds its collection
' index, so row index, Tag and collection index coincide, and the handlers use them
' interchangeably. After a change, the handlers recount entries with GetDataCount, refresh rows,
' recompute command state with SetButtonsEnabled and ask m_ParameterInfo to refresh its tree.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication.Track
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication.Track.Template
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40

Namespace GUI.MdiChild.AuthSetting

''' <summary>
''' Relies on m_DeviceInfo, m_ParameterInfo and m_DeviceManagementInfo from the base view, which
''' receives them through the base constructor before myInit runs.
''' </summary>
Public Class MfpTrackSetting
    Inherits AbstractMfpView
    ''' <summary>
    ''' Shows error and yes/no messages with the title taken from m_ParameterInfo.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Unit text that follows the counts in lblTrackItemCount. It is captured from the label's
    ''' designer text in myInit, before DispEntryCount first overwrites that label.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator placed between the entry count and the maximum count: a slash with one space on
    ''' each side.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Empty-slot count from the last GetDataCount call. IsDataFull, and through it the Add and
    ''' Paste commands, reads only this value, so it stays stale until GetDataCount runs again.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Entry count from the last GetDataCount call; it is also the number shown first in
    ''' lblTrackItemCount.
    ''' </summary>
    Private myEntryCount As Integer

    ''' <summary>
    ''' A single settings object reused by both counter dialogs. Its Target, SelectedItemCount and
    ''' limit-on counts are refilled before each dialog opens.
    ''' </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting

#Region "初期化"
    ''' <summary>
    ''' InitializeComponent must run before myInit, because myInit reads lblTrackItemCount's text
    ''' and attaches handlers to lstTrack.
    ''' </summary>
    Public Sub New( _
    ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
    ByVal _DeviceInfo As CDevice, _
    ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        myInit()
    End Sub
#End Region

    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        myResultCounterLimitSetting = New CResultCounterLimitSetting

        ' コントロールの表示を整える
        CFormUtility.SetControlStyle(Me, ToolTip1)

        ' リソース設定
        CFormUtility.SetResourceContext(Me, EditContextMenuTrack)

        ' Column headers must exist before DispListView builds rows on Load.
        InitListView()

        ' Read here, once, because DispEntryCount later replaces the label text with the counts;
        ' reading it afterwards would pick up a count string instead of the unit.
        myItemUnit = Space(1) & Me.lblTrackItemCount.Text
        mySpltUnit = Space(1) & "/" & Space(1)

        ' These handlers are attached here rather than with Handles. A key or mouse release can
        ' end a selection change, so button and menu state is recomputed after each one.
        AddHandler lstTrack.MouseUp, AddressOf lstTrack_MouseUp
        AddHandler lstTrack.KeyUp, AddressOf lstTrack_KeyUp
        AddHandler lstTrack.DoubleClick, AddressOf Me.lstTrack_DoubleClick
    End Sub

    Private Sub InitListView()
        ' Applies list style, context menu and icon list, then builds the headers from
        ' TrackListColumn.
        CFormUtility.SetListViewStyle(lstTrack, Me.EditContextMenuTrack, ctlIconList.Items, True)

        CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, Me.lstTrack)
    End Sub

#Region "リスト表示"
    ''' <summary>
    ''' Every track is shown. Because nothing is filtered, the running view index in DispListView
    ''' equals the collection index, which SearchPasteItemByList, the AllItem counter loops and the
    ''' selection after an add all rely on.
    ''' </summary>
    Private Function IsView(ByVal objTrackInfo As CTrackInfo) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Maps an item number to cell text. Item numbers come from TrackListColumn(i).ItemNo, not from
    ''' the column position, so hiding or reordering columns moves values without changing what each
    ''' number yields. Numbers above 10 give an empty string. For example, item 1 shows TrackInfo
    ''' when the device uses password-type tracks and TrackName otherwise.
    ''' </summary>
    Private Function GetItemData(ByVal objTrackInfo As CTrackInfo, ByVal intItemNo As Integer) As String
        With objTrackInfo
            Select Case intItemNo
                Case 0
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1
                    If m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) Then
                        Return .TrackSetting.TrackInfo
                    Else
                        Return .TrackSetting.TrackName
                    End If
                Case 2
                    Return m_ParameterInfo.GetTrackPrintEnabled(.TrackSetting)
                Case 3
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorPrint.IsPrint)
                Case 4
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.BwPrint.IsPrint)
                Case 5
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorSend.IsSend)
                Case 6
                    ' Counter columns pass the limit on/off flag, the limit and the current
                    ' counter to GetCounterLimit, which builds the cell text.
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.TotalPrint.IsLimitOn, .TrackSetting.TotalPrint.Limit, .TrackCounter.TotalCounter(False))
                Case 7
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.ColorPrint.IsLimitOn, .TrackSetting.ColorPrint.Limit, .TrackCounter.ColorCounter(New DataObjectV40.Device.UserAuth.Parameter.CUserAndTrack))
                Case 8
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.BwPrint.IsLimitOn, .TrackSetting.BwPrint.Limit, .TrackCounter.BwCounter(New DataObjectV40.Device.UserAuth.Parameter.CUserAndTrack))
                Case 9
                    Return .TrackSetting.TrackPassword
                Case 10
                    Return m_ParameterInfo.GetBoxLimit(.TrackSetting.BoxNumberLimit.IsLimitOn, .TrackSetting.BoxNumberLimit.Limit)
                Case Else
                    Return ""
            End Select
        End With
    End Function

    ''' <summary>
    ''' Rebuilds all rows from the collection. Cell 0 is always item 0, the status text. Further
    ''' cells are added only for visible columns from position 1 on, so each row has one cell plus
    ''' one per visible column, which DispListViewItem later assumes.
    ''' </summary>
    Public Sub DispListView()
        Dim intIndex As Integer
        Dim intViewIndex As Integer = 0

        Me.Cursor = Cursors.WaitCursor

        With Me.lstTrack
            ' BeginUpdate and EndUpdate suspend repainting while every row is recreated.
            .BeginUpdate()

            .Items.Clear()
            ' With no sorter, rows stay in the order they are added, matching collection order,
            ' which the Tag index and row-based lookups depend on.
            .ListViewItemSorter = Nothing

            For Each objInfo As CTrackInfo In m_DeviceInfo.DeviceData.Authentication.TrackCollection
                If Me.IsView(objInfo) Then
                    ' The row icon comes from the track's state through
                    ' UCtlIconListAuth.GetImageIndex.
                    With .Items.Add(Me.GetItemData(objInfo, 0), iOpPh10Plugin.GUI.Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objInfo))
                        For intIndex = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                            If m_ParameterInfo.TrackListColumn(intIndex).ColumnVisible Then
                                .SubItems.Add(Me.GetItemData(objInfo, m_ParameterInfo.TrackListColumn(intIndex).ItemNo))
                            End If
                        Next
                        ' Tag holds the collection index, and GetObjectIndex reads it back for
                        ' every later lookup.
                        .Tag = intViewIndex
                    End With
                    intViewIndex += 1
                End If
            Next
            .EndUpdate()
            ' After Clear nothing is selected, so whenever rows exist the first row ends up
            ' selected.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With

        ' SetButtonsEnabled reads myEmptyCount from the previous GetDataCount, which runs only
        ' after it here; Load and the add handler call GetDataCount before DispListView.
        Me.SetButtonsEnabled()
        Me.GetDataCount()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes one existing row in place from the track its Tag points to. It writes cell 0 and
    ''' then one cell per visible column, so the row must have been built by DispListView with the
    ''' current column settings; a row with fewer cells makes SubItems.Item throw.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objInfo As CTrackInfo = Me.GetObject(Me.GetObjectIndex(objListViewItem))
        With objListViewItem
            .ImageIndex = iOpPh10Plugin.GUI.Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objInfo)
            With .SubItems
                Dim intSubItemNo As Integer = 0
                .Item(intSubItemNo).Text = Me.GetItemData(objInfo, 0)
                For i As Integer = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                    If m_ParameterInfo.TrackListColumn(i).ColumnVisible Then
                        ' The cell counter advances only for visible columns, matching the order
                        ' in which DispListView added them.
                        intSubItemNo += 1
                        .Item(intSubItemNo).Text = Me.GetItemData(objInfo, m_ParameterInfo.TrackListColumn(i).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Refreshes text and icons of all rows without rebuilding them, so the selection and the Tags
    ''' are kept. It is used after edits and deletions, once the row set already matches the
    ''' collection.
    ''' </summary>
    Private Sub UpDateListView()
        For Each itm As ListViewItem In Me.lstTrack.Items
            Me.DispListViewItem(itm)
        Next
    End Sub

#End Region

#Region "画面表示時処理"
    Private Sub MfpTrackSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>
    ''' Counts first so that the count label and myEmptyCount are set, then builds the rows.
    ''' </summary>
    Private Sub MfpTrackSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.GetDataCount()
        Me.DispListView()
    End Sub
#End Region

    ''' <summary>
    ''' Opens the column settings dialog. On OK the new column set replaces TrackListColumn, headers
    ''' and widths are rebuilt and all rows are recreated, because existing rows only have cells for
    ''' the old visible columns. Any exception is shown in a message box instead of propagating.
    ''' </summary>
    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        Using Dialog As New FListColumnSetting(m_ParameterInfo.TrackListColumn, m_ParameterInfo.HelpFolderPath)
            Try
                With Dialog
                    If .ShowDialog = DialogResult.OK Then
                        m_ParameterInfo.TrackListColumn = .ListColumnCollection
                        CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, Me.lstTrack)
                        CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, Me.lstTrack)
                        Me.DispListView()
                        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
                    End If
                End With
            Catch ex As Exception
                myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
            End Try
        End Using
    End Sub


#Region "コマンドボタンクリック処理"
#Region "追加ボタンをクリック"

    ''' <summary>
    ''' Creates a track from a template: the default template when auto-apply is on, otherwise the
    ''' one picked in FList. Cancelling FList leaves objInfo Nothing and nothing is added. The
    ''' converted track is edited in FEdit and appended only when that dialog returns OK.
    ''' </summary>
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click

        Dim objInfo As CTrackInfo = Nothing

        Dim objTemplate As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate
        If objTemplate.TrackTemplateAutoApply Then
            ' ConvertItem turns the template's track data into a CTrackInfo through the V20toV40
            ' converter.
            objInfo = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40.UserAuth.CTrack.ConvertItem(objTemplate.TrackTemplateList(objTemplate.TrackTemplateList.DefaultIndex).Template, Nothing)
        Else
            Using Dialog As New FList(m_ParameterInfo, m_DeviceInfo, True)
                With Dialog
                    If .ShowDialog() = DialogResult.OK Then
                        objInfo = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40.UserAuth.CTrack.ConvertItem(.SelectedTemplate.Template, Nothing)
                    End If
                End With
            End Using
        End If

        If Not (objInfo Is Nothing) Then
            Using Dialog As New FEdit(m_ParameterInfo, m_DeviceInfo, True)
                '表示をRAMの値にする
                objInfo.IsDisplayValue = False
                ' Set before the two copies below are taken, so both dialog copies carry Modified
                ' and IsDisplayValue False.
                objInfo.EditFlag = EEditFlag.Modified

                With Dialog
                    ' The new track will sit after the last row, so its list index is the current
                    ' row count; with 4 rows it is 4.
                    .ListIndex = Me.lstTrack.Items.Count

                    '編集用アドレスグループ作成（ユーザー追加）
                    .EditTrackInfo = objInfo.Copy
                    ' A separate copy from EditTrackInfo, so edits in the dialog do not change the
                    ' original it is compared with.
                    .OriginalTrackInfo = objInfo.Copy
                    ' A new track starts with a box count of zero.
                    .TrackBoxCount = 0

                    If .ShowDialog() = DialogResult.OK Then
                        With .EditTrackInfo
                            ' Only the dialog's edited copy is added to the collection; objInfo
                            ' itself is discarded.
                            .EditFlag = EEditFlag.Appended
                            .IsDisplayValue = True
                        End With
                        m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)
                        ' The new item is appended, so it is the last row after the rebuild.
                        ' Rebuilding selected row 0, which is why the selection is cleared first.
                        Me.GetDataCount()
                        Me.DispListView()
                        Me.ClearSelectedRow()
                        Me.lstTrack.Items(Me.lstTrack.Items.Count - 1).Selected = True
                        Me.SetButtonsEnabled()
                        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    End If
                End With
            End Using
        End If

        ' Focus returns to the list whether or not a track was added.
        lstTrack.Focus()
    End Sub

    ''' <summary>
    ''' Deselects every selected row, so that selecting the new last row leaves it as the only
    ''' selection.
    ''' </summary>
    Private Sub ClearSelectedRow()
        For Each itm As ListViewItem In lstTrack.SelectedItems
            itm.Selected = False
        Next
    End Sub
#End Region

#Region "編集ボタンをクリック"
    ''' <summary>
    ''' Routes by selection count: zero shows an error, one goes to SingleEdit and more go to
    ''' MultiEdit. Double-click and the context menu reach here through PerformClick.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Select Case lstTrack.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Case 1
                '単一項目編集
                SingleEdit()
            Case Else
                '複数項目編集
                MultiEdit()
        End Select
    End Sub

    ''' <summary>
    ''' Edits several tracks at once. GetList builds one merged track and fills objEditState, FEdit
    ''' edits it against a default-valued original, and on OK SetList writes the result back to
    ''' every selected track. ListIndex is -1 and TrackBoxCount is 0 here, and FEdit gets False
    ''' where add and single edit pass True.
    ''' </summary>
    Private Sub MultiEdit()

        Dim objEditState As New CTrackEditState
        '編集項目、非編集項目
        Dim objEdit As CTrackInfo = GetList(objEditState)
        ' The comparison original is a default track, not the stored original of any selected
        ' track.
        Dim objOrg As New CTrackInfo
        objOrg.SetDefault()

        Using Dialog As New FEdit(m_ParameterInfo, m_DeviceInfo, False)
            With Dialog
                .ListIndex = -1
                .EditState = objEditState
                .EditTrackInfo = objEdit
                .OriginalTrackInfo = objOrg
                .TrackBoxCount = 0

                If .ShowDialog = DialogResult.OK Then
                    SetList(.EditTrackInfo, objEditState)
                    ' Rows are refreshed in place after SetList has already reset each track's
                    ' EditFlag. GetDataCount is not called on this path, so the counts stay as
                    ' they were.
                    Me.UpDateListView()
                    lstTrack.Focus()
                    Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Writes the multi-edit result into each selected track and re-derives its EditFlag. The Move
    ''' calls mirror the Compare calls in GetList, one state member per field, each given the edited
    ''' value and the target track's value. Flag order: a validation failure gives OnError;
    ''' otherwise a track past the original collection is Appended, one equal to its original is
    ''' Registered, and any other is Modified. With 5 originals, index 5 gives 6 &gt; 5, so the
    ''' track is Appended.
    ''' </summary>
    Private Sub SetList(ByVal objEdit As CTrackInfo, ByVal objEditState As CTrackEditState)
        Dim intItemNo As String = ""
        For i As Integer = 0 To lstTrack.SelectedItems.Count - 1
            ' Selections are handled in SelectedItems order, and each maps back to its collection
            ' index through its Tag.
            Dim intIndex As Integer = Me.SelectedObjectIndex(i)
            Dim obj As CTrackInfo = GetObject(intIndex)
            '各値を置き換え
            With objEditState
                .PasswordText.Move(objEdit.TrackSetting.TrackPassword, obj.TrackSetting.TrackPassword)
                .TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, obj.TrackSetting.TrackInfo)
                .ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, obj.TrackSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, obj.TrackSetting.BwPrint.IsPrint)
                .ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, obj.TrackSetting.ColorSend.IsSend)

                .LimitSetting.Move(objEdit.TrackSetting, obj.TrackSetting, objEdit.IsExecuteCounterClear, obj.IsExecuteCounterClear)

                .BoxLimitSetting.Move(objEdit.TrackSetting, obj.TrackSetting)
            End With
            ' Each track is validated at its own index against the whole working collection before
            ' its flag is chosen.
            If Not CTrack.Validator( _
                m_DeviceInfo.DeviceData.Authentication.AuthSetting, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                obj, intIndex, _
                Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection, intItemNo) Then

                obj.EditFlag = EEditFlag.OnError
            ElseIf (intIndex + 1) > Me.GetOriginalCollection.Count Then
                obj.EditFlag = EEditFlag.Appended
            ElseIf obj.Equals(Me.GetOriginalInfo(intIndex)) Then
                obj.EditFlag = EEditFlag.Registered
            Else
                obj.EditFlag = EEditFlag.Modified
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds the track shown in the multi-edit dialog. It starts from a copy of the first selected
    ''' track. For every other selected track, each editable field is passed together with the
    ''' copy's value to the matching Compare in objEditState. TrackName on the copy is overwritten
    ''' with a fixed value before the loop.
    ''' </summary>
    Private Function GetList(ByVal objEditState As CTrackEditState) As CTrackInfo

        ' SelectedObjectIndex(0) is the first selected row in list order.
        Dim objEdit As CTrackInfo = Me.GetObject(Me.SelectedObjectIndex(0)).Copy

        objEdit.TrackSetting.TrackName = "T"

        For i As Integer = 1 To lstTrack.SelectedItems.Count - 1
            Dim obj As CTrackInfo = Me.GetObject(Me.SelectedObjectIndex(i))
            '各値を取得
            With objEditState
                .PasswordText.Compare(objEdit.TrackSetting.TrackPassword, obj.TrackSetting.TrackPassword)
                .TrackInfoText.Compare(objEdit.TrackSetting.TrackInfo, obj.TrackSetting.TrackInfo)
                .ColorEnabledCheck.Compare(objEdit.TrackSetting.ColorPrint.IsPrint, obj.TrackSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Compare(objEdit.TrackSetting.BwPrint.IsPrint, obj.TrackSetting.BwPrint.IsPrint)
                .ColorSendEnabledCheck.Compare(objEdit.TrackSetting.ColorSend.IsSend, obj.TrackSetting.ColorSend.IsSend)

                .LimitSetting.Compare(objEdit.TrackSetting, obj.TrackSetting, objEdit.IsExecuteCounterClear, obj.IsExecuteCounterClear)

                .BoxLimitSetting.Compare(objEdit.TrackSetting, obj.TrackSetting)

            End With

        Next

        Return objEdit

    End Function

    ''' <summary>
    ''' DeviceDataB02 holds the unedited collection that EditFlag comparisons and deletion decisions
    ''' use.
    ''' </summary>
    Private Function GetOriginalCollection() As CTrackInfoCollection
        Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection
    End Function

    ''' <summary>
    ''' Returns Nothing when the index lies past the original collection, that is, for a track
    ''' appended in this session; with 3 originals, index 3 gives Nothing. Callers rely on that
    ''' Nothing to tell new tracks from stored ones.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CTrackInfo
        If intIndex > Me.GetOriginalCollection.Count - 1 Then
            Return Nothing
        End If

        Return Me.GetOriginalCollection.Item(intIndex)
    End Function

    ''' <summary>
    ''' Edits the one selected track in FEdit on a copy; the collection entry is replaced only on
    ''' OK.
    ''' </summary>
    Private Sub SingleEdit()
        '単一項目修正
        Using Dialog As New FEdit(m_ParameterInfo, m_DeviceInfo, True)
            Dim intIndex As Integer = Me.SelectedObjectIndex(0)
            With Dialog
                .ListIndex = intIndex
                .EditTrackInfo = Me.GetObject(intIndex).Copy
                Dim objOrg As CTrackInfo
                ' Tracks in error, and tracks appended in this session, are compared with a
                ' default track instead of a stored original.
                If Me.GetObject(intIndex).IsError Then
                    objOrg = New CTrackInfo
                    objOrg.SetDefault()
                ElseIf Me.GetObject(intIndex).EditFlag = EEditFlag.Appended Then
                    objOrg = New CTrackInfo
                    objOrg.SetDefault()
                Else
                    ' Any other track is compared with a copy of the stored original at the same
                    ' index.
                    objOrg = Me.GetOriginalInfo(intIndex).Copy
                End If
                .OriginalTrackInfo = objOrg
                ' The box count comes from the original's TrackID looked up in the unedited user
                ' box list.
                .TrackBoxCount = CTrack.GetTrackBoxCount(objOrg.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList)
                If .ShowDialog = DialogResult.OK Then
                    '削除なし変更判定
                    If intIndex + 1 > Me.GetOriginalCollection.Count Then
                        .EditTrackInfo.EditFlag = EEditFlag.Appended
                    ElseIf .EditTrackInfo.Equals(Me.GetOriginalInfo(intIndex)) Then
                        .EditTrackInfo.EditFlag = EEditFlag.Registered
                    Else
                        .EditTrackInfo.EditFlag = EEditFlag.Modified
                    End If

                    ' Replaces the collection entry through the GetObject property setter.
                    Me.GetObject(intIndex) = .EditTrackInfo

                    With m_DeviceInfo.DeviceData
                        ' Every track is revalidated against the working and original collections
                        ' after the replacement, not only the edited one.
                        CTrack.AllValidator(.Authentication.AuthSetting, _
                                            .DeviceAdminSetting.PermanentSetting.Security, _
                                            .Authentication.TrackCollection, _
                                            m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
                    End With

                    Me.GetDataCount()
                    Me.UpDateListView()
                End If
            End With

            ' Button state and the tree are refreshed even when the dialog is cancelled.
            Me.SetButtonsEnabled()
            Dialog.Dispose()
        End Using

        lstTrack.Focus()
        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub


#End Region
#End Region
#Region "件数表示"
    ''' <summary>
    ''' Asks CTrack.DataCount for four values: the count shown as the denominator, the entry count,
    ''' the empty count and the invisible count. It keeps the entry and empty counts in fields for
    ''' the button logic, updates the label and returns the entry count.
    ''' </summary>
    Private Function GetDataCount() As Integer
        Dim intMaxCount As Integer
        Dim intInvisibleCount As Integer

        CTrack.DataCount(Me.m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intInvisibleCount)

        Me.DispEntryCount(myEntryCount, intMaxCount)

        Return myEntryCount
    End Function

    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
        ' For 12 entries and a maximum of 100, the label reads 12 / 100 followed by a space and
        ' the unit text.
        Me.lblTrackItemCount.Text = intEntryCount.ToString & mySpltUnit & intMaxCount.ToString & myItemUnit
    End Sub
#End Region

    ''' <summary>
    ''' Deletes the selected tracks after confirmation. Selections are walked from last to first, so
    ''' removing a row does not shift the positions of selections not yet handled. A track with no
    ''' stored original is removed from both the collection and the list; a stored one stays and is
    ''' flagged Deleted. Users referring to the track's ID are cleared by delUserTrack when the
    ''' device shows track settings for users.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            For i As Integer = lstTrack.SelectedItems.Count - 1 To 0 Step -1
                Dim objEdit As CTrackInfo = Me.SelectedObject(i)
                ' Nothing here means the track was appended in this session.
                Dim objOrg As CTrackInfo = Me.GetOriginalInfo(Me.SelectedObjectIndex(i))

                Dim strCurID As String
                With objEdit
                    strCurID = .TrackSetting.TrackID
                    If objOrg Is Nothing Then
                        m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objEdit)
                        ' SelectedIndices(i) gives the list row of the same selection, so that row
                        ' can be deselected and then removed.
                        Dim j As Integer = lstTrack.SelectedIndices(i)
                        lstTrack.Items(j).Selected = False
                        lstTrack.Items(j).Remove()
                    Else
                        .EditFlag = EEditFlag.Deleted
                        .TrackSetting.TrackID = strCurID
                    End If
                    If CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                        delUserTrack(strCurID)
                    End If
                End With
            Next
            '表示順文字列再設定
            With m_DeviceInfo.DeviceData.Authentication
                ' Removing tracks shifts later collection indices, so every row's Tag is rewritten
                ' to its position; this assumes row i still shows collection item i.
                ' GetObjectIndex converts the string Tag back to Integer.
                If .TrackCollection.Count > 0 Then
                    For i As Integer = 0 To .TrackCollection.Count - 1
                        lstTrack.Items(i).Tag = i.ToString
                    Next
                End If
            End With

            With m_DeviceInfo.DeviceData
                ' Revalidates all tracks after the deletions, before counting and refreshing.
                CTrack.AllValidator(.Authentication.AuthSetting, _
                                    .DeviceAdminSetting.PermanentSetting.Security, _
                                    .Authentication.TrackCollection, _
                                    m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
            End With

            Me.GetDataCount()
            Me.UpDateListView()
            Me.SetButtonsEnabled()
            lstTrack.Focus()
            Me.m_ParameterInfo.UpdateListViewByDeleteTrackAuth()
            Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub

#Region "リストアイテムオブジェクト操作処理"
    ''' <summary>
    ''' Reads and replaces entries of the working collection by collection index; SingleEdit uses
    ''' the setter to store an edited track.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CTrackInfo
        Get
            Return Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection.Item(intObjectIndex)
        End Get
        Set(ByVal value As CTrackInfo)
            Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection.Item(intObjectIndex) = value
        End Set
    End Property
    ''' <summary>
    ''' Reads the collection index from a row's Tag. CType accepts both the Integer set by
    ''' DispListView and the numeric string set after deletion.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CType(intListViewItem.Tag, Integer)
    End Function
    ''' <summary>
    ''' Returns Nothing when the list is empty or no row is selected.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CTrackInfo
        Dim intObjectIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        End If

        Return Me.GetObject(intObjectIndex)
    End Function

    ''' <summary>
    ''' Returns -1 for an empty list or an empty selection, otherwise the Tag of the selection at
    ''' the given position. A position at or beyond the selection count is not checked, so
    ''' SelectedItems throws for it.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If Me.lstTrack.Items.Count = 0 Then
            Return -1
        End If
        If Me.lstTrack.SelectedItems.Count = 0 Then
            Return -1
        End If
        Return Me.GetObjectIndex(Me.lstTrack.SelectedItems(intSelectedIndex))
    End Function

#End Region

#Region "ボタン入力制御"
    ''' <summary>
    ''' Recomputes which commands are enabled from the selection and from the counts of the last
    ''' GetDataCount. Add is enabled only while an empty slot remains, whatever the selection. With
    ''' one selection, edit, delete and copy need the track to exist and not be deleted. With
    ''' several, edit also needs every selected track to be an entry, and any deleted track disables
    ''' edit, delete and copy. Copy is finally turned off when any selected track is in error.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        '上部行状態取得
        Dim blnEmptyData As CParameterInfo.DataEmptyStatus = GetEmptyUnder()

        '選択行状態取得
        Dim blnExistData As CParameterInfo.DataExistStatus
        Dim blnAllEdit As Boolean
        Dim blnDeleted As Boolean

        Select Case lstTrack.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledAddButton(IsDataFull())
                SetEnabledCopyButton(False)
            Case 1
                GetSelectedRowStatus(blnExistData, blnAllEdit, blnDeleted)
                Dim objInfo As CTrackInfo = Me.SelectedObject(0)
                If objInfo.IsExist Then
                    SetEnabledEditButton(Not blnDeleted)
                    SetEnabledDeleteButton(Not blnDeleted)
                    SetEnabledAddButton(IsDataFull())
                    SetEnabledCopyButton(Not blnDeleted)
                Else
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(IsDataFull())
                    SetEnabledCopyButton(False)
                End If
            Case Else
                GetSelectedRowStatus(blnExistData, blnAllEdit, blnDeleted)
                SetEnabledEditButton(blnAllEdit And Not blnDeleted)
                SetEnabledDeleteButton(Not blnDeleted)
                SetEnabledAddButton(IsDataFull())
                SetEnabledCopyButton(Not blnDeleted)
        End Select
        ' Paste needs tracks on the clipboard and at least one free slot.
        SetEnabledPasteButton(IsExistCopyData(blnEmptyData))

        '表示項目設定ボタンはいつもOK
        Me.SetEnabledSetDispItemButton(True)

        If isSelectedErrorData() Then
            SetEnabledCopyButton(False)
        End If
    End Sub

    ''' <summary>
    ''' Returns LimitOver when no empty slot remains and Normal otherwise.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        If Not IsDataFull() Then
            Return CParameterInfo.DataEmptyStatus.LimitOver
        End If
        Return CParameterInfo.DataEmptyStatus.Normal
    End Function
    ''' <summary>
    ''' Returns True as soon as any selected track carries OnError.
    ''' </summary>
    Private Function isSelectedErrorData() As Boolean
        For Each itm As ListViewItem In lstTrack.SelectedItems
            Select Case Me.GetObject(Me.GetObjectIndex(itm)).EditFlag
                Case EEditFlag.OnError, EEditFlag.OnError
                    Return True
            End Select
        Next
        Return False
    End Function

#Region "Property"
    ''' <summary>
    ''' Returns False when the clipboard holds no tracks or the list is full. A status other than
    ''' the two handled falls off the end and yields the Boolean default, False.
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
    ''' Maps LimitOver to False and Normal to True; any other value returns the Boolean default,
    ''' False.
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
    ''' Maps NoEntryData to False and ExistEntryData to True; any other value returns False.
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
    ''' Returns True while myEmptyCount is non-zero, that is while a slot is free, and False when it
    ''' is 0; Add is enabled on True.
    ''' </summary>
    Private Function IsDataFull() As Boolean
        If myEmptyCount = 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Counts the selected tracks that are entries, that exist and that are deleted. With 3
    ''' selected tracks that all exist, 2 of them entries and 1 deleted, the outputs are
    ''' ExistEntryData, bolAllEdited False and bolDeleted True. NoEntryData results only when none
    ''' of them exists.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        Dim intCountEntry As Integer = 0
        Dim intCountExist As Integer = 0
        Dim intCountDeleted As Integer = 0

        For i As Integer = 0 To lstTrack.SelectedItems.Count - 1
            With SelectedObject(i)
                If .IsEntry Then intCountEntry += 1
                If .IsExist Then intCountExist += 1
                If .IsDeleted Then intCountDeleted += 1
            End With
        Next

        If intCountExist = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        If intCountEntry = lstTrack.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        If intCountDeleted > 0 Then
            bolDeleted = True
        Else
            bolDeleted = False
        End If
    End Sub
#End Region

#Region "Enabled設定処理"
    ''' <summary>
    ''' Each setter keeps three controls in step: the button on this view, the context menu item and
    ''' the matching menu item of the main device window.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = blnEnabled
        Me.ctmRemove.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub
    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        Me.btnAdd_AcsD.Enabled = blnEnabled
        Me.ctmAppend.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        Me.btnListColumnSetting_AcsD.Enabled = blnEnabled
        Me.ctmListColumnSetting.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Copy and paste have no button on this view, only the context menu item and the main menu
    ''' item.
    ''' </summary>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        Me.ctmCopy.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        Me.ctmPaste.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub
#End Region

    Private Sub lstTrack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.SetButtonsEnabled()
    End Sub

#End Region
#Region "カウンタ操作"
    ''' <summary>
    ''' Clears counters for the selected tracks, or for all tracks when nothing is selected. The
    ''' shared settings object is filled with the target and the limit-on counts before
    ''' FCounterClear opens. On OK each target track is updated by UpdateCounterClearSettingTrack
    ''' and its row is redrawn. With 3 of 10 rows selected, the target is SelectedItem and DataCount
    ''' is 3.
    ''' </summary>
    Public Sub ClearCounterProcess()
        ' An empty collection stops here, before any dialog opens.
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
            Me.GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        Using Dialog As New FCounterClear(m_ParameterInfo, Me.m_DeviceInfo, myResultCounterLimitSetting)
            With Dialog
                If .ShowDialog = DialogResult.OK Then
                    Select Case myResultCounterLimitSetting.Target
                        Case CResultCounterLimitSetting.TargetType.AllItem
                            ' Row i and collection item i are used together, which holds because
                            ' every track has a row in collection order.
                            For i As Integer = 0 To lstTrack.Items.Count - 1
                                myResultCounterLimitSetting.UpdateCounterClearSettingTrack(GetObject(i))
                                Me.DispListViewItem(Me.lstTrack.Items(i))
                            Next
                        Case CResultCounterLimitSetting.TargetType.SelectedItem
                            For i As Integer = 0 To lstTrack.SelectedItems.Count - 1
                                ' SelectedObject(i) and SelectedItems(i) refer to the same
                                ' selection, so the data and the row stay in step.
                                myResultCounterLimitSetting.UpdateCounterClearSettingTrack(Me.SelectedObject(i))
                                Me.DispListViewItem(Me.lstTrack.SelectedItems(i))
                            Next
                    End Select
                End If
            End With
        End Using

        Me.SetButtonsEnabled()

        lstTrack.Focus()
        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Same flow as ClearCounterProcess, except that FCounterLimit edits the limits and
    ''' UpdateLimitSettingTrack applies them.
    ''' </summary>
    Public Sub CounterLimitSettingProcess()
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
            Me.GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        Using Dialog As New FCounterLimit(m_ParameterInfo, Me.m_DeviceInfo, myResultCounterLimitSetting)
            With Dialog
                If .ShowDialog = DialogResult.OK Then
                    Select Case myResultCounterLimitSetting.Target
                        Case CResultCounterLimitSetting.TargetType.AllItem
                            For i As Integer = 0 To lstTrack.Items.Count - 1
                                myResultCounterLimitSetting.UpdateLimitSettingTrack(GetObject(i))
                                Me.DispListViewItem(Me.lstTrack.Items(i))
                            Next
                        Case CResultCounterLimitSetting.TargetType.SelectedItem
                            For i As Integer = 0 To lstTrack.SelectedItems.Count - 1
                                myResultCounterLimitSetting.UpdateLimitSettingTrack(Me.SelectedObject(i))
                                Me.DispListViewItem(Me.lstTrack.SelectedItems(i))
                            Next
                    End Select
                End If
            End With
        End Using

        Me.SetButtonsEnabled()

        lstTrack.Focus()
        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Counts how many target tracks have the total, color and Bw limits switched on, and how many
    ''' tracks are targeted. The three limit counts start at zero; intDataCount is set only for the
    ''' two handled targets.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, ByRef intTotalLimitOnCount As Integer, ByRef intColorLimitOnCount As Integer, ByRef intBwLimitOnCount As Integer, ByRef intDataCount As Integer)
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0
        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = Me.lstTrack.Items.Count

                For i As Integer = 0 To lstTrack.Items.Count - 1
                    With GetObject(i).TrackSetting
                        If .TotalPrint.IsLimitOn = True Then
                            intTotalLimitOnCount = intTotalLimitOnCount + 1
                        End If
                        If .ColorPrint.IsLimitOn = True Then
                            intColorLimitOnCount = intColorLimitOnCount + 1
                        End If
                        If .BwPrint.IsLimitOn = True Then
                            intBwLimitOnCount = intBwLimitOnCount + 1
                        End If
                    End With
                Next

            Case CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = Me.lstTrack.SelectedItems.Count

                For i As Integer = 0 To lstTrack.SelectedItems.Count - 1
                    With SelectedObject(i).TrackSetting
                        If .TotalPrint.IsLimitOn = True Then
                            intTotalLimitOnCount = intTotalLimitOnCount + 1
                        End If
                        If .ColorPrint.IsLimitOn = True Then
                            intColorLimitOnCount = intColorLimitOnCount + 1
                        End If
                        If .BwPrint.IsLimitOn = True Then
                            intBwLimitOnCount = intBwLimitOnCount + 1
                        End If
                    End With
                Next

        End Select

    End Sub
#End Region

#Region "カラムタイトルを右クリック時の処理"
    ''' <summary>
    ''' Double-click and the context menu items reuse the button handlers through PerformClick,
    ''' which raises Click only while the button is enabled, so the state set in SetButtonsEnabled
    ''' also governs these routes.
    ''' </summary>
    Private Sub lstTrack_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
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
#Region "追加＆貼り付け"
    ''' <summary>
    ''' Pastes clipboard tracks starting at the first selected row, or at the end when nothing is
    ''' selected. Each pasted track fills the next row whose track does not exist, keeping that
    ''' slot's TrackID and flagging it Modified. When no such slot remains, the track is appended
    ''' with a new ID and flagged Appended, until the entry count reaches the limit. Each pasted
    ''' track is validated on its own; then the list is rebuilt and the old selection restored.
    ''' </summary>
    Public Sub PasteProcess()
        Dim objCollection As CTrackInfoCollection = Nothing
        Dim i As Integer
        Dim intFirstIndex As Integer
        Dim intSelectedItems() As Integer
        Dim intPastedCount As Integer
        Dim intEmptyCount As Integer
        Dim intEntryCount As Integer
        Dim intInvisibleCount As Integer

        Dim intSearchedIndex As Integer
        Dim intPasteObjectIndex As Integer
        Dim strPasteID As String
        Dim editFlag As EEditFlag

        ' GetPasteEnableData returns only the clipboard tracks usable for this device; when it
        ' drops some, the user decides whether to paste the rest.
        objCollection = CTrack.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, _
                                  m_ParameterInfo.FDeviceView.ClipBoardPasteTrack, m_DeviceInfo, m_DeviceManagementInfo)
        'エラーは貼り付ける
        If objCollection.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountTrack Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                Exit Sub
            End If
        End If
        ' Nothing usable means nothing is pasted, even after a Yes.
        If objCollection.Count = 0 Then
            Exit Sub
        End If

        If lstTrack.SelectedItems.Count = 0 Then
            ' With the row count as the start, the search finds no slot, so every track is
            ' appended.
            intFirstIndex = lstTrack.Items.Count
        Else
            intFirstIndex = lstTrack.SelectedIndices(0)
        End If

        Dim strMessage As String = ""
        ' Element 0 is left unused, and elements 1 to n hold the selected row indices for
        ' reselection after DispListView. With rows 2 and 5 selected the array is {0, 2, 5} and
        ' UBound is 2; with none selected UBound is 0 and nothing is reselected.
        ReDim intSelectedItems(lstTrack.SelectedItems.Count)

        If lstTrack.SelectedItems.Count > 0 Then
            For intPasteIndex As Integer = 0 To lstTrack.SelectedItems.Count - 1
                intSelectedItems(intPasteIndex + 1) = lstTrack.SelectedIndices(intPasteIndex)
            Next
        End If

        ' intPastedCount receives the value GetDataCount shows as the maximum, and intEntryCount
        ' the current entries; the append branch stops once they meet.
        CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intPastedCount, intEntryCount, intEmptyCount, intInvisibleCount)

        '貼り付け処理

        For intPasteIndex As Integer = 0 To objCollection.Count - 1

            '貼り付ける位置を検索（貼り付け先の空いているindexを検索）
            intSearchedIndex = Me.SearchPasteItemByList(intFirstIndex)
            ' The list is not rebuilt until the loop ends, so searches see only rows that existed
            ' before the paste, and slots already filled now report IsExist and are skipped. After
            ' an append intSearchedIndex is -1 and the start is kept, so no earlier row is searched.
            With m_DeviceInfo.DeviceData.Authentication.TrackCollection
                If intSearchedIndex < 0 Then
                    If intEntryCount >= intPastedCount Then
                        '登録数が最大数と等しい場合は中止
                        Exit For
                    End If

                    'ADDする場合
                    .Add(objCollection(intPasteIndex).Copy)

                    intEntryCount += 1
                    intPasteObjectIndex = .Count - 1
                    ' The new ID is the collection count after the add, as text; adding to 7
                    ' tracks gives 8.
                    strPasteID = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count.ToString
                    editFlag = EEditFlag.Appended
                Else
                    'UPDATEの場合
                    intPasteObjectIndex = intSearchedIndex
                    ' An overwritten slot keeps its own TrackID, read before the entry is
                    ' replaced.
                    strPasteID = .Item(intPasteObjectIndex).TrackSetting.TrackID
                    editFlag = EEditFlag.Modified

                    '上書き
                    .Item(intPasteObjectIndex) = objCollection(intPasteIndex).Copy
                End If

                '変更荷判定
                With .Item(intPasteObjectIndex)
                    .EditFlag = editFlag
                    .TrackSetting.TrackID = strPasteID
                    ' A pasted track never carries a pending counter clear.
                    .IsExecuteCounterClear = False
                End With

                ' Each pasted track is validated alone at its index against the working
                ' collection; no AllValidator pass follows the paste.
                If Not CTrack.Validator( _
                    m_DeviceInfo.DeviceData.Authentication.AuthSetting, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                    .Item(intPasteObjectIndex), intPasteObjectIndex, _
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection, strMessage) Then
                    .Item(intPasteObjectIndex).EditFlag = EEditFlag.OnError
                End If
            End With

            '捜索対象開始位置を変更
            If intSearchedIndex >= 0 Then intFirstIndex = intSearchedIndex + 1
            '置換（UPDATE）／挿入（ADD）を実施
        Next
        ' The rebuild adds rows for appended tracks and selects row 0, so the selection is then
        ' cleared and reapplied from intSelectedItems.
        Me.DispListView()

        '選択項目再表示
        lstTrack.SelectedItems.Clear()
        If UBound(intSelectedItems) > 0 Then
            For i = 1 To UBound(intSelectedItems)
                lstTrack.Items(intSelectedItems(i)).Selected = True
            Next
        End If
        Me.GetDataCount()

        Me.SetButtonsEnabled()
        lstTrack.Focus()
        Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Returns the first row at or after intFirstListIndex whose track does not exist. It returns
    ''' -1 when the start is past the last row or no such row follows. For 6 rows where row 3 does
    ''' not exist and the start is 2, it returns 3.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intSearchedIndex As Integer = -1

        If intFirstListIndex <= lstTrack.Items.Count - 1 Then
            For i As Integer = intFirstListIndex To lstTrack.Items.Count - 1
                If Not Me.GetObject(Me.GetObjectIndex(lstTrack.Items(i))).IsExist Then
                    intSearchedIndex = i
                    Exit For
                End If
            Next
        End If

        Return intSearchedIndex
    End Function

    ''' <summary>
    ''' Puts copies of the selected tracks that are entries on the main window's clipboard. Other
    ''' selected tracks are skipped, so the clipboard count can be smaller than the selection.
    ''' Button state is recomputed so that Paste can become enabled.
    ''' </summary>
    Public Sub CopyProcess()
        Dim objCollection As New CTrackInfoCollection
        Dim objInfo As CTrackInfo
        For i As Integer = 0 To Me.lstTrack.SelectedItems.Count - 1
            objInfo = Me.SelectedObject(i).Copy
            If objInfo.IsEntry Then
                objCollection.Add(objInfo)
            End If
        Next

        m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objCollection)

        Me.SetButtonsEnabled()
    End Sub

    Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        CopyProcess()
    End Sub
    Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        PasteProcess()
    End Sub
#End Region

    ''' <summary>
    ''' 使用していない部門コードを持っているユーザーの設定を削除する
    ''' </summary>
    Private Sub delUserTrack(ByVal strID As String)

        ' Clears the track from every non-deleted user who references strID and has a non-empty
        ' TrackName. It then re-derives that user's EditFlag against the stored user with the same
        ' AuthNo.
        With Me.m_DeviceInfo.DeviceData.Authentication

            For i As Integer = 0 To .UserCollection.Count - 1
                Dim objUserInfo As CUserInfo = .UserCollection.Item(i)
                If Not objUserInfo.IsDeleted Then
                    If objUserInfo.AuthUserSetting.TrackID = strID Then
                        ' A user with an empty TrackName is left untouched even when its TrackID
                        ' matches.
                        If Not objUserInfo.AuthUserSetting.TrackName.Equals("") Then
                            objUserInfo.AuthUserSetting.TrackID = ""
                            objUserInfo.AuthUserSetting.TrackName = ""
                            Dim objOrg As CUserInfo = Nothing
                            Try
                                ' Without an AuthNo no original is looked up and the flag is kept.
                                ' CInt throws for a non-numeric AuthNo; the Try has no Catch, so
                                ' that exception leaves this method after the Finally block runs.
                                If Not objUserInfo.AuthUserSetting.AuthNo.Equals("") Then
                                    objOrg = Me.m_DeviceInfo.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(objUserInfo.AuthUserSetting.AuthNo))
                                    If Not objOrg Is Nothing Then objOrg = objOrg.Copy

                                    ' A Registered user becomes Modified only when clearing the track
                                    ' made it differ from the original. A Modified user returns to
                                    ' Registered when it now matches. Other flags are left as they
                                    ' are.
                                    If objUserInfo.EditFlag = EEditFlag.Registered Then
                                        If objOrg Is Nothing Then
                                            objUserInfo.EditFlag = EEditFlag.Registered
                                        ElseIf objUserInfo.Equals(objOrg) Then
                                            objUserInfo.EditFlag = EEditFlag.Registered
                                        Else
                                            objUserInfo.EditFlag = EEditFlag.Modified
                                        End If
                                    ElseIf objUserInfo.EditFlag = EEditFlag.Modified Then
                                        If objOrg Is Nothing Then
                                            objUserInfo.EditFlag = EEditFlag.Modified
                                        ElseIf objUserInfo.Equals(objOrg) Then
                                            objUserInfo.EditFlag = EEditFlag.Registered
                                        End If
                                    End If
                                End If
                            Finally
                                objOrg = Nothing
                            End Try
                        End If
                    End If
                End If
                objUserInfo = Nothing
            Next

        End With

    End Sub

End Class
End Namespace
