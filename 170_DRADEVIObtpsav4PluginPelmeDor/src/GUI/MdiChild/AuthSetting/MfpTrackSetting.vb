' Shows the device's working track collection (m_DeviceInfo.DeviceData) in the lstTrack list view,
' and lets the user add, edit, delete, copy and paste tracks, set counter limits and clear
' counters. DeviceDataB02 is the baseline used to decide each record's edit flag. Every track gets
' a row, so row i carries Tag i and maps to collection index i through GetObjectIndex and
' GetObject. DispListView rebuilds rows and tags, while DispListViewItem and UpDateListView only
' rewrite row text in place. Each edit path changes the collection, then validates, recounts
' through GetDataCount (which keeps myEntryCount and myEmptyCount), redraws, calls
' SetButtonsEnabled and ends with m_ParameterInfo.UpdateTree.
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.DataObjectEx
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.DataObjectEx.DeviceEx.UserAuth

Namespace GUI.MdiChild.AuthSetting
''' <summary>
''' The m_DeviceInfo, m_ParameterInfo and m_DeviceManagementInfo members used throughout are
''' inherited from AbstractMfpView, not declared here.
''' </summary>
Public Class MfpTrackSetting
    Inherits AbstractMfpView

#Region "Member Private"
    ''' <summary>
    ''' Shows errors and yes/no prompts under the title from m_ParameterInfo.MessageBoxTitle; it is
    ''' created in myInit, so it exists only once the constructor has finished.
    ''' </summary>
    Private myMessageBox As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library.CMessageBox
    ''' <summary>
    ''' Unit suffix for the count label: a space followed by the label's design-time text, captured
    ''' in myInit before DispEntryCount first overwrites that text.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator between entry count and maximum; with 3 entries and a maximum of 100 the label
    ''' reads "3 / 100" followed by myItemUnit.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Empty-slot count last reported by CTrack.DataCount; IsDataFull returns True only while this
    ''' is nonzero, which decides whether Add and Paste are enabled.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Entry count last reported by CTrack.DataCount; GetDataCount returns it and the Add path uses
    ''' it to find the row to select.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' One settings object shared by ClearCounterProcess and CounterLimitSettingProcess; its target
    ''' and counts are refilled on every call, while IsMonochrom is set only once in myInit.
    ''' </summary>
    Private myResultCounterLimitSetting As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.CResultCounterLimitSetting
#End Region

#Region "Constructor"
    Public Sub New( _
        ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
        ByVal _DeviceInfo As bt.psa.v4.DataObjectV62.CDevice, _
        ByVal _ParameterInfo As CParameterInfo _
        )
        ' myInit reads m_ParameterInfo, m_DeviceInfo and designer controls, so it runs last, after
        ' the base constructor and InitializeComponent.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しはコンポーネント デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

#End Region

#Region "Method Private"
    ''' <summary>
    ''' Finishes construction in a fixed order: message box, counter-limit settings, form styles,
    ''' list columns, count-label units, then list event wiring.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

        myResultCounterLimitSetting = New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.CResultCounterLimitSetting
        ' The device's mono flag is copied once here; later calls reuse this object without
        ' setting it again.
        myResultCounterLimitSetting.IsMonochrom = m_DeviceInfo.IsMonoMachine

        ' Style and resource context are applied to the whole form and its edit context menu
        ' before the list is set up.
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenuTrack)

        ' Columns must exist before any row is added, because DispListView adds one subitem per
        ' visible column.
        Call InitListView()

        ' Must run before the first GetDataCount, since DispEntryCount replaces
        ' lblTrackItemCount.Text and the design-time unit text would otherwise be lost.
        myItemUnit = Space(1) + lblTrackItemCount.Text
        mySpltUnit = Space(1) + "/" + Space(1)

        ' These handlers are attached here rather than with Handles; MouseUp and KeyUp refresh the
        ' commands after the selection changes, and DoubleClick opens the editor.
        AddHandler lstTrack.MouseUp, AddressOf lstTrack_MouseUp
        AddHandler lstTrack.KeyUp, AddressOf lstTrack_KeyUp
        AddHandler lstTrack.DoubleClick, AddressOf lstTrack_DoubleClick

    End Sub

#End Region

#Region "初期設定用 : Method Private"

    Private Sub InitListView()

        ' Applies list style, attaches EditContextMenuTrack and uses ctlIconList's images for the
        ' row icons.
        Call DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library.CFormUtility.SetListViewStyle(lstTrack, EditContextMenuTrack, ctlIconList.Items, True)
        ' Builds the columns from m_ParameterInfo.TrackListColumn; the same collection later
        ' decides which subitems GetItemData fills and in what order.
        Call DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility.CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)

    End Sub

#End Region

#Region "データ参照をするためのメソッド : Method Private"

    ''' <summary>
    ''' Accepts every track, so each collection item gets a row and row index equals collection
    ''' index, which the counter and paste loops rely on when they call GetObject with a row index.
    ''' </summary>
    Private Function IsView(ByVal objTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Maps a column's item number to one cell's text: 0 is the edit-status text, 1 the track name
    ''' or info, 2 to 10 print and function permissions and counters against their limits, 11 the
    ''' password, 12 the number of baseline boxes owned by the track ID, 13 the box limit, 14 the
    ''' account-stop text; any other number gives an empty string.
    ''' </summary>
    Private Function GetItemData(ByVal objTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo, ByVal intItemNo As Integer) As String
        With objTrackInfo
            Select Case intItemNo
                Case 0
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1
                    ' When the device's track type is password-based, column 1 shows
                    ' TrackSetting.TrackInfo instead of TrackName.
                    If m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) = True Then
                        Return .TrackSetting.TrackInfo
                    Else
                        Return .TrackSetting.TrackName
                    End If
                Case 2
                    Return m_ParameterInfo.GetTrackPrintEnabled(.TrackSetting)
                Case 3
                    Return m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnableCopy2)
                Case 4
                    Return m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnableScan2)
                Case 5
                    Return m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnableFaxSend2)
                Case 6
                    Return m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnablePrint2)
                Case 7
                    Return m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnablePrintSend2)
                Case 8
                    ' The total counter is read with the device's mono flag, while the colour and
                    ' black-and-white counters below are read with AuthSetting.UserAndTrack
                    ' instead.
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.TotalPrint.IsLimitOn, _
                                                           .TrackSetting.TotalPrint.Limit, _
                                                           .TrackCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))
                Case 9
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.ColorPrint.IsLimitOn, _
                                                           .TrackSetting.ColorPrint.Limit, _
                                                           .TrackCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 10
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.BwPrint.IsLimitOn, _
                                                           .TrackSetting.BwPrint.Limit, _
                                                           .TrackCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 11
                    Return .TrackSetting.TrackPassword
                Case 13
                    Return m_ParameterInfo.GetBoxLimit(.TrackSetting.BoxNumberLimit.IsLimitOn, _
                                                       .TrackSetting.BoxNumberLimit.Limit)
                Case 14
                    ' The value "On" is looked up through m_ParameterInfo's default member; any
                    ' other value goes through AccountNonStop.
                    If .TrackSetting.AccountStop = "On" Then
                        Return m_ParameterInfo(.TrackSetting.AccountStop)
                    Else
                        Return m_ParameterInfo.AccountNonStop(.TrackSetting.AccountStop)
                    End If
                Case 12
                    ' Counts boxes in DeviceDataB02's box list, the baseline, not in the working
                    ' DeviceData box list that the delete handler edits.
                    Return Utility.CTrack.GetTrackBoxCount(.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList).ToString
                Case Else
                    Return ""
            End Select

        End With

    End Function

    ''' <summary>
    ''' Rebuilds every row from the working collection, selects row 0 if nothing is selected, then
    ''' refreshes commands and the count label; callers that want another selection set it
    ''' afterwards, as the Add and Paste paths do.
    ''' </summary>
    Public Sub DispListView()
        Dim intLoop As Integer
        Dim intCount As Integer = 0 'Loop Count 

        ' The wait cursor covers the rebuild, button update and recount, and is reset at the end.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        With Me.lstTrack
            ' BeginUpdate and EndUpdate suppress redrawing while rows are cleared and re-added.
            .BeginUpdate()
            .SelectedIndices.Clear()
            .Items.Clear()
            ' Sorting is switched off so rows stay in collection order, matching the Tag indexes
            ' assigned below.
            .ListViewItemSorter = Nothing

            For Each objCTrackInfo As DataObjectV62.Device.UserAuth.CTrackInfo In m_DeviceInfo.DeviceData.Authentication.TrackCollection
                If Me.IsView(objCTrackInfo) Then
                    Dim objListViewItem As System.Windows.Forms.ListViewItem
                    ' Item 0 becomes the row text, and UCtlIconListAuth.GetImageIndex picks the
                    ' row icon from the track.
                    objListViewItem = .Items.Add(Me.GetItemData(objCTrackInfo, 0), Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objCTrackInfo))
                    With objListViewItem
                        ' Column 0 is already the row text, so the loop starts at 1 and adds a
                        ' subitem only for visible columns; subitem order therefore follows
                        ' visible-column order, which DispListViewItem relies on when it rewrites
                        ' cells by position.
                        For intLoop = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                            If m_ParameterInfo.TrackListColumn.Item(intLoop).ColumnVisible = True Then
                                .SubItems.Add(Me.GetItemData(objCTrackInfo, m_ParameterInfo.TrackListColumn.Item(intLoop).ItemNo))
                            End If
                        Next
                        ' Tag holds the collection index as an Integer; GetObjectIndex reads it
                        ' back with CInt, which also accepts the String tags the delete handler
                        ' writes.
                        .Tag = intCount
                    End With
                    intCount += 1 'Loop Count Up
                End If
            Next objCTrackInfo

            .EndUpdate()
            ' After Items.Clear nothing is selected, so any non-empty rebuild ends with row 0
            ' selected.
            If .Items.Count > 0 AndAlso _
                .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With

        'ボタン制御
        SetButtonsEnabled()

        'カウント数表示
        GetDataCount()

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Rewrites the icon and cell texts of an existing row from the track its Tag points to; the
    ''' row must already have one subitem per visible column, as DispListView created them.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As System.Windows.Forms.ListViewItem)
        Dim intLoop As Integer
        Dim intItemPosition As Integer
        Dim objTrackInfo As DataObjectV62.Device.UserAuth.CTrackInfo = Me.GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objTrackInfo)
            With .SubItems
                intItemPosition = 0
                .Item(intItemPosition).Text = Me.GetItemData(objTrackInfo, 0)
                For intLoop = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                    If m_ParameterInfo.TrackListColumn.Item(intLoop).ColumnVisible = True Then
                        ' The position advances only for visible columns: with column 1 visible, 2
                        ' hidden and 3 visible, column 3's text goes to subitem 2.
                        intItemPosition += 1
                        .Item(intItemPosition).Text = Me.GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn.Item(intLoop).ItemNo)
                    End If
                Next intLoop
            End With
        End With
    End Sub

    ''' <summary>
    ''' Refreshes every row without touching rows, tags or selection; used after edits that change
    ''' values but not the number of tracks.
    ''' </summary>
    Private Sub UpDateListView()

        For Each objListViewItem As System.Windows.Forms.ListViewItem In lstTrack.Items
            DispListViewItem(objListViewItem)
        Next

    End Sub

#End Region

#Region "表示項目設定 : Event Handler"

#Region "MfpTrackSetting_SizeChanged : MfpTrackSettingのサイズが変更された場合"
    Private Sub MfpTrackSetting_SizeChanged( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs _
    ) Handles MyBase.SizeChanged

    End Sub
#End Region

#Region "MfpTrackSetting_Load : MfpTrackSettingがロードされた場合"
    Private Sub MfpTrackSetting_Load( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs _
        ) Handles MyBase.Load
        ' GetDataCount runs first so the label shows counts, and DispListView calls it again after
        ' building the rows.
        GetDataCount()
        DispListView()
    End Sub
#End Region

#End Region

#Region "ボタン : Event Handler"

#Region "btnListColumnSetting_Click : [表示項目設定]ボタンがクリックされた場合"

    ''' <summary>
    ''' On OK the new column set is stored in m_ParameterInfo, and columns, widths and rows are
    ''' rebuilt, because existing rows have the subitem layout of the old columns.
    ''' </summary>
    Private Sub btnListColumnSetting_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles btnListColumnSetting_AcsD.Click

        Dim objListDispItemSetting As New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Common.FListColumnSetting(m_ParameterInfo.TrackListColumn, _
                                                                                                                       m_ParameterInfo.HelpFolderPath)

        Try
            With objListDispItemSetting
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    m_ParameterInfo.TrackListColumn = .ListColumnCollection
                    Call Utility.CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)
                    CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, lstTrack)
                    Call DispListView()
                    ' The tree is updated only when the dialog returned OK.
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If
            End With
        Catch ex As Exception
            ' Any exception from the dialog or the rebuild is shown with its message, and the
            ' dialog is disposed in Finally in every case.
            myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
        Finally
            objListDispItemSetting.Dispose()
            objListDispItemSetting = Nothing
        End Try
    End Sub

#End Region

#Region "btnAdd_AcsD_Click"

    ''' <summary>
    ''' Adds a track from the default template when auto-apply is on, or from a template picked in a
    ''' list dialog, then opens the editor on it; the collection changes only if the editor returns
    ''' OK.
    ''' </summary>
    Private Sub btnAdd_AcsD_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles btnAdd_AcsD.Click

        Dim objCTemplate As bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate
        Dim objEdit As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo = Nothing
        Dim blnIsMonoMachine As Boolean = m_DeviceInfo.IsMonoMachine


        ' With auto-apply, TrackTemplateList.DefaultIndex selects the entry in
        ' TrackTemplateListV50, and ConvertItem turns that template into a track record for this
        ' device.
        If objCTemplate.TrackTemplateAutoApply Then
            objEdit = bt.psa.v4.DataConvertV62.UnityToUnity.V50toV62.UserAuth.CTrack.ConvertItem(objCTemplate.TrackTemplateListV50(objCTemplate.TrackTemplateList.DefaultIndex).Template, _
                                                                                                           objEdit, _
                                                                                                           blnIsMonoMachine)
        Else

            ' Cancelling this dialog leaves objEdit as Nothing, which skips the editor below.
            Dim objFList As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Track.Template.FList = New Setting.Authentication.Track.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
            With objFList
                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    objEdit = bt.psa.v4.DataConvertV62.UnityToUnity.V50toV62.UserAuth.CTrack.ConvertItem(.SelectedTemplateV50.Template, _
                                                                                                                   objEdit, _
                                                                                                                   blnIsMonoMachine)
                End If

                .Dispose()

            End With

        End If

        '------------------------

        If objEdit Is Nothing = False Then
            ' On a monochrome device the colour and black-and-white print settings are reset to
            ' their defaults after conversion from the template.
            If blnIsMonoMachine Then
                objEdit.TrackSetting.BwPrint.SetDefault()
                objEdit.TrackSetting.ColorPrint.SetDefault()
            End If

            ' FEdit's third argument is True for single-record edits, here and in SingleEdit, and
            ' False in MultiEdit.
            Dim objFEdit As New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
            Dim intListIndex As Integer

            With objEdit
                ' Until confirmed, the record is NotRegistered with IsDisplayValue False; both
                ' change only on OK.
                .IsDisplayValue = False
                .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End With

            With objFEdit
                ' ListIndex is the position the new row will take, one past the last row; the
                ' editor gets two separate copies, one to edit and one to compare against.
                .ListIndex = lstTrack.Items.Count
                .EditTrackInfo = objEdit.Copy
                .OriginalTrackInfo = objEdit.Copy
                .TrackBoxCount = 0
                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    .EditTrackInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                    .EditTrackInfo.IsDisplayValue = True
                    ' The editor's copy, not objEdit, is what enters the working collection.
                    Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)
                    ' GetDataCount returns the entry count after the append; with 5 entries, row
                    ' index 4 is selected after the rebuild.
                    intListIndex = GetDataCount()

                    Call DispListView()
                    ' DispListView has just selected row 0, so the selection is cleared before the
                    ' target row is selected.
                    ClearSelectedRow()
                    lstTrack.Items(intListIndex - 1).Selected = True

                    'ボタン制御
                    SetButtonsEnabled()

                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If

                .Dispose()
            End With
        End If

        lstTrack.Focus()


    End Sub

    ''' <summary>
    ''' Used before selecting a single row so that the earlier selection does not remain.
    ''' </summary>
    Private Sub ClearSelectedRow()
        For Each objListViewItem As System.Windows.Forms.ListViewItem In lstTrack.SelectedItems
            objListViewItem.Selected = False
        Next
    End Sub


#End Region

#Region "btnEdit_AcsD_Click"

    ''' <summary>
    ''' Chooses the edit path by selection count: none shows an error, one opens SingleEdit, and
    ''' several open MultiEdit.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles btnEdit_AcsD.Click

        Select Case lstTrack.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Case 1 'Singleの項目を選択された場合
                Call SingleEdit()
            Case Else 'Multi選択の場合
                Call MultiEdit()
        End Select

    End Sub

#Region "MultiEdit"
    ''' <summary>
    ''' Edits several tracks at once: GetList builds a merged record and fills the edit state, the
    ''' editor runs with a default record as original, and on OK SetList applies the result to every
    ''' selected track.
    ''' </summary>
    Private Sub MultiEdit()

        Dim objEdit As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Track.FEdit
        Dim objEditInfo As DataObjectV62.Device.UserAuth.CTrackInfo
        Dim objOriginalInfo As DataObjectV62.Device.UserAuth.CTrackInfo
        Dim objEditState As New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Parameter.CTrackEditState

        objEditInfo = GetList(objEditState)

        objOriginalInfo = New DataObjectV62.Device.UserAuth.CTrackInfo
        objOriginalInfo.SetDefault()

        objEdit = New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, False)
        With objEdit
            ' -1 because this edit does not belong to any single row.
            .ListIndex = -1
            .EditState = objEditState
            .EditTrackInfo = objEditInfo
            .OriginalTrackInfo = objOriginalInfo
            .TrackBoxCount = 0
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                SetList(.EditTrackInfo, objEditState)
                Call UpDateListView()
                lstTrack.Focus()
                ' Rows are refreshed in place; this path does not recompute the count label.
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' For each selected track, every field-state object's Move receives the edited value and the
    ''' track's value, and CTrackEditState decides what is copied. Each track is then validated on
    ''' its own and flagged OnError, Appended, Registered or Modified, tested in that order.
    ''' </summary>
    Private Sub SetList( _
            ByVal objEdit As DataObjectV62.Device.UserAuth.CTrackInfo, _
            ByVal objEditState As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Parameter.CTrackEditState _
            )
        Dim intIndex As Integer
        Dim intCount As Integer
        Dim objSelect As DataObjectV62.Device.UserAuth.CTrackInfo
        Dim strSelectIndex As String = ""

        For intCount = 0 To lstTrack.SelectedItems.Count - 1
            ' The selected position is mapped to a collection index through the row Tag.
            intIndex = SelectedObjectIndex(intCount)
            objSelect = Me.GetObject(intIndex)

            With objEditState
                .PasswordText.Move(objEdit.TrackSetting.TrackPassword, objSelect.TrackSetting.TrackPassword)
                .TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, objSelect.TrackSetting.TrackInfo)
                .ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, objSelect.TrackSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, objSelect.TrackSetting.BwPrint.IsPrint)
                .ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, objSelect.TrackSetting.ColorSend.IsSend)
                .LimitSetting.Move(objEdit.TrackSetting, _
                                   objSelect.TrackSetting, _
                                   objEdit.IsExecuteCounterClear, _
                                   objSelect.IsExecuteCounterClear)
                .BoxLimitSetting.Move(objEdit.TrackSetting, objSelect.TrackSetting)
                .AccountStopSetting.Move(objEdit.TrackSetting.IsAccountStop, objSelect.TrackSetting.IsAccountStop)
                .CopyCustomPatternEnable.Move(objEdit.TrackSetting.CopyCustomPattern.IsEnable, objSelect.TrackSetting.CopyCustomPattern.IsEnable)
                .ScanCustomPatternEnable.Move(objEdit.TrackSetting.ScanCustomPattern.IsEnable, objSelect.TrackSetting.ScanCustomPattern.IsEnable)
                .CopyCustomPattern.Move(objEdit.TrackSetting.CopyCustomPattern.CustomPattern, objSelect.TrackSetting.CopyCustomPattern.CustomPattern)
                .ScanCustomPattern.Move(objEdit.TrackSetting.ScanCustomPattern.CustomPattern, objSelect.TrackSetting.ScanCustomPattern.CustomPattern)
                .CopyEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableCopy2, objSelect.TrackSetting.FunctionLimit.EnableCopy2)
                .FaxEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableFaxSend2, objSelect.TrackSetting.FunctionLimit.EnableFaxSend2)
                .PrintEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnablePrint2, objSelect.TrackSetting.FunctionLimit.EnablePrint2)
                .ScanEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableScan2, objSelect.TrackSetting.FunctionLimit.EnableScan2)
                .PrintSendEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnablePrintSend2, objSelect.TrackSetting.FunctionLimit.EnablePrintSend2)
            End With

            ' Validation comes first, so a failing track is flagged OnError even when it is new or
            ' unchanged.
            If Not Utility.CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, objSelect, intIndex, m_DeviceInfo.DeviceData.Authentication.TrackCollection, strSelectIndex) Then
                objSelect.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
            ElseIf intIndex + 1 > Me.GetOriginalCollection.Count Then
                objSelect.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
            ElseIf objSelect.Equals(GetOriginalInfo(intIndex)) = True Then
                objSelect.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            Else
                objSelect.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts from a copy of the first selected track and runs each field-state object's Compare
    ''' against every other selected track; the returned copy is what the editor shows, and
    ''' objEditState carries what the comparisons recorded.
    ''' </summary>
    Private Function GetList(ByVal objEditState As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Parameter.CTrackEditState _
                             ) As DataObjectV62.Device.UserAuth.CTrackInfo
        Dim intCount As Integer
        Dim objEditInfo As DataObjectV62.Device.UserAuth.CTrackInfo

        ' SelectedObjectIndex(0) is -1 with no selection; this method is reached only through
        ' MultiEdit, which needs two or more selected rows.
        Dim objActiveData As DataObjectV62.Device.UserAuth.CTrackInfo = Me.GetObject(SelectedObjectIndex(0))
        objEditInfo = objActiveData.Copy
        objEditInfo.TrackSetting.TrackName = "T" 'コレクション内の追加,削除用のDefaultボタン押下処理から流用している為

        For intCount = 1 To lstTrack.SelectedItems.Count - 1

            Dim objSelect As DataObjectV62.Device.UserAuth.CTrackInfo = Me.GetObject(SelectedObjectIndex(intCount))

            With objEditState
                .PasswordText.Compare(objEditInfo.TrackSetting.TrackPassword, objSelect.TrackSetting.TrackPassword)
                .TrackInfoText.Compare(objEditInfo.TrackSetting.TrackInfo, objSelect.TrackSetting.TrackInfo)
                .ColorEnabledCheck.Compare(objEditInfo.TrackSetting.ColorPrint.IsPrint, objSelect.TrackSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Compare(objEditInfo.TrackSetting.BwPrint.IsPrint, objSelect.TrackSetting.BwPrint.IsPrint)
                .ColorSendEnabledCheck.Compare(objEditInfo.TrackSetting.ColorSend.IsSend, objSelect.TrackSetting.ColorSend.IsSend)
                .LimitSetting.Compare(objEditInfo.TrackSetting, _
                                      objSelect.TrackSetting, _
                                      objEditInfo.IsExecuteCounterClear, _
                                      objSelect.IsExecuteCounterClear)
                .BoxLimitSetting.Compare(objEditInfo.TrackSetting, objSelect.TrackSetting)
                .AccountStopSetting.Compare(objEditInfo.TrackSetting.IsAccountStop, objSelect.TrackSetting.IsAccountStop)
                .CopyCustomPatternEnable.Compare(objEditInfo.TrackSetting.CopyCustomPattern.IsEnable, objSelect.TrackSetting.CopyCustomPattern.IsEnable)
                .ScanCustomPatternEnable.Compare(objEditInfo.TrackSetting.ScanCustomPattern.IsEnable, objSelect.TrackSetting.ScanCustomPattern.IsEnable)
                .CopyCustomPattern.Compare(objEditInfo.TrackSetting.CopyCustomPattern.CustomPattern, objSelect.TrackSetting.CopyCustomPattern.CustomPattern)
                .ScanCustomPattern.Compare(objEditInfo.TrackSetting.ScanCustomPattern.CustomPattern, objSelect.TrackSetting.ScanCustomPattern.CustomPattern)
                .CopyEnabledCheck.Compare(objEditInfo.TrackSetting.FunctionLimit.EnableCopy2, objSelect.TrackSetting.FunctionLimit.EnableCopy2)
                .ScanEnabledCheck.Compare(objEditInfo.TrackSetting.FunctionLimit.EnableScan2, objSelect.TrackSetting.FunctionLimit.EnableScan2)
                .FaxEnabledCheck.Compare(objEditInfo.TrackSetting.FunctionLimit.EnableFaxSend2, objSelect.TrackSetting.FunctionLimit.EnableFaxSend2)
                .PrintEnabledCheck.Compare(objEditInfo.TrackSetting.FunctionLimit.EnablePrint2, objSelect.TrackSetting.FunctionLimit.EnablePrint2)
                .PrintSendEnabledCheck.Compare(objEditInfo.TrackSetting.FunctionLimit.EnablePrintSend2, objSelect.TrackSetting.FunctionLimit.EnablePrintSend2)
            End With

        Next
        Return objEditInfo
    End Function

    ''' <summary>
    ''' The baseline collection from DeviceDataB02, against which edit flags are decided.
    ''' </summary>
    Private Function GetOriginalCollection() As DataObjectV62.Device.UserAuth.CTrackInfoCollection

        Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection

    End Function

    ''' <summary>
    ''' Returns Nothing for an index past the end of the baseline, which the delete handler treats
    ''' as a track added since the baseline.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV62.Device.UserAuth.CTrackInfo

        If intIndex > GetOriginalCollection.Count - 1 Then
            Return Nothing
        End If

        Return GetOriginalCollection(intIndex)
    End Function
#End Region

#Region "SingleEdit"
    ''' <summary>
    ''' Edits one track: the editor gets a copy of the working record and an original for
    ''' comparison; on OK the copy replaces the record, its flag is derived against the baseline,
    ''' and the whole collection is re-validated.
    ''' </summary>
    Private Sub SingleEdit()
        Dim objEdit As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Track.FEdit
        Dim intListIndex As Integer
        Dim objTemp As DataObjectV62.Device.UserAuth.CTrackInfo

        objEdit = New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
        intListIndex = SelectedObjectIndex(0)

        With objEdit
            .ListIndex = intListIndex
            .EditTrackInfo = Me.GetObject(intListIndex).Copy

            ' An error record or an appended record gets a default record as its original; any
            ' other record uses a copy of the baseline record at the same index, which therefore
            ' must exist.
            If Me.GetObject(intListIndex).IsError Then
                objTemp = New DataObjectV62.Device.UserAuth.CTrackInfo
                objTemp.SetDefault()
            ElseIf Me.GetObject(intListIndex).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended Then
                objTemp = New DataObjectV62.Device.UserAuth.CTrackInfo
                objTemp.SetDefault()
            Else
                objTemp = GetOriginalInfo(intListIndex).Copy
            End If
            .OriginalTrackInfo = objTemp

            ' The box count is looked up in the baseline box list by the original's TrackID.
            .TrackBoxCount = Utility.CTrack.GetTrackBoxCount(objTemp.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList)

            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                ' An index past the baseline means Appended, equality with the baseline record
                ' means Registered, otherwise Modified; AllValidator then checks the whole working
                ' collection against the baseline.
                If intListIndex + 1 > Me.GetOriginalCollection.Count Then
                    .EditTrackInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                ElseIf .EditTrackInfo.Equals(Me.GetOriginalInfo(intListIndex)) = True Then
                    .EditTrackInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    .EditTrackInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                End If

                ' Assigning through GetObject's setter replaces the record in the working
                ' collection at the same index.
                Me.GetObject(intListIndex) = .EditTrackInfo

                With m_DeviceInfo.DeviceData
                    Utility.CTrack.AllValidator(.Authentication.AuthSetting, _
                                           .DeviceAdminSetting.PermanentSetting.Security, _
                                           .Authentication.TrackCollection, _
                                           m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection, _
                                           m_DeviceInfo.IsMonoMachine)
                End With

                ' The count is refreshed before the rows so that the label matches the validated
                ' collection.
                GetDataCount()

                Call Me.UpDateListView()

            End If

        End With

        'ボタン制御を行います。
        Call SetButtonsEnabled()

        With objEdit
            .Dispose()
        End With

        lstTrack.Focus()

        ' The tree is updated even when the editor was cancelled.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

#End Region

#Region "Entry件数取得処理"

    ''' <summary>
    ''' Asks CTrack.DataCount for the maximum, entry, empty and delete counts, keeps the entry and
    ''' empty counts in fields, writes "entries / maximum" to the label and returns the entry count.
    ''' </summary>
    Private Function GetDataCount() As Integer
        Dim intMaxCount As Integer
        Dim intDeleteCount As Integer

        ' Empty データの頭にある行の数  DataCount :(n)
        ' Entry データ数 EntryCount:(m)
        ' Max データ数

        '全てのDataは、空データの後にのみ存在するルールがあるため、Empty データの頭にある行数(DataCount)は
        '全データ数(Count)と同じ
        '登録可能数（Max-m）

        Utility.CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intDeleteCount)
        DispEntryCount(myEntryCount, intMaxCount)

        Return myEntryCount
    End Function

    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
        ' With 12 entries and a maximum of 1000 the text is "12 / 1000" followed by a space and
        ' the label's original text.
        lblTrackItemCount.Text = intEntryCount.ToString + mySpltUnit + intMaxCount.ToString + myItemUnit
    End Sub
#End Region

#Region "カスタムボックス判定処理"

    ''' <summary>
    ''' Only boxes whose attribute is "Group" and whose TrackID matches are changed: "Delete" flags
    ''' them Deleted, while "Public" flags them Modified, makes them "Public" and clears the creator
    ''' user name. Any other BoxOption changes nothing, and the result is True if at least one box
    ''' changed.
    ''' </summary>
    Private Function UpdataBoxStatus4DeleteTrack(ByVal objTrack As DataObjectV62.Device.UserAuth.CTrackInfo, ByVal BoxOption As String) As Boolean
        Dim i As Integer
        Dim blnReturn As Boolean = False
        With m_DeviceInfo.DeviceData.DeviceBox
            For i = 0 To .UserBoxList.Count - 1
                If .UserBoxList.Item(i).ComInf.BoxAttribute.Attribute <> "Private" Then
                    If .UserBoxList.Item(i).TrackID.Equals(objTrack.TrackSetting.TrackID) Then
                        If .UserBoxList.Item(i).ComInf.BoxAttribute.Attribute = "Group" Then
                            If BoxOption = "Delete" Then
                                .UserBoxList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                                blnReturn = True
                            ElseIf BoxOption = "Public" Then
                                .UserBoxList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                                .UserBoxList.Item(i).ComInf.BoxAttribute.Attribute = "Public"
                                .UserBoxList.Item(i).CreateInf.UserName = ""
                                blnReturn = True
                            End If
                        End If
                    End If
                End If
            Next i
        End With
        Return blnReturn
    End Function

#End Region

    ''' <summary>
    ''' Deletes the selected tracks: it first asks how owned boxes are handled, or asks a plain
    ''' yes/no when none own a box. It then removes tracks not in the baseline and flags baseline
    ''' tracks Deleted, skipping tracks that own too many boxes, and finally re-tags rows,
    ''' re-validates, recounts and refreshes.
    ''' </summary>
    Private Sub btnDelete_Acs_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles btnDelete_Acs.Click
        Dim hstDeleteTrack As System.Collections.Hashtable = New System.Collections.Hashtable()
        Dim intLoop As Integer
        Dim objTrackInfo As DataObjectV62.Device.UserAuth.CTrackInfo
        Dim isSelectDeleteTrackHaveCountBox As Boolean = False
        Dim isExistCountBox As Boolean = False
        Dim strTrackId As String

        Dim BoxOption As String = String.Empty

        ' One selected track owning a box is enough to need the box dialog, so the loop stops at
        ' the first one found.
        For intSelect As Integer = Me.lstTrack.SelectedItems.Count - 1 To 0 Step -1
            objTrackInfo = SelectedObject(intSelect)
            If CountOwnerBox(objTrackInfo.TrackSetting.TrackID) > 0 Then
                isSelectDeleteTrackHaveCountBox = True
                Exit For
            End If
        Next

        If isSelectDeleteTrackHaveCountBox Then

            Dim objFDialogBoxDelete As New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Common.FDialogBoxDelete(Me.m_ParameterInfo, "")
            objFDialogBoxDelete.HelpKeyWord = "/data/PSDA_1deviceAuthSetting.html#track"
            objFDialogBoxDelete.ParentType = "track"

            Select Case objFDialogBoxDelete.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    ' BOXDeleteOption chooses between deleting the owned group boxes and making
                    ' them public; choosing delete also sets UserTrackBoxDeleteON on the shared
                    ' parameters.
                    If objFDialogBoxDelete.BOXDeleteOption Then
                        BoxOption = "Delete"
                        Me.m_ParameterInfo.UserTrackBoxDeleteON = True
                    Else
                        BoxOption = "Public"
                    End If
                    objFDialogBoxDelete.Dispose()

                ' Any result other than OK cancels the whole delete, before anything has changed.
                Case Else
                    objFDialogBoxDelete.Dispose()
                    Exit Sub
            End Select
        Else
            ' Without owned boxes a simple confirmation is asked, and any answer but Yes cancels.
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If


        ' Selected positions are walked from last to first so that removing a row does not shift
        ' the positions still to be visited.
        For intLoop = Me.lstTrack.SelectedItems.Count - 1 To 0 Step -1

            objTrackInfo = SelectedObject(intLoop)
            ' A track with a non-empty ID other than "0" that owns more than 150 boxes is not
            ' deleted; its name is stored under its ID, so two selected tracks with one ID give a
            ' single entry.
            If ((objTrackInfo.TrackSetting.TrackID IsNot Nothing AndAlso objTrackInfo.TrackSetting.TrackID.Length > 0) AndAlso (Not objTrackInfo.TrackSetting.TrackID.Equals("0"))) _
                AndAlso (Me.CountOwnerBox(objTrackInfo.TrackSetting.TrackID) > 150) Then
                hstDeleteTrack.Item(objTrackInfo.TrackSetting.TrackID) = objTrackInfo.TrackSetting.TrackName
            Else
                ' No baseline record at this index means the track is not in the baseline, so it
                ' is removed from both the collection and the list; otherwise it stays and is
                ' flagged Deleted.
                Dim objOriginalTrack As DataObjectV62.Device.UserAuth.CTrackInfo = GetOriginalInfo(SelectedObjectIndex(intLoop))
                With objTrackInfo
                    strTrackId = .TrackSetting.TrackID
                    If objOriginalTrack Is Nothing = True Then
                        ' Add
                        Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objTrackInfo)
                        ' The row is found through SelectedIndices at the same position, then
                        ' deselected and removed.
                        Dim objListView As Integer = Me.lstTrack.SelectedIndices.Item(intLoop)
                        Me.lstTrack.Items(objListView).Selected = False
                        Me.lstTrack.Items(objListView).Remove()
                    Else
                        ' Delete
                        .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted

                        .TrackSetting.TrackID = strTrackId

                        ' When no box dialog ran, "Public" is used as the BoxOperation.
                        If (BoxOption = String.Empty) Then
                            BoxOption = "Public"
                        End If
                        .TrackSetting.BoxOperation = BoxOption

                        ' カスタムBOXのステータスを変更
                        isExistCountBox = UpdataBoxStatus4DeleteTrack(objTrackInfo, BoxOption) Or isExistCountBox
                    End If

                    'ユーザーの部門が存在する場合削除
                    If DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                        ' Users assigned to this track ID are detached from it; strTrackId was
                        ' read before the record was changed.
                        delUserTrack(strTrackId)
                    End If
                End With
            End If
        Next intLoop

        ' Reports skipped tracks: a single name uses a one-track message, and several names are
        ' listed line by line before a closing message; 151 is passed into both formats.
        If hstDeleteTrack.Count > 0 Then

            Dim strErrMsgList As String = ""
            Dim strTrackNameItem As String

            If hstDeleteTrack.Count > 1 Then
                For Each strTrackNameItem In hstDeleteTrack.Values
                    strErrMsgList = strErrMsgList & String.Format(CResource.GetResource("Message_Error_Tracks", "", ""), strTrackNameItem) & vbCrLf
                Next strTrackNameItem
                myMessageBox.ShowErrorMsgJapanese(strErrMsgList & String.Format(CResource.GetResource("Message_Error_TooMachTrackslist", "", ""), 151), "")
            Else
                For Each strTrackNameItem In hstDeleteTrack.Values
                    strErrMsgList = strTrackNameItem
                Next strTrackNameItem
                myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachTrackBox", "", ""), strErrMsgList, 151), "")
            End If

        End If
        ' Removed rows shift collection positions, so every remaining row's Tag is rewritten to
        ' its new index; the tag becomes a String here, which CInt still reads, and rows and
        ' collection must have equal length.
        With m_DeviceInfo.DeviceData.Authentication
            If .TrackCollection.Count > 0 Then
                For intLoop = 0 To .TrackCollection.Count - 1
                    lstTrack.Items(intLoop).Tag = intLoop.ToString
                Next
            End If
        End With
        With m_DeviceInfo.DeviceData
            ' Re-validates every working track against the baseline after the flag changes and
            ' removals above.
            Utility.CTrack.AllValidator(.Authentication.AuthSetting, _
                                   .DeviceAdminSetting.PermanentSetting.Security, _
                                   .Authentication.TrackCollection, _
                                   m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection, _
                                   m_DeviceInfo.IsMonoMachine)
        End With
        GetDataCount()

        Me.UpDateListView()

        'ボタン制御
        SetButtonsEnabled()
        lstTrack.Focus()


        ' Unlike every other UpdateTree call in this view, the last argument is True here.
        m_ParameterInfo.UpdateListViewByDeleteTrackAuth()
        'Ownerに指定されている部門があるBoxが削除された場合には、部門削除時にツリーの更新フラグを立てる
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, True)

    End Sub

#End Region

#End Region

#Region "List処理"

#Region "GetObject : リストインデックスからオブジェクトを取得、設定"
    ''' <summary>
    ''' Reads and writes the working collection by index; assigning to it replaces the record, as
    ''' SingleEdit does.
    ''' </summary>
    Private Property GetObject( _
    ByVal intObjectIndex As Integer _
    ) As DataObjectV62.Device.UserAuth.CTrackInfo
        Get
            Return m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV62.Device.UserAuth.CTrackInfo)
            m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex) = Value
        End Set
    End Property
#End Region

#Region "tag値取得"
    Private Function GetObjectIndex( _
        ByVal intListViewItem As System.Windows.Forms.ListViewItem _
        ) As Integer
        ' CInt accepts both the Integer tags from DispListView and the String tags from the delete
        ' handler; a row without a Tag gives 0.
        Return CInt(intListViewItem.Tag)
    End Function
#End Region

#Region "GetSelectedItem : 現在選択されている項目のオブジェクトを取得"

    Private Function SelectedObject( _
    ByVal intSelectedIndex As Integer _
    ) As DataObjectV62.Device.UserAuth.CTrackInfo
        ' Returns Nothing when nothing is selected, otherwise the track behind the given selected
        ' position.
        Dim intIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intIndex < 0 Then
            Return Nothing
        End If

        Return Me.GetObject(intIndex)

    End Function

    Private Function SelectedObjectIndex( _
    ByVal intSelectedIndex As Integer _
    ) As Integer

        ' Returns -1 for an empty list or an empty selection; otherwise intSelectedIndex must lie
        ' within the selection.
        If Me.lstTrack.Items.Count = 0 OrElse _
            Me.lstTrack.SelectedItems.Count = 0 Then
            Return -1
        End If

        Return GetObjectIndex(Me.lstTrack.SelectedItems.Item(intSelectedIndex))

    End Function

#End Region

#Region "SetButtonsEnabled : ボタンの制御を行います。"

    ''' <summary>
    ''' Sets the commands from the selection: with none selected only Add can be on, when slots are
    ''' free; one selected track allows edit, delete and copy if it exists and is not deleted;
    ''' several allow edit only if all are entries and none is deleted. Paste depends on the
    ''' clipboard and on free slots.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim objDataEmpty As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim bolAllEdited As Boolean
        Dim bolDeleted As Boolean

        objDataEmpty = GetEmptyUnder()

        With lstTrack
            Select Case .SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(Me.IsDataFull)
                    SetEnabledCopyButton(False)
                Case 1 'Single Data Selected
                    GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                    With SelectedObject(0)
                        ' A single selection is actionable only when the track exists; bolDeleted
                        ' then decides edit, delete and copy.
                        If Not SelectedObject(0) Is Nothing AndAlso .IsExist Then
                            SetEnabledEditButton(Not bolDeleted)
                            SetEnabledDeleteButton(Not bolDeleted)
                            SetEnabledAddButton(Me.IsDataFull)
                            SetEnabledCopyButton(Not bolDeleted)
                        Else
                            SetEnabledEditButton(False)
                            SetEnabledDeleteButton(False)
                            SetEnabledAddButton(Me.IsDataFull)
                            SetEnabledCopyButton(False)
                        End If
                    End With
                Case Else  ' Multy Data Selected
                    GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)
                    ' With several rows, editing also requires every selected track to be an
                    ' entry.
                    SetEnabledEditButton(bolAllEdited And (Not bolDeleted))
                    SetEnabledDeleteButton(Not bolDeleted)
                    SetEnabledAddButton(Me.IsDataFull)
                    SetEnabledCopyButton(Not bolDeleted)
            End Select
        End With

        SetEnabledPasteButton(Me.IsExistCopyData(objDataEmpty))
        SetEnabledSetDispItemButton(True)

        ' Checked last so that it overrides whatever copy state was set above.
        If isSelectedErrorData() Then
            SetEnabledCopyButton(False)
        End If

    End Sub

#End Region

#Region "GetStatus"

    ''' <summary>
    ''' LimitOver when no empty slot is left (IsDataFull is False), Normal otherwise; paste is
    ''' allowed only for Normal.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        If Me.IsDataFull = False Then
            Return CParameterInfo.DataEmptyStatus.LimitOver
        Else
            Return CParameterInfo.DataEmptyStatus.Normal
        End If
    End Function

#Region " 選択されているデータの中にエラーがあれば、コピー・編集・削除ボタンを不許可にする "
    ''' <summary>
    ''' OnError and OnErrorDuplicate rows count as errors. Any other flag does not.
    ''' </summary>
    Private Function isSelectedErrorData() As Boolean
        With Me.lstTrack
            Dim lvi As System.Windows.Forms.ListViewItem
            For Each lvi In .SelectedItems
                Select Case (Me.GetObject(Me.GetObjectIndex(lvi)).EditFlag)
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                        Return True
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return True
                End Select
            Next
        End With
        Return False
    End Function
#End Region

    ''' <summary>
    ''' False when the track clipboard is empty or no slot is free; any unlisted enum value falls
    ''' through to the Boolean default, False.
    ''' </summary>
    Private Function IsExistCopyData( _
        ByVal objDataEmpty As CParameterInfo.DataEmptyStatus _
        ) As Boolean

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
    ''' Same mapping as the second half of IsExistCopyData, without the clipboard check.
    ''' </summary>
    Private Function IsEmptyPastedData( _
        ByVal objDataEmpty As CParameterInfo.DataEmptyStatus _
        ) As Boolean

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select

    End Function

    ''' <summary>
    ''' True only for ExistEntryData; any other value returns the Boolean default, False.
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
    ''' True while at least one empty slot remains, as of the last GetDataCount call; Add, Paste and
    ''' GetEmptyUnder read it that way.
    ''' </summary>
    Private Function IsDataFull() As Boolean
        If myEmptyCount = 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Counts selected tracks that are entries, that exist and that are deleted; bolAllEdited is
    ''' True only if every selected track is an entry, and bolDeleted if any is deleted. Example:
    ''' three selected, two entries, one deleted gives bolAllEdited False and bolDeleted True.
    ''' </summary>
    Private Sub GetSelectedRowStatus( _
        ByRef objDataExist As CParameterInfo.DataExistStatus, _
        ByRef bolAllEdited As Boolean, _
        ByRef bolDeleted As Boolean _
        )
        Dim intCount As Integer
        Dim intEditCount As Integer
        Dim intExistCount As Integer
        Dim intDelCount As Integer

        intEditCount = 0
        intExistCount = 0
        intDelCount = 0

        For intCount = 0 To lstTrack.SelectedItems.Count - 1
            ' If any selected position yields Nothing, all three results take their negative
            ' values and counting stops.
            If SelectedObject(intCount) Is Nothing Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                bolAllEdited = False
                bolDeleted = False
                Exit Sub
            End If
            With SelectedObject(intCount)
                If .IsEntry Then
                    intEditCount += 1
                End If
                If .IsExist Then
                    intExistCount += 1
                End If
                If .IsDeleted Then
                    intDelCount += 1
                End If
            End With
        Next

        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If
        If intEditCount = lstTrack.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If
        If intDelCount > 0 Then
            bolDeleted = True
        Else
            bolDeleted = False
        End If
    End Sub

#End Region

#Region "SetEnabled : 各種ボタンを活性、非活性にする"

    ''' <summary>
    ''' Each SetEnabled method keeps the form button, the matching context-menu item and the main
    ''' form's menu item in step.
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
    ''' Copy has no button on this view, only the context-menu and main-menu items; Paste below is
    ''' the same.
    ''' </summary>
    Private Sub SetEnabledCopyButton( _
    ByVal bEnabled As Boolean _
    )
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledPasteButton( _
    ByVal bEnabled As Boolean _
    )
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

#End Region

#Region " リスト操作 "

    Private Sub lstTrack_KeyUp( _
        ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs _
        )
        ' Keyboard selection changes do not refresh the commands on their own, so this handler
        ' does it.
        SetButtonsEnabled()
    End Sub

    Private Sub lstTrack_MouseUp( _
        ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs _
        )
        ' Mouse selection changes refresh the commands the same way.
        SetButtonsEnabled()
    End Sub
#End Region

#Region "MainMenu 初期入力処理"

    ''' <summary>
    ''' Clears counters for the selected tracks, or for all tracks when none is selected: the shared
    ''' settings object gets its target and limit counts, FCounterClear works on it, and on OK each
    ''' target track is updated and its row redrawn. An empty collection shows an error and changes
    ''' nothing.
    ''' </summary>
    Public Sub ClearCounterProcess()

        'データ確認
        If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        '「CounterLimitSetting」

        With myResultCounterLimitSetting
            .SelectedItemCount = lstTrack.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
            End If

            ' The properties are passed ByRef, so the values GetCountType writes are copied back
            ' into the settings object.
            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)

        End With


        ' The dialog works on myResultCounterLimitSetting, whose Target decides below which tracks
        ' are updated.
        Dim objFCounterClear As New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Track.FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)

        Dim intLoop As Integer
        With objFCounterClear
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
                        ' For all items the row index is used directly as collection index, which
                        ' holds because every track has a row in collection order.
                        For intLoop = 0 To lstTrack.Items.Count - 1
                            Call myResultCounterLimitSetting.UpdateCounterClearSettingTrack(Me.GetObject(intLoop))
                            Call DispListViewItem(lstTrack.Items(intLoop))
                        Next
                    Case DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
                        For intLoop = 0 To lstTrack.SelectedItems.Count - 1
                            ' The selected position gives the track through its row Tag, and the
                            ' same position gives the row to redraw.
                            Call myResultCounterLimitSetting.UpdateCounterClearSettingTrack(SelectedObject(intLoop))
                            Call DispListViewItem(lstTrack.SelectedItems(intLoop))
                        Next
                End Select

            End If

        End With

        'ボタン制御
        SetButtonsEnabled()

        With objFCounterClear
            .Dispose()
        End With

        lstTrack.Focus()


        ' The tree is updated even when the dialog was cancelled.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' Same flow as ClearCounterProcess but through FCounterLimit, applying limits with
    ''' UpdateLimitSettingTrack, which also receives AuthSetting.UserAndTrack.
    ''' </summary>
    Public Sub CounterLimitSettingProcess()
        'データチェック

        If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        '「CounterLimitSetting」

        With myResultCounterLimitSetting
            .SelectedItemCount = lstTrack.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
            End If

            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)

        End With

        Dim objFCounterLimit As New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Track.FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        Dim intLoop As Integer
        With objFCounterLimit
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
                        For intLoop = 0 To lstTrack.Items.Count - 1
                            ' Each track is updated before its row is redrawn, so the row shows
                            ' the new limit at once.
                            Call myResultCounterLimitSetting.UpdateLimitSettingTrack(Me.GetObject(intLoop), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            Call DispListViewItem(lstTrack.Items(intLoop))
                        Next
                    Case DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem
                        For intLoop = 0 To lstTrack.SelectedItems.Count - 1
                            Call myResultCounterLimitSetting.UpdateLimitSettingTrack(SelectedObject(intLoop), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            Call DispListViewItem(lstTrack.SelectedItems(intLoop))
                        Next
                End Select
            End If
        End With


        'ボタン制御
        SetButtonsEnabled()


        With objFCounterLimit
            .Dispose()
        End With

        lstTrack.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub


    ''' <summary>
    ''' Sets intDataCount to the number of target tracks and counts how many have the total, colour
    ''' and black-and-white limits on; three targets where two have a total limit and one a colour
    ''' limit give 2, 1, 0 and 3. An unlisted target leaves intDataCount unchanged and the other
    ''' counts at 0.
    ''' </summary>
    Private Sub GetCountType( _
                                ByVal objTargetType As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType, _
                                ByRef intTotalLimitOnCount As Integer, _
                                ByRef intColorLimitOnCount As Integer, _
                                ByRef intBwLimitOnCount As Integer, _
                                ByRef intDataCount As Integer _
                                )
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0

        Dim intLoop As Integer
        Dim objTrackSetting As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
        Select Case objTargetType
            Case DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = lstTrack.Items.Count
                For intLoop = 0 To lstTrack.Items.Count - 1
                    With Me.GetObject(intLoop).TrackSetting
                        ' Each TrackSetting is copied before its limit flags are read.
                        objTrackSetting = .Copy
                        If objTrackSetting.TotalPrint.IsLimitOn Then
                            intTotalLimitOnCount += 1
                        End If
                        If objTrackSetting.ColorPrint.IsLimitOn Then
                            intColorLimitOnCount += 1
                        End If
                        If objTrackSetting.BwPrint.IsLimitOn Then
                            intBwLimitOnCount += 1
                        End If
                    End With
                Next

            Case DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.CResultCounterLimitSetting.TargetType.SelectedItem

                intDataCount = lstTrack.SelectedItems.Count
                For intLoop = 0 To lstTrack.SelectedItems.Count - 1
                    With SelectedObject(intLoop).TrackSetting
                        objTrackSetting = .Copy
                        If objTrackSetting.TotalPrint.IsLimitOn Then
                            intTotalLimitOnCount += 1
                        End If
                        If objTrackSetting.ColorPrint.IsLimitOn Then
                            intColorLimitOnCount += 1
                        End If
                        If objTrackSetting.BwPrint.IsLimitOn Then
                            intBwLimitOnCount += 1
                        End If
                    End With
                Next

        End Select

    End Sub

#End Region

#Region "List 編集メニュー & Double Click"
    Private Sub lstTrack_DoubleClick( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs _
    )
        ' Double-click goes through the Edit button so it follows the same path; PerformClick
        ' raises Click only when the button can be selected, so a disabled Edit button makes this
        ' do nothing.
        btnEdit_AcsD.PerformClick()
    End Sub

#End Region

#Region "Context Menu"

#Region "ctmEdit_Click : 「編集」が選択された場合、編集ボタンがクリックされたものと置き換える"
    Private Sub ctmEdit_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs _
    ) Handles ctmEdit.Click
        ' Routes to the button handler so the same enablement and edit path apply.
        btnEdit_AcsD.PerformClick()
    End Sub
#End Region


#Region "ctmRemove_Click : 「削除」が選択された場合、削除ボタンがクリックされたものと置き換える"
    Private Sub ctmRemove_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs _
    ) Handles ctmRemove.Click
        ' Routes to the delete button handler, so confirmation and box handling are shared.
        btnDelete_Acs.PerformClick()
    End Sub
#End Region

#Region " 「表示項目設定」が選択された場合、それに対応するボタンがクリックされたものと置き換える "
    Private Sub ctmListColumnSetting_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs _
    ) Handles ctmListColumnSetting.Click
        btnListColumnSetting_AcsD.PerformClick()
    End Sub
#End Region

#Region " 「追加」が選択された場合、それに対応するボタンがクリックされたものと置き換える "
    Private Sub ctmAppend_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs _
    ) Handles ctmAppend.Click
        btnAdd_AcsD.PerformClick()
    End Sub
#End Region

#Region "Paste"

    ''' <summary>
    ''' Pastes clipboard tracks: each one fills the next non-existing slot at or after the first
    ''' selected row, or is appended while entries stay below the first count from CTrack.DataCount.
    ''' Each pasted record is flagged, given an ID when appended, validated, and then the list is
    ''' rebuilt with the earlier selection restored.
    ''' </summary>
    Public Sub PasteProcess()
        Dim objCopyData As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection
        Dim intLopp As Integer
        Dim intDataLopp As Integer
        Dim intModify As Integer
        Dim intDataCount As Integer
        Dim intEntryCount As Integer
        Dim intEmptyCount As Integer
        Dim intErrorCount As Integer
        Dim intUpdateCount As Integer
        Dim intModifyIndex As Integer
        Dim enumUpdateFlag As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag
        Dim strTrackId As String
        Dim arrItemList() As Integer
        Dim StrMessage As String = ""
        Dim blnIsMonoMachine As Boolean = m_DeviceInfo.IsMonoMachine

        ' Gets the tracks to paste from the clipboard for this device; if fewer come back than
        ' were copied, the user is asked whether to continue.
        objCopyData = DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility.CTrack.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, _
                                                                                                      m_ParameterInfo.FDeviceView.ClipBoardPasteTrack, _
                                                                                                      Me.m_DeviceInfo, _
                                                                                                         Me.m_DeviceManagementInfo)

        ' Asked only when the counts differ, and No cancels before anything changes.
        If Me.m_ParameterInfo.FDeviceView.ClipBoardCountTrack <> objCopyData.Count AndAlso _
            Me.myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        If objCopyData.Count < 1 Then
            Exit Sub
        End If

        ' The search starts at the first selected row, or past the last row when nothing is
        ' selected, which sends the first track to the append branch.
        If lstTrack.SelectedItems.Count = 0 Then
            intModifyIndex = Me.lstTrack.Items.Count         'end of list
        Else
            intModifyIndex = lstTrack.SelectedIndices(0)     'sellected row
        End If

        strTrackId = ""
        ' Elements 1 to n hold the selected row indices, so UBound is 0 when nothing was selected.
        ReDim arrItemList(lstTrack.SelectedItems.Count)

        If lstTrack.SelectedItems.Count > 0 Then
            For intLopp = 0 To lstTrack.SelectedItems.Count - 1
                arrItemList(intLopp + 1) = lstTrack.SelectedIndices(intLopp)
            Next intLopp
        End If

        ' Counts are taken once; intEntryCount is then advanced by hand for each append.
        Call Utility.CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intDataCount, intEntryCount, intEmptyCount, intErrorCount)

        For intLopp = 0 To objCopyData.Count - 1

            intModify = SearchPasteItemByList(intModifyIndex)
            With m_DeviceInfo.DeviceData.Authentication.TrackCollection
                If intModify < 0 Then
                    ' Pasting stops once entries reach that count, and any remaining clipboard
                    ' tracks are dropped without a message.
                    If intEntryCount >= intDataCount Then
                        Exit For
                    End If

                    'Update Flg="0" の時
                    .Add(objCopyData.Item(intLopp).Copy)
                    intEntryCount += 1
                    ' An appended track gets the new collection count as its ID: with 7 tracks
                    ' before, it sits at index 7 with TrackID "8".
                    intUpdateCount = .Count - 1

                    intDataLopp = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count
                    strTrackId = intDataLopp.ToString
                    enumUpdateFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended

                Else
                    'Update Flg="1" の時
                    intUpdateCount = intModify
                    strTrackId = .Item(intUpdateCount).TrackSetting.TrackID
                    enumUpdateFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                    .Item(intUpdateCount) = objCopyData(intLopp).Copy
                End If

                With .Item(intUpdateCount)
                    .EditFlag = enumUpdateFlag
                    .TrackSetting.TrackID = strTrackId
                    ' Pasted tracks never carry a pending counter clear.
                    .IsExecuteCounterClear = False
                End With

                ' Each pasted track is validated at its own index against the whole working
                ' collection, and failing ones are flagged OnError.
                If Not Utility.CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                                 m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                                 m_DeviceInfo.DeviceData.Authentication.TrackCollection(intUpdateCount), intUpdateCount, _
                                                 m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                                                 StrMessage) Then
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection(intUpdateCount).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                End If
            End With
            ' The next search starts after the slot just filled; after an append intModify is -1,
            ' so it restarts at row 0.
            intModifyIndex = intModify + 1
        Next intLopp

        Call DispListView()

        'Restore Selected Row
        lstTrack.SelectedItems.Clear()
        ' DispListView selected row 0, so the selection is cleared and the rows selected before
        ' pasting are selected again by index; appended rows come after them, so those indexes
        ' still name the same rows.
        If UBound(arrItemList) > 0 Then
            For intLopp = 1 To UBound(arrItemList)
                lstTrack.Items(arrItemList(intLopp)).Selected = True
            Next intLopp
        End If

        'ボタン制御
        GetDataCount()
        SetButtonsEnabled()
        lstTrack.Focus()


        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub


    Private Function SearchPasteItemByList( _
                                    ByVal intFirstListIndex As Integer _
                                    ) As Integer

        Dim intListLoop As Integer
        Dim intReturn As Integer
        intReturn = -1

        ' Returns the first row at or after intFirstListIndex whose track does not exist yet, or
        ' -1 when the start is past the end or no such row follows.
        If intFirstListIndex <= lstTrack.Items.Count - 1 Then
            For intListLoop = intFirstListIndex To lstTrack.Items.Count - 1
                If Me.GetObject(GetObjectIndex(lstTrack.Items(intListLoop))).IsExist = False Then
                    intReturn = intListLoop
                    Exit For
                End If
            Next
        End If
        Return intReturn
    End Function

#End Region


#Region "Copy"
    ''' <summary>
    ''' Copies only the selected tracks that are entries into a new collection and hands it to the
    ''' main form's track clipboard, so the clipboard can hold fewer tracks than were selected.
    ''' </summary>
    Public Sub CopyProcess()
        Dim intLoop As Integer
        Dim objCopyData As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo
        Dim objClipBoardList As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection

        For intLoop = 0 To lstTrack.SelectedItems.Count - 1
            objCopyData = SelectedObject(intLoop).Copy
            If objCopyData.IsEntry = True Then
                objClipBoardList.Add(objCopyData)
            End If
        Next intLoop

        m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objClipBoardList)
        ' Commands are refreshed so that Paste reflects the new clipboard count.
        SetButtonsEnabled()
    End Sub

    Private Sub ctmCopy_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles ctmCopy.Click
        CopyProcess()
    End Sub

    Private Sub ctmPaste_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles ctmPaste.Click
        PasteProcess()
    End Sub


#End Region

#End Region

    ''' <summary>
    ''' Detaches every non-deleted user whose TrackID equals strID and whose TrackName is not empty
    ''' by clearing both fields, keeping the user; the baseline user found by AuthNo in
    ''' DeviceDataB02 then decides the user's edit flag.
    ''' </summary>
    Private Sub delUserTrack(ByVal strID As String)
        Dim objCUserInfo As bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo

        For intIdx As Integer = 0 To Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1
            With Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intIdx)

                ' Users already flagged deleted are left as they are.
                If .IsDeleted Then Continue For

                If .AuthUserSetting.TrackID = strID AndAlso _
                   (Not .AuthUserSetting.TrackName.Equals("")) Then

                    ' 部門が同一の場合でもユーザー情報は削除しない。
                    .AuthUserSetting.TrackID = ""
                    .AuthUserSetting.TrackName = ""

                    Try
                        ' A user without an AuthNo gets no baseline lookup and keeps its flag.
                        If .AuthUserSetting.AuthNo.Equals("") = False Then
                            ' The baseline user is looked up by AuthNo converted with CInt, and
                            ' copied before it is compared.
                            objCUserInfo = Me.m_DeviceInfo.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(.AuthUserSetting.AuthNo))
                            If objCUserInfo IsNot Nothing Then objCUserInfo = objCUserInfo.Copy()
                            ' Only Registered and Modified are re-derived from the baseline user.
                            ' A Registered user becomes Modified if clearing the track made it
                            ' differ, and a Modified user returns to Registered if it now matches
                            ' the baseline again. Appended and error flags are not touched.
                            If .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                                If objCUserInfo IsNot Nothing Then
                                    If Not .Equals(objCUserInfo) Then
                                        .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                                    End If
                                End If
                            ElseIf .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified Then
                                If objCUserInfo IsNot Nothing Then
                                    If .Equals(objCUserInfo) Then
                                        .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                                    End If
                                End If
                            End If
                        End If
                    Finally
                        objCUserInfo = Nothing
                    End Try
                End If
            End With

        Next intIdx
    End Sub

    ''' <summary>
    ''' Returns the number of boxes in the working box list owned by the track ID, or 0 for a null
    ''' or empty ID or when ItemByTrackID returns Nothing; the delete handler compares this with 0
    ''' and with 150.
    ''' </summary>
    Private Function CountOwnerBox(ByVal sTrackID As String) As Integer
        If sTrackID Is Nothing OrElse sTrackID.Length = 0 Then
            Return 0
        End If

        Dim objUserBoxList As DataObjectV62.Device.Box.CUserBoxList = Nothing
        objUserBoxList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByTrackID(sTrackID)
        If objUserBoxList Is Nothing Then
            Return 0
        End If

        Return objUserBoxList.Count
    End Function

#End Region

End Class
End Namespace
