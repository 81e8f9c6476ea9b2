' A Windows Forms MDI child that lists a device's track entries in a list view and lets the user
' add, edit one or several, delete, copy, paste, clear counters and set limits on them. Every
' change is made to m_DeviceInfo.DeviceData.Authentication.TrackCollection. The matching
' collection in DeviceDataB02 serves as the baseline that decides whether an entry is flagged
' Appended, Registered or Modified. Each list row stores its collection index in Tag, so the list
' order must keep matching the collection order. After each change the code refreshes the entry
' count, redraws rows, recomputes which buttons and menus are enabled and asks m_ParameterInfo to
' update the tree.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.Parameter
Namespace GUI.MdiChild.AuthSetting
    Public Class MfpTrackSetting : Inherits AbstractMfpView

        ''' <summary>
        ''' Built in myInit with the message box title from the parameter info. Every error and
        ''' yes/no prompt on this view goes through it.
        ''' </summary>
        Private myMessageBox As CMessageBox
        ''' <summary>
        ''' Unit text shown after the count label. It is taken once from the label's design-time
        ''' text, with a leading space, before any count overwrites that text.
        ''' </summary>
        Private myItemUnit As String
        ''' <summary>
        ''' Separator placed between the entry count and the maximum, for example "12 / 1000"
        ''' followed by myItemUnit.
        ''' </summary>
        Private mySpltUnit As String

        ''' <summary>
        ''' Free slot count filled by GetDataCount. Zero means no slot is left, which turns
        ''' IsDataFull to False and disables Add and Paste.
        ''' </summary>
        Private myEmptyCount As Integer
        ''' <summary>
        ''' Number of registered entries as last reported by Utility.CTrack.DataCount through
        ''' GetDataCount.
        ''' </summary>
        Private myEntryCount As Integer

        ''' <summary>
        ''' One settings object shared by the counter clear and limit dialogs. Its Target and
        ''' per-kind counts are overwritten before each dialog opens, and only IsMonochrom is set
        ''' once at init.
        ''' </summary>
        Private myResultCounterLimitSetting As CResultCounterLimitSetting

#Region " Windows フォーム デザイナで生成されたコード "

        ''' <summary>
        ''' The three infos go to the base view. myInit runs only after InitializeComponent because
        ''' it reads controls the designer creates, such as lblTrackItemCount and lstTrack.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As v4.DataObjectV613.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()
            myInit()

        End Sub
#End Region

#Region " オブジェクトの破棄 "

#End Region

#Region " フィールド "
#End Region

#Region " フォームの初期化 "
        Private Sub myInit()
            ' The message box and the counter settings object must exist before any handler runs,
            ' because delete, edit and counter actions all use them.
            myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
            myResultCounterLimitSetting = New CResultCounterLimitSetting

            ' The mono flag is copied once, so the counter dialogs treat a monochrome device
            ' without colour limits for the life of this view.
            myResultCounterLimitSetting.IsMonochrom = m_DeviceInfo.IsMonoMachine

            CFormUtility.SetControlStyle(Me, ToolTip1)
            CFormUtility.SetResourceContext(Me, EditContextMenuTrack)

            ' The list view gets its style and columns before any rows are added, because
            ' DispListView fills subitems in the column order set here.
            InitListView()

            ' This must run before the first DispEntryCount call, which overwrites the label. Read
            ' later, the unit would contain a count.
            myItemUnit = Space(1) + lblTrackItemCount.Text
            mySpltUnit = Space(1) + "/" + Space(1)

            ' These handlers are wired here rather than with Handles. Mouse and key releases can
            ' change the selection, so each one recomputes button states, and a double-click is
            ' routed to the Edit button.
            AddHandler lstTrack.MouseUp, AddressOf lstTrack_MouseUp
            AddHandler lstTrack.KeyUp, AddressOf lstTrack_KeyUp
            AddHandler lstTrack.DoubleClick, AddressOf lstTrack_DoubleClick

        End Sub
        Private Sub InitListView()
            ' CFormUtility styles the list and attaches the edit context menu. Then
            ' CTrack.ResetListColumns builds the columns from the saved TrackListColumn settings.
            CFormUtility.SetListViewStyle(lstTrack, EditContextMenuTrack, ctlIconList.Items, True)
            Utility.CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)
        End Sub
#End Region

#Region "単一項目操作"
        ''' <summary>
        ''' Returns True for every track, so every entry gets a row. Because of that, the row
        ''' counter in DispListView equals the collection index stored in Tag.
        ''' </summary>
        Private Function IsView(ByVal objTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo) As Boolean
            Return True
        End Function
        ''' <summary>
        ''' Turns one field of a track into display text. intItemNo is the ItemNo of a
        ''' TrackListColumn entry, and any number with no case here gives an empty string.
        ''' </summary>
        Private Function GetItemData(ByVal objTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo, ByVal intItemNo As Integer) As String
            Select Case intItemNo
                Case 0                      '編集状態
                    Return m_ParameterInfo.GetStatusMessage(objTrackInfo.EditFlag)
                Case 1                      'トラックIDか部門名か
                    ' In password track mode the column shows TrackInfo; otherwise it shows
                    ' TrackName.
                    If m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) = True Then
                        Return objTrackInfo.TrackSetting.TrackInfo
                    Else
                        Return objTrackInfo.TrackSetting.TrackName
                    End If
                Case 2                                                  '印刷
                    ' The print column comes from the whole TrackSetting, while the copy, scan,
                    ' fax, PC print and PC send columns each pass their three-way enable value to
                    ' GetFunctionEnabled3way.
                    Return m_ParameterInfo.GetTrackPrintEnabled(objTrackInfo.TrackSetting)
                Case 3                                                  'コピー
                    Return m_ParameterInfo.GetFunctionEnabled3way(objTrackInfo.TrackSetting.FunctionLimit.EnableCopy2)
                Case 4                                                  'スキャン
                    Return m_ParameterInfo.GetFunctionEnabled3way(objTrackInfo.TrackSetting.FunctionLimit.EnableScan2)
                Case 5                                                  'FAX送信
                    Return m_ParameterInfo.GetFunctionEnabled3way(objTrackInfo.TrackSetting.FunctionLimit.EnableFaxSend2)
                Case 6                                                  'PC印刷
                    Return m_ParameterInfo.GetFunctionEnabled3way(objTrackInfo.TrackSetting.FunctionLimit.EnablePrint2)
                Case 7                                                  'PC送信
                    Return m_ParameterInfo.GetFunctionEnabled3way(objTrackInfo.TrackSetting.FunctionLimit.EnablePrintSend2)
                Case 8                                                  '合計グラフ(リミット,カウンター)
                    ' Each counter column combines the limit switch, the limit value and the
                    ' current counter. The total counter is chosen by the mono flag, and the
                    ' colour and BW counters by the UserAndTrack setting.
                    Return m_ParameterInfo.GetCounterLimit(objTrackInfo.TrackSetting.TotalPrint.IsLimitOn, _
                                                           objTrackInfo.TrackSetting.TotalPrint.Limit, _
                                                           objTrackInfo.TrackCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))
                Case 9                                                   'カラーグラフ(リミット,カウンター)
                    Return m_ParameterInfo.GetCounterLimit(objTrackInfo.TrackSetting.ColorPrint.IsLimitOn, _
                                                           objTrackInfo.TrackSetting.ColorPrint.Limit, _
                                                           objTrackInfo.TrackCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 10                                                  'BWグラフ(リミット,カウンター)
                    Return m_ParameterInfo.GetCounterLimit(objTrackInfo.TrackSetting.BwPrint.IsLimitOn, _
                                                           objTrackInfo.TrackSetting.BwPrint.Limit, _
                                                             objTrackInfo.TrackCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 11                                                 'パスワード
                    Return objTrackInfo.TrackSetting.TrackPassword
                Case 13
                    ' The box limit column shows the box-number limit switch and value.
                    Return m_ParameterInfo.GetBoxLimit(objTrackInfo.TrackSetting.BoxNumberLimit.IsLimitOn, objTrackInfo.TrackSetting.BoxNumberLimit.Limit)
                Case 14
                    ' The AccountStop value "On" goes through the parameter info's default
                    ' indexer, and any other value goes through AccountNonStop.
                    If objTrackInfo.TrackSetting.AccountStop = "On" Then
                        Return m_ParameterInfo(objTrackInfo.TrackSetting.AccountStop)
                    Else
                        Return m_ParameterInfo.AccountNonStop(objTrackInfo.TrackSetting.AccountStop)
                    End If
                Case 12
                    ' The box count is looked up by TrackID in the baseline box list of
                    ' DeviceDataB02, not in the box list being edited.
                    Return Utility.CTrack.GetTrackBoxCount(objTrackInfo.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList).ToString()
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region " リストビュー操作 "
        ''' <summary>
        ''' Rebuilds every row from the track collection. The status text is the row's main text and
        ''' each visible column from index 1 on becomes a subitem in column order. It then
        ''' reselects, recomputes buttons and refreshes the count.
        ''' </summary>
        Public Sub DispListView()
            Dim i As Integer
            Dim j As Integer = 0
            Dim objItems As ListView.ListViewItemCollection
            Dim objListViewItem As ListViewItem

            Me.Cursor = Cursors.WaitCursor

            With lstTrack
                .BeginUpdate()
                ' The selection, the old rows and any sorter are dropped so rows come back in
                ' collection order. Tag-based lookups rely on that order.
                .SelectedIndices.Clear()
                .Items.Clear()
                .ListViewItemSorter = Nothing
                objItems = .Items

                For Each objTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo In m_DeviceInfo.DeviceData.Authentication.TrackCollection
                    If IsView(objTrackInfo) = True Then
                        ' Column 0 is always the edit status. Its icon index comes from
                        ' UCtlIconListAuth for this track.
                        objListViewItem = objItems.Add(GetItemData(objTrackInfo, 0), UCtlIconListAuth.GetImageIndex(objTrackInfo))
                        ' Only visible columns add subitems, so the subitem count equals the
                        ' visible column count. DispListViewItem depends on this layout.
                        For i = 1 To m_ParameterInfo.TrackListColumn.Count() - 1
                            If m_ParameterInfo.TrackListColumn(i).ColumnVisible = True Then
                                objListViewItem.SubItems.Add(GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(i).ItemNo))
                            End If
                        Next
                        ' Tag holds the collection index, for example 0, 1, 2 for three tracks.
                        ' GetObjectIndex reads it back for every later lookup.
                        objListViewItem.Tag = j
                        objListViewItem = Nothing
                        j += 1
                    End If
                Next
                .EndUpdate()
                ' Items.Clear has removed the selection, so whenever rows exist the first row is
                ' selected and the buttons have a target.
                If .Items.Count > 0 _
                   AndAlso .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End With
            ' SetButtonsEnabled reads myEmptyCount from the previous GetDataCount, so callers that
            ' change the count run GetDataCount first, as the Load handler does.
            SetButtonsEnabled()
            GetDataCount()
            Me.Cursor = Cursors.Default
        End Sub

        ''' <summary>
        ''' Rewrites the text and icon of one existing row in place, using the track found through
        ''' its Tag. The row must have been built by DispListView with the current column set, or
        ''' the subitem indexes will not line up.
        ''' </summary>
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            Dim i As Integer
            Dim objTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo

            objTrackInfo = Me.m_DeviceInfo.DeviceData.Authentication.TrackCollection(GetObjectIndex(objListViewItem))

            objListViewItem.ImageIndex = UCtlIconListAuth.GetImageIndex(objTrackInfo)

            With objListViewItem.SubItems
                ' j counts visible columns only. For example, if columns 1 and 3 are visible,
                ' their texts land in subitems 1 and 2.
                Dim j As Integer = 0
                .Item(j).Text = GetItemData(objTrackInfo, 0)
                For i = 1 To m_ParameterInfo.TrackListColumn.Count() - 1
                    If m_ParameterInfo.TrackListColumn(i).ColumnVisible = True Then
                        j += 1
                        .Item(j).Text = GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(i).ItemNo)
                    End If
                Next
            End With

        End Sub
        ''' <summary>
        ''' Redraws every existing row without rebuilding the list, so selection and row order stay
        ''' as they are. It is only correct while rows and collection positions still match.
        ''' </summary>
        Private Sub UpDateListView()
            For Each objListViewItem As ListViewItem In lstTrack.Items()
                DispListViewItem(objListViewItem)
            Next

        End Sub
        Private Sub MfpTrackSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        End Sub
        Private Sub MfpTrackSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            ' The count is taken before the list is built, so the Add button state computed inside
            ' DispListView already sees the current free slot count.
            GetDataCount()
            DispListView()
        End Sub
        ''' <summary>
        ''' Opens the column settings dialog on the current column set. After OK, the list is fully
        ''' re-laid out because both the column set and the subitem layout change.
        ''' </summary>
        Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
            Dim objListColumnSetting As Common.FListColumnSetting
            objListColumnSetting = New Common.FListColumnSetting(m_ParameterInfo.TrackListColumn, m_ParameterInfo.HelpFolderPath)
            ' Any exception from the dialog or the refresh is shown in an error message. The dialog
            ' is disposed in every case.
            Try
                With objListColumnSetting
                    If .ShowDialog() = DialogResult.OK Then
                        ' The dialog result replaces the saved columns. The columns are rebuilt
                        ' and resized before DispListView so that the new subitems match them.
                        m_ParameterInfo.TrackListColumn = .ListColumnCollection()
                        Utility.CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)
                        CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, lstTrack)

                        DispListView()
                        ' The tree is told about the change, with all three flags False.
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                    End If
                End With
            Catch ex As Exception
                myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
            Finally
                objListColumnSetting.Dispose()
                objListColumnSetting = Nothing
            End Try
        End Sub
        ''' <summary>
        ''' Creates one new track either from the default template or from a template picked in a
        ''' list, then opens the edit dialog on it. The track is added to the collection only when
        ''' that dialog returns OK.
        ''' </summary>
        Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click
            Dim objTemplate As v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()
            Dim objNewTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo = Nothing
            Dim intLine As Integer
            Dim isMono As Boolean = m_DeviceInfo.IsMonoMachine

            ' With auto-apply on, the template at DefaultIndex is converted directly and no list
            ' is shown. Otherwise a cancelled list leaves objNewTrackInfo as Nothing and nothing
            ' is added.
            If objTemplate.TrackTemplateAutoApply Then
                ' ConvertItem receives Nothing as its target and its result is used as the new
                ' track.
                objNewTrackInfo = v4.DataConvertV613.UnityToUnity.V50toV613.UserAuth.CTrack.ConvertItem(objTemplate.TrackTemplateListV50(objTemplate.TrackTemplateList.DefaultIndex).Template, objNewTrackInfo, isMono)
            Else
                Dim FList As Track.Template.FList = New Track.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
                If FList.ShowDialog = DialogResult.OK Then
                    objNewTrackInfo = v4.DataConvertV613.UnityToUnity.V50toV613.UserAuth.CTrack.ConvertItem(FList.SelectedTemplateV50.Template, objNewTrackInfo, isMono)
                End If
                FList.Dispose()
                FList = Nothing
            End If

            If Not (objNewTrackInfo Is Nothing) Then
                ' On a monochrome device the BW and colour print settings from the template are
                ' reset to their defaults.
                If (isMono) Then
                    objNewTrackInfo.TrackSetting.BwPrint.SetDefault()
                    objNewTrackInfo.TrackSetting.ColorPrint.SetDefault()
                End If

                Dim objFEdit As New Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
                objNewTrackInfo.IsDisplayValue = False
                ' While the dialog is open the draft is flagged NotRegistered and its values are
                ' hidden; OK switches it to Appended and visible.
                objNewTrackInfo.EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                With objFEdit
                    ' ListIndex is the current row count, which is the position the track will
                    ' take once appended.
                    .ListIndex = lstTrack.Items.Count
                    ' The edit and original objects are separate copies, so changes in the dialog
                    ' do not alter the baseline it compares against.
                    .EditTrackInfo = objNewTrackInfo.Copy()
                    .OriginalTrackInfo = objNewTrackInfo.Copy()
                    .TrackBoxCount = 0

                    If .ShowDialog = DialogResult.OK Then
                        .EditTrackInfo.EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                        .EditTrackInfo.IsDisplayValue = True
                        ' The track is appended at the end of the collection, and then the counts
                        ' and the full list are rebuilt.
                        m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)
                        GetDataCount()
                        DispListView()
                        ' DispListView has already selected row 0, so the selection is cleared
                        ' before the new last row is selected.
                        ClearSelectedRow()
                        ' The new department was appended to the collection, so it sits on the
                        ' last row.
                        intLine = lstTrack.Items.Count
                        lstTrack.Items(intLine - 1).Selected = True
                        SetButtonsEnabled()
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                    End If
                End With
                objFEdit.Dispose()
            End If
            ' Focus goes back to the list whether the user confirmed, cancelled or no template was
            ' chosen.
            lstTrack.Focus()
        End Sub
        ''' <summary>
        ''' Deselects every selected row; other rows are left unchanged.
        ''' </summary>
        Private Sub ClearSelectedRow()
            For Each objListViewItem As ListViewItem In lstTrack.SelectedItems
                objListViewItem.Selected = False
            Next
        End Sub
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
            ' No selection shows an error, one selected row opens the single-item editor and two
            ' or more open the multi-item editor.
            Select Case lstTrack.SelectedItems.Count
                Case 0
                    myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                    Exit Sub
                Case 1
                    SingleEdit()
                Case Else
                    MultiEdit()
            End Select

            Exit Sub
        End Sub
#End Region

#Region "複数項目操作"
        ''' <summary>
        ''' Edits several selected tracks in one dialog. GetList builds the shared starting values
        ''' and per-field states, and SetList writes the confirmed result back to each selected
        ''' track.
        ''' </summary>
        Private Sub MultiEdit()
            Dim objEditState As New CTrackEditState
            Dim objEditInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo
            Dim objOriginalInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo

            ' GetList must run first, because it fills objEditState that both the dialog and
            ' SetList use.
            objEditInfo = GetList(objEditState)
            objOriginalInfo = New Global.DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo()
            objOriginalInfo.SetDefault()
            Dim frmEdit As New Track.FEdit(m_ParameterInfo, m_DeviceInfo, False)
            With frmEdit
                ' ListIndex -1 and a default original are used because no single entry is being
                ' edited.
                .ListIndex = -1
                .EditState = objEditState
                .EditTrackInfo = objEditInfo
                .OriginalTrackInfo = objOriginalInfo
                .TrackBoxCount = 0

                If .ShowDialog = DialogResult.OK Then
                    ' Rows are redrawn in place rather than rebuilt, so the multi-row selection
                    ' survives the update.
                    SetList(.EditTrackInfo, objEditState)
                    UpDateListView()
                    lstTrack.Focus()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If
            End With
            frmEdit.Dispose()
            frmEdit = Nothing
        End Sub

        ''' <summary>
        ''' For each selected track, every editable field is passed through its own edit-state
        ''' object's Move with the dialog value and the track's value. The track is then validated
        ''' and its EditFlag is set.
        ''' </summary>
        Private Sub SetList(ByVal objEdit As v4.DataObjectV613.Device.UserAuth.CTrackInfo, ByVal objEditState As CTrackEditState)
            Dim objTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo
            Dim i As Integer
            Dim intIndex As Integer
            Dim mErrMesg As String = String.Empty

            ' SelectedObjectIndex maps the i-th selected row to its collection index, and Me(...)
            ' gives the track stored there.
            For i = 0 To lstTrack.SelectedItems.Count - 1
                intIndex = SelectedObjectIndex(i)
                objTrackInfo = Me(intIndex)

                With objEditState
                    .PasswordText.Move(objEdit.TrackSetting.TrackPassword, objTrackInfo.TrackSetting.TrackPassword)
                    .TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, objTrackInfo.TrackSetting.TrackInfo)
                    .ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, objTrackInfo.TrackSetting.ColorPrint.IsPrint)
                    .BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, objTrackInfo.TrackSetting.BwPrint.IsPrint)
                    .ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, objTrackInfo.TrackSetting.ColorSend.IsSend)
                    .LimitSetting.Move(objEdit.TrackSetting, objTrackInfo.TrackSetting, objEdit.IsExecuteCounterClear, objTrackInfo.IsExecuteCounterClear)
                    .BoxLimitSetting.Move(objEdit.TrackSetting, objTrackInfo.TrackSetting)
                    .AccountStopSetting.Move(objEdit.TrackSetting.IsAccountStop, objTrackInfo.TrackSetting.IsAccountStop)
                    .CopyCustomPatternEnable.Move(objEdit.TrackSetting.CopyCustomPattern.IsEnable, objTrackInfo.TrackSetting.CopyCustomPattern.IsEnable)
                    .ScanCustomPatternEnable.Move(objEdit.TrackSetting.ScanCustomPattern.IsEnable, objTrackInfo.TrackSetting.ScanCustomPattern.IsEnable)
                    .CopyCustomPattern.Move(objEdit.TrackSetting.CopyCustomPattern.CustomPattern, objTrackInfo.TrackSetting.CopyCustomPattern.CustomPattern)
                    .ScanCustomPattern.Move(objEdit.TrackSetting.ScanCustomPattern.CustomPattern, objTrackInfo.TrackSetting.ScanCustomPattern.CustomPattern)
                    .CopyEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableCopy2, objTrackInfo.TrackSetting.FunctionLimit.EnableCopy2)
                    .FaxEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableFaxSend2, objTrackInfo.TrackSetting.FunctionLimit.EnableFaxSend2)
                    .PrintEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnablePrint2, objTrackInfo.TrackSetting.FunctionLimit.EnablePrint2)
                    .ScanEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableScan2, objTrackInfo.TrackSetting.FunctionLimit.EnableScan2)
                    .PrintSendEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnablePrintSend2, objTrackInfo.TrackSetting.FunctionLimit.EnablePrintSend2)

                    ' Failed validation gives OnError. Otherwise the flag depends on the baseline:
                    ' an index past the end of the baseline gives Appended, equal to the baseline
                    ' gives Registered, and anything else gives Modified. For example, with a
                    ' baseline of 5, index 5 gives 6 > 5 and therefore Appended.
                    If Utility.CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                                objTrackInfo, intIndex, _
                                                m_DeviceInfo.DeviceData.Authentication.TrackCollection, mErrMesg) = False Then
                        objTrackInfo.EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                    ElseIf intIndex + 1 > GetOriginalCollection.Count Then
                        objTrackInfo.EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                    ElseIf objTrackInfo.Equals(GetOriginalInfo(intIndex)) Then
                        objTrackInfo.EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        objTrackInfo.EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If

                End With
            Next
        End Sub

        ''' <summary>
        ''' Builds the starting values for a multi-edit. The first selected track is copied, and
        ''' each other selected track is then passed field by field to the edit state's Compare with
        ''' that copy. A copy is used so the real first track is not changed.
        ''' </summary>
        Private Function GetList(ByVal objEditState As CTrackEditState) As v4.DataObjectV613.Device.UserAuth.CTrackInfo
            Dim objTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo
            Dim i As Integer

            objTrackInfo = Me(SelectedObjectIndex(0)).Copy()
            ' The copy's TrackName is set to "T" before it is returned.
            objTrackInfo.TrackSetting.TrackName = "T"

            ' The loop starts at 1 because the first selected track is the copy itself. With one
            ' selected track no Compare runs.
            For i = 1 To lstTrack.SelectedItems.Count - 1
                Dim objCompTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo
                objCompTrackInfo = Me(SelectedObjectIndex(i))

                With objEditState
                    .PasswordText.Compare(objTrackInfo.TrackSetting.TrackPassword, objCompTrackInfo.TrackSetting.TrackPassword)
                    .TrackInfoText.Compare(objTrackInfo.TrackSetting.TrackInfo, objCompTrackInfo.TrackSetting.TrackInfo)
                    .ColorEnabledCheck.Compare(objTrackInfo.TrackSetting.ColorPrint.IsPrint, objCompTrackInfo.TrackSetting.ColorPrint.IsPrint)
                    .BwEnabledCheck.Compare(objTrackInfo.TrackSetting.BwPrint.IsPrint, objCompTrackInfo.TrackSetting.BwPrint.IsPrint)
                    .ColorSendEnabledCheck.Compare(objTrackInfo.TrackSetting.ColorSend.IsSend, objCompTrackInfo.TrackSetting.ColorSend.IsSend)
                    .LimitSetting.Compare(objTrackInfo.TrackSetting, objCompTrackInfo.TrackSetting, objTrackInfo.IsExecuteCounterClear, objCompTrackInfo.IsExecuteCounterClear)
                    .BoxLimitSetting.Compare(objTrackInfo.TrackSetting, objCompTrackInfo.TrackSetting)
                    .AccountStopSetting.Compare(objTrackInfo.TrackSetting.IsAccountStop, objCompTrackInfo.TrackSetting.IsAccountStop)
                    .CopyCustomPatternEnable.Compare(objTrackInfo.TrackSetting.CopyCustomPattern.IsEnable, objCompTrackInfo.TrackSetting.CopyCustomPattern.IsEnable)
                    .ScanCustomPatternEnable.Compare(objTrackInfo.TrackSetting.ScanCustomPattern.IsEnable, objCompTrackInfo.TrackSetting.ScanCustomPattern.IsEnable)
                    .CopyCustomPattern.Compare(objTrackInfo.TrackSetting.CopyCustomPattern.CustomPattern, objCompTrackInfo.TrackSetting.CopyCustomPattern.CustomPattern)
                    .ScanCustomPattern.Compare(objTrackInfo.TrackSetting.ScanCustomPattern.CustomPattern, objCompTrackInfo.TrackSetting.ScanCustomPattern.CustomPattern)
                    .CopyEnabledCheck.Compare(objTrackInfo.TrackSetting.FunctionLimit.EnableCopy2, objCompTrackInfo.TrackSetting.FunctionLimit.EnableCopy2)
                    .ScanEnabledCheck.Compare(objTrackInfo.TrackSetting.FunctionLimit.EnableScan2, objCompTrackInfo.TrackSetting.FunctionLimit.EnableScan2)
                    .FaxEnabledCheck.Compare(objTrackInfo.TrackSetting.FunctionLimit.EnableFaxSend2, objCompTrackInfo.TrackSetting.FunctionLimit.EnableFaxSend2)
                    .PrintEnabledCheck.Compare(objTrackInfo.TrackSetting.FunctionLimit.EnablePrint2, objCompTrackInfo.TrackSetting.FunctionLimit.EnablePrint2)
                    .PrintSendEnabledCheck.Compare(objTrackInfo.TrackSetting.FunctionLimit.EnablePrintSend2, objCompTrackInfo.TrackSetting.FunctionLimit.EnablePrintSend2)
                End With
            Next

            Return objTrackInfo
        End Function
        ''' <summary>
        ''' The DeviceDataB02 collection is the baseline for edit flags and for original values in
        ''' the dialogs.
        ''' </summary>
        Private Function GetOriginalCollection() As v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection
            Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection
        End Function

        ''' <summary>
        ''' Returns Nothing for any index at or past the end of the baseline, for example index 5
        ''' when the baseline holds 5 tracks. Callers treat Nothing as a track added in this
        ''' session.
        ''' </summary>
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As v4.DataObjectV613.Device.UserAuth.CTrackInfo
            If intIndex > GetOriginalCollection.Count - 1 Then
                Return Nothing

            Else
                Return GetOriginalCollection()(intIndex)
            End If
        End Function


        ''' <summary>
        ''' Edits the single selected track on a copy. After OK it sets the flag against the
        ''' baseline, stores the copy back, revalidates the whole collection and redraws the rows.
        ''' Buttons and the tree are refreshed even on cancel.
        ''' </summary>
        Private Sub SingleEdit()
            Dim intIndex As Integer
            Dim objNewTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo

            Dim frmDialog As New Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)

            intIndex = SelectedObjectIndex(0)

            With frmDialog
                .ListIndex = intIndex
                .EditTrackInfo = Me(intIndex).Copy()
                ' Tracks in error or newly appended are compared against a default track. All
                ' others are compared against a copy of their baseline entry at the same index.
                If Me(intIndex).IsError = True Then
                    objNewTrackInfo = New Global.DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo()
                    objNewTrackInfo.SetDefault()
                ElseIf Me(intIndex).EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    objNewTrackInfo = New Global.DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo()
                    objNewTrackInfo.SetDefault()
                Else
                    objNewTrackInfo = GetOriginalInfo(intIndex).Copy()
                End If

                .OriginalTrackInfo = objNewTrackInfo
                ' The box count shown in the dialog comes from the baseline box list, keyed by the
                ' original track's TrackID.
                .TrackBoxCount = Utility.CTrack.GetTrackBoxCount(objNewTrackInfo.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList)

                If .ShowDialog() = DialogResult.OK Then
                    ' The flag rule matches SetList, except that validation is not part of it;
                    ' AllValidator runs on the whole collection after the store.
                    If intIndex + 1 > GetOriginalCollection.Count Then
                        .EditTrackInfo.EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                    ElseIf .EditTrackInfo.Equals(GetOriginalInfo(intIndex)) Then
                        .EditTrackInfo.EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        .EditTrackInfo.EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If

                    ' The edited copy replaces the entry through the default property, so the
                    ' collection slot and the row's Tag index stay the same.
                    Me(intIndex) = .EditTrackInfo()

                    With m_DeviceInfo.DeviceData
                        ' The whole collection is revalidated, not just this entry, because a
                        ' changed entry can affect the validity of others.
                        Utility.CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection, m_DeviceInfo.IsMonoMachine)
                    End With

                    GetDataCount()
                    UpDateListView()
                End If
                SetButtonsEnabled()
            End With
            frmDialog.Dispose()
            lstTrack.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub

#End Region


#Region "ボタン制御"
        ''' <summary>
        ''' Asks CTrack.DataCount for the maximum, entry, free and total counts of the current
        ''' authentication data. It keeps the entry and free counts in fields for button logic,
        ''' shows entry and maximum in the label and returns the entry count.
        ''' </summary>
        Private Function GetDataCount() As Integer
            Dim intAllCount As Integer
            Dim intMaxCount As Integer

            Utility.CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intAllCount)

            DispEntryCount(myEntryCount, intMaxCount)
            Return myEntryCount
        End Function

        Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
            ' For example, an entry count of 12 and a maximum of 1000 produce "12 / 1000" followed
            ' by the unit text captured at init.
            lblTrackItemCount.Text = intEntryCount.ToString() + mySpltUnit + intMaxCount.ToString + myItemUnit
        End Sub

        ''' <summary>
        ''' Updates the boxes in the current box list whose TrackID matches the track being deleted.
        ''' Only boxes with the "Group" attribute change: "Delete" flags them Deleted, and "Public"
        ''' flags them Modified, makes them Public and clears the creator name. It returns True when
        ''' at least one box changed.
        ''' </summary>
        Private Function UpdataBoxStatus4DeleteTrack(ByVal objTrack As v4.DataObjectV613.Device.UserAuth.CTrackInfo, ByVal BoxOption As String) As Boolean
            Dim ret As Boolean = False
            With m_DeviceInfo.DeviceData.DeviceBox
                For index As Integer = 0 To .UserBoxList.Count - 1
                    ' "Private" boxes are skipped before the TrackID check, so they are never
                    ' changed here.
                    If .UserBoxList(index).ComInf.BoxAttribute.Attribute <> "Private" Then
                        If .UserBoxList(index).TrackID.Equals(objTrack.TrackSetting.TrackID) Then
                            If .UserBoxList(index).ComInf.BoxAttribute.Attribute = "Group" Then
                                If BoxOption = "Delete" Then
                                    .UserBoxList(index).EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ret = True
                                ElseIf BoxOption = "Public" Then
                                    .UserBoxList(index).EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                                    .UserBoxList(index).ComInf.BoxAttribute.Attribute = "Public"
                                    .UserBoxList(index).CreateInf.UserName = ""
                                    ret = True
                                End If
                            End If
                        End If
                    End If
                Next
            End With
            ' False also results when the option is neither "Delete" nor "Public" or when no box
            ' matches.
            Return ret
        End Function

        ''' <summary>
        ''' Deletes the selected tracks after one confirmation. The prompt is the box-delete dialog
        ''' if any selected track owns boxes, otherwise a yes/no message. Tracks added in this
        ''' session are removed outright, and baseline tracks are flagged Deleted along with their
        ''' boxes.
        ''' </summary>
        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
            Dim objTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo
            Dim intIndex As Integer
            Dim i As Integer
            Dim ht As New Hashtable
            Dim isUpdateBoxStatus As Boolean = False
            Dim ownerBox As Boolean = False
            Dim sBoxOption As String = String.Empty

            ' This first pass only checks whether any selected track owns boxes, and stops at the
            ' first one found.
            For i = lstTrack.SelectedItems.Count - 1 To 0 Step -1
                objTrackInfo = SelectedObject(i)
                If (CountOwnerBox(objTrackInfo.TrackSetting.TrackID) > 0) Then
                    ownerBox = True
                    Exit For
                End If
            Next

            ' The box dialog decides what happens to owned boxes. Cancelling it, or answering No
            ' to the plain prompt, leaves everything unchanged.
            If ownerBox Then
                Dim samplepow As New Common.FDialogBoxDelete(m_ParameterInfo, "")
                With samplepow
                    .HelpKeyWord = "/data/PSDA_1deviceAuthSetting.html#track"
                    .ParentType = "track"
                    If .ShowDialog() <> DialogResult.OK Then
                        Exit Sub
                    End If

                    ' Choosing box deletion also sets UserTrackBoxDeleteON on the parameter info.
                    ' Otherwise boxes are made public.
                    If .BOXDeleteOption = True Then
                        sBoxOption = "Delete"
                        m_ParameterInfo.UserTrackBoxDeleteON = True
                    Else
                        sBoxOption = "Public"
                    End If
                End With
            Else
                If (myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes) Then
                    Exit Sub
                End If
            End If

            ' The loop runs backwards so that removing a row does not shift the selected indexes
            ' still to be visited.
            For i = lstTrack.SelectedItems.Count - 1 To 0 Step -1
                objTrackInfo = SelectedObject(i)
                Dim strTrackID As String

                ' A track with a non-empty TrackID other than "0" that owns more than 150 boxes is
                ' not deleted. Its name is kept in the hashtable keyed by TrackID, so duplicate
                ' IDs collapse to one entry.
                If ((Not (objTrackInfo.TrackSetting.TrackID Is Nothing)) AndAlso (objTrackInfo.TrackSetting.TrackID.Length > 0) AndAlso Not (objTrackInfo.TrackSetting.TrackID.Equals("0"))) AndAlso (CountOwnerBox(objTrackInfo.TrackSetting.TrackID) > 150) Then
                    ht(objTrackInfo.TrackSetting.TrackID) = objTrackInfo.TrackSetting.TrackName
                Else
                    Dim originalObj As v4.DataObjectV613.Device.UserAuth.CTrackInfo
                    originalObj = GetOriginalInfo(SelectedObjectIndex(i))
                    With objTrackInfo
                        strTrackID = .TrackSetting.TrackID
                        ' 追加されたデータの場合
                        If originalObj Is Nothing Then
                            ' こちらは即物理削除する
                            m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objTrackInfo)
                            ' The track is already gone from the collection, so its row is
                            ' deselected and removed from the list by the same selected index.
                            intIndex = lstTrack.SelectedIndices(i)
                            lstTrack.Items(intIndex).Selected = False
                            lstTrack.Items(intIndex).Remove()
                        Else
                            ' Baseline tracks stay in the collection flagged Deleted, and the
                            ' chosen box operation is recorded on the track.
                            .EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .TrackSetting.TrackID = strTrackID
                            ' The plain yes/no path leaves no option chosen, so "Public" is used
                            ' as the default.
                            If sBoxOption = String.Empty Then
                                sBoxOption = "Public"
                            End If
                            .TrackSetting.BoxOperation = sBoxOption
                            ' Or keeps isUpdateBoxStatus True once any track changed a box.
                            isUpdateBoxStatus = isUpdateBoxStatus Or UpdataBoxStatus4DeleteTrack(objTrackInfo, sBoxOption)
                        End If

                        ' Users linked to the deleted TrackID lose that link only when track
                        ' settings are visible for users on this device.
                        If Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo) Then delUserTrack(strTrackID)

                    End With
                End If
            Next

            ' Tracks kept because of their box count are reported together at the end. Two or more
            ' get one line each plus a summary, and a single track gets one message with its name.
            If ht.Count > 0 Then
                Dim mytext As String = ""

                If ht.Count > 1 Then
                    For Each value As String In ht.Values
                        mytext &= String.Format(CResource.GetResource("Message_Error_Tracks", "", ""), value) + vbCrLf
                    Next
                    myMessageBox.ShowErrorMsgJapanese(mytext + String.Format(CResource.GetResource("Message_Error_TooMachTrackslist", "", ""), 151), "")
                Else
                    For Each value As String In ht.Values
                        mytext = value
                    Next
                    myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachTrackBox", "", ""), mytext, 151), "")
                End If
            End If

            With m_DeviceInfo.DeviceData.Authentication
                If .TrackCollection.Count > 0 Then
                    ' After physical removals the remaining rows are renumbered 0 to Count-1 so
                    ' that each Tag matches its collection position again. Tags become strings
                    ' here, which GetObjectIndex converts back with CType.
                    For i = 0 To .TrackCollection.Count - 1
                        lstTrack.Items.Item(i).Tag = i.ToString
                    Next
                End If
            End With

            With m_DeviceInfo.DeviceData
                ' Removal can change which entries are valid, so the whole collection is
                ' revalidated before the counts and rows are refreshed.
                Utility.CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection, m_DeviceInfo.IsMonoMachine)
            End With

            GetDataCount()
            UpDateListView()
            SetButtonsEnabled()
            lstTrack.Focus()

            ' The parameter info is told that a track was deleted. The tree update then runs with
            ' its last flag True, unlike the other tree updates in this view.
            m_ParameterInfo.UpdateListViewByDeleteTrackAuth()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, True)
        End Sub

        ''' <summary>
        ''' The default property, so Me(i) reads and writes slot i of the current track collection
        ''' directly. It takes a collection index, not a row index.
        ''' </summary>
        Default Friend Property GetObject(ByVal intObjectIndex As Integer) As v4.DataObjectV613.Device.UserAuth.CTrackInfo
            Get
                Return m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex)
            End Get
            Set(ByVal value As v4.DataObjectV613.Device.UserAuth.CTrackInfo)
                m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex) = value
            End Set
        End Property

#Region " オブジェクトインデックス取得 "
        ''' <summary>
        ''' Reads the collection index back from Tag. CType accepts the Integer set by DispListView
        ''' and the numeric string set after a delete.
        ''' </summary>
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
            Return CType(intListViewItem.Tag, Integer)
        End Function
#End Region
        ''' <summary>
        ''' Returns the track behind the n-th selected row, or Nothing when there is no row or no
        ''' selection.
        ''' </summary>
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As v4.DataObjectV613.Device.UserAuth.CTrackInfo
            Dim intObjectIndex As Integer

            intObjectIndex = SelectedObjectIndex(intSelectedIndex)

            If intObjectIndex < 0 Then
                Return Nothing
            Else
                Return Me(intObjectIndex)
            End If
        End Function


        ''' <summary>
        ''' Returns -1 when the list is empty or nothing is selected. Otherwise it returns the Tag
        ''' index of the n-th selected row, and an n outside the selection goes straight to
        ''' SelectedItems.
        ''' </summary>
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            If lstTrack.Items.Count = 0 Then
                Return -1
            End If

            If lstTrack.SelectedItems.Count = 0 Then
                Return -1
            Else
                Return GetObjectIndex(lstTrack.SelectedItems(intSelectedIndex))
            End If

        End Function
        ''' <summary>
        ''' Sets the buttons, context menu items and main menu items from the selection and the free
        ''' slot count. Add always follows IsDataFull, Paste needs clipboard tracks and a free slot,
        ''' and Copy is turned off when any selected track is in error.
        ''' </summary>
        Public Sub SetButtonsEnabled()
            Dim emtAddInfo As CParameterInfo.DataEmptyStatus
            Dim dataFlag As CParameterInfo.DataExistStatus
            Dim allEditFlag, allDeleteFlag As Boolean
            emtAddInfo = GetEmptyUnder()

            Select Case lstTrack.SelectedItems.Count
                ' With no selection only Add, Paste and column settings can be enabled.
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(IsDataFull())
                    SetEnabledCopyButton(False)

                Case 1
                    GetSelectedRowStatus(dataFlag, allEditFlag, allDeleteFlag)

                    ' A single track that does not exist keeps Edit, Delete and Copy disabled. An
                    ' existing one enables them unless it is already deleted.
                    If Not IsNothing(SelectedObject(0)) AndAlso SelectedObject(0).IsExist Then
                        SetEnabledEditButton(Not allDeleteFlag)
                        SetEnabledDeleteButton(Not allDeleteFlag)
                        SetEnabledAddButton(IsDataFull())
                        SetEnabledCopyButton(Not allDeleteFlag)
                    Else
                        SetEnabledEditButton(False)
                        SetEnabledDeleteButton(False)
                        SetEnabledAddButton(IsDataFull())
                        SetEnabledCopyButton(False)
                    End If

                Case Else
                    GetSelectedRowStatus(dataFlag, allEditFlag, allDeleteFlag)

                    ' With several selected, Edit needs every selected track to be an entry and
                    ' none deleted. Delete and Copy need only that none is deleted.
                    SetEnabledEditButton(allEditFlag And Not (allDeleteFlag))
                    SetEnabledDeleteButton(Not (allDeleteFlag))
                    SetEnabledAddButton(IsDataFull())
                    SetEnabledCopyButton(Not allDeleteFlag)
            End Select
            SetEnabledPasteButton(IsExistCopyData(emtAddInfo))
            SetEnabledSetDispItemButton(True)

            ' This check runs last so it overrides the Copy state chosen above.
            If (isSelectedErrorData()) Then
                SetEnabledCopyButton(False)
            End If


        End Sub
        ''' <summary>
        ''' Maps the free slot count to a status: LimitOver when no slot is free, Normal otherwise.
        ''' </summary>
        Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
            If IsDataFull() = False Then
                Return CParameterInfo.DataEmptyStatus.LimitOver
            Else
                Return CParameterInfo.DataEmptyStatus.Normal
            End If
        End Function

        ''' <summary>
        ''' True as soon as any selected track is flagged OnError or OnErrorDuplicate.
        ''' </summary>
        Private Function isSelectedErrorData() As Boolean
            Dim objListViewItem As ListViewItem
            Dim objTrackInfo As v4.DataObjectV613.Device.UserAuth.CTrackInfo

            For Each objListViewItem In lstTrack.SelectedItems
                objTrackInfo = Me(GetObjectIndex(objListViewItem))
                Select Case objTrackInfo.EditFlag
                    Case v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError, v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return True
                End Select
            Next
            Return False
        End Function

        ''' <summary>
        ''' Paste is allowed only when the clipboard holds tracks and the status is Normal. Any
        ''' other status falls through to the Boolean default, False.
        ''' </summary>
        Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
            If m_ParameterInfo.FDeviceView.ClipBoardCountTrack = 0 Then
                Return False
            Else
                Select Case objDataEmpty
                    Case CParameterInfo.DataEmptyStatus.Normal
                        Return True
                    Case CParameterInfo.DataEmptyStatus.LimitOver
                        Return False
                End Select
            End If
        End Function
        ''' <summary>
        ''' Normal maps to True and LimitOver to False. Other values return the default False.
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
        ''' ExistEntryData maps to True and NoEntryData to False. Other values return the default
        ''' False.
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
        ''' Returns True while free slots remain, that is when myEmptyCount is not zero. Callers use
        ''' True to enable Add and to mean a Normal status.
        ''' </summary>
        Private Function IsDataFull() As Boolean
            If myEmptyCount = 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Counts the selected tracks that are entries, that exist and that are deleted, then
        ''' reports whether any exist, whether all are entries and whether any is deleted.
        ''' </summary>
        Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
            Dim i As Integer
            Dim intEditCount As Integer = 0
            Dim intExistCount As Integer = 0
            Dim intDeleteCount As Integer = 0

            With lstTrack
                For i = 0 To (.SelectedItems.Count - 1)
                    ' If any selected row has no track, the scan stops and reports no data with
                    ' both flags False.
                    If IsNothing(SelectedObject(i)) = True Then
                        objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                        bolAllEdited = False
                        bolDeleted = False
                        Exit Sub
                    Else
                        With SelectedObject(i)
                            If .IsEntry Then
                                intEditCount += 1
                            End If
                            If .IsExist Then
                                intExistCount += 1
                            End If
                            If .IsDeleted Then
                                intDeleteCount += 1
                            End If
                        End With
                    End If
                Next i
            End With

            If intExistCount = 0 Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If

            ' For example, 3 selected with 2 entries gives bolAllEdited False, and a single
            ' deleted track among them makes bolDeleted True.
            If intEditCount = lstTrack.SelectedItems.Count Then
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
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            ' Each enable setter keeps the button, its context menu item and the device view's
            ' main menu item in step.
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
        ''' Copy and Paste have no button, only the context menu and main menu items.
        ''' </summary>
        Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
            ctmCopy.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
        End Sub
        Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
            ctmPaste.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
        End Sub
        Private Sub lstTrack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            SetButtonsEnabled()
        End Sub
        Private Sub lstTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            SetButtonsEnabled()
        End Sub

#End Region

#Region "カウンタークリア"
        ''' <summary>
        ''' Runs counter clear on the selected tracks, or on all tracks when nothing is selected. It
        ''' fills the shared settings object with the target and limit counts, shows the dialog,
        ''' then applies the result to each target track and redraws its row.
        ''' </summary>
        Public Sub ClearCounterProcess()
            If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If


            ' Any selection makes the target SelectedItem. An empty selection makes it AllItem.
            With myResultCounterLimitSetting
                .SelectedItemCount = lstTrack.SelectedItems.Count
                If .SelectedItemCount > 0 Then
                    .Target = CResultCounterLimitSetting.TargetType.SelectedItem
                Else
                    .Target = CResultCounterLimitSetting.TargetType.AllItem
                End If
                ' The counts of tracks with total, colour and BW limits switched on, and the
                ' number of targets, are written into the shared object for the dialog to read.
                GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
            End With

            Dim i As Integer
            Dim frmObjCounterClear As New Track.FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
            ' The branch follows Target as it stands after the dialog closes.
            If frmObjCounterClear.ShowDialog = DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For i = 0 To lstTrack.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingTrack(SelectedObject(i))
                            Me.DispListViewItem(lstTrack.SelectedItems.Item(i))
                        Next
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        ' For AllItem, list row i and collection index i are used together, which
                        ' relies on rows matching collection order.
                        For i = 0 To lstTrack.Items.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingTrack(Me(i))
                            DispListViewItem(lstTrack.Items.Item(i))
                        Next
                End Select
            End If
            ' Buttons, disposal, focus and the tree update run whether or not the dialog returned
            ' OK.
            SetButtonsEnabled()
            frmObjCounterClear.Dispose()
            frmObjCounterClear = Nothing
            lstTrack.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub
#End Region

#Region "リミット一括設定"
        ''' <summary>
        ''' Uses the same target choice and counts as counter clear, but shows the limit dialog. The
        ''' result is applied with the UserAndTrack setting passed along for each track.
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
                GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
            End With

            Dim i As Integer
            Dim frmObjCounterLimitSetting As New Track.FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
            If frmObjCounterLimitSetting.ShowDialog = DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For i = 0 To lstTrack.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingTrack(SelectedObject(i), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            Me.DispListViewItem(lstTrack.SelectedItems.Item(i))
                        Next i
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        For i = 0 To lstTrack.Items.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingTrack(Me(i), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            DispListViewItem(lstTrack.Items.Item(i))
                        Next
                End Select
            End If
            SetButtonsEnabled()

            frmObjCounterLimitSetting.Dispose()
            frmObjCounterLimitSetting = Nothing
            lstTrack.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub
#End Region

#Region " カウンタークリアリミット一括設定共通 "
        ''' <summary>
        ''' Resets the three limit-on counters, then counts the targets whose total, colour or BW
        ''' limit is on. For example, 3 selected tracks with 2 total limits on give a total count of
        ''' 2 and a data count of 3. Any other target type leaves intDataCount untouched.
        ''' </summary>
        Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                                 ByRef intTotalLimitOnCount As Integer, _
                                 ByRef intColorLimitOnCount As Integer, _
                                 ByRef intBwLimitOnCount As Integer, _
                                 ByRef intDataCount As Integer)

            intTotalLimitOnCount = 0
            intColorLimitOnCount = 0
            intBwLimitOnCount = 0
            Dim i As Integer
            Select Case objTargetType
                Case CResultCounterLimitSetting.TargetType.SelectedItem
                    intDataCount = lstTrack.SelectedItems.Count
                    With Me
                        For i = 0 To lstTrack.SelectedItems.Count - 1
                            With .SelectedObject(i).TrackSetting
                                If .TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                                If .ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                                If .BwPrint.IsLimitOn Then intBwLimitOnCount += 1
                            End With
                        Next i
                    End With
                Case CResultCounterLimitSetting.TargetType.AllItem
                    intDataCount = lstTrack.Items.Count
                    With Me
                        For i = 0 To lstTrack.Items.Count - 1
                            With .GetObject(i).TrackSetting
                                If .TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                                If .ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                                If .BwPrint.IsLimitOn Then intBwLimitOnCount += 1
                            End With
                        Next i
                    End With
            End Select
        End Sub

#End Region

#Region " メニュー制御 "
        ''' <summary>
        ''' The double-click and menu handlers call the buttons' PerformClick. A disabled button
        ''' raises no Click, so these routes follow the same enabled state.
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

        ''' <summary>
        ''' Pastes clipboard tracks into the collection. Starting at the first selected row, or at
        ''' the end, each item fills the next slot whose track does not exist, or is appended while
        ''' the maximum allows. It then validates each pasted entry, rebuilds the list and restores
        ''' the earlier selection.
        ''' </summary>
        Public Sub PasteProcess()
            Dim objPasteItem As v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection
            Dim intPasteIndex As Integer
            Dim i As Integer
            Dim intInsertIndex As Integer
            Dim strStatus As String
            Dim intDeviceIndex As Integer
            Dim intEditFlag As v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Dim bIsMono As Boolean = m_DeviceInfo.IsMonoMachine
            ' CTrack.GetPasteEnableData filters the clipboard tracks against this device and both
            ' management infos, and only the returned items are pasted.
            objPasteItem = Utility.CTrack.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo(), m_ParameterInfo.FDeviceView.ClipBoardPasteTrack(), m_DeviceInfo, m_DeviceManagementInfo)

            ' If some clipboard tracks cannot be pasted, the user is asked; answering No cancels.
            ' When none are pasteable, nothing happens.
            If objPasteItem.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountTrack AndAlso myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then Exit Sub
            If objPasteItem.Count = 0 Then Exit Sub

            If lstTrack.SelectedItems.Count = 0 Then
                intPasteIndex = lstTrack.Items.Count
            Else
                intPasteIndex = lstTrack.SelectedIndices(0)
            End If

            Dim strErrorMess As String = ""
            ' The array has one more slot than the selection and is filled from index 1. For
            ' example, 2 selected rows give slots 1 and 2, and UBound 0 means nothing was
            ' selected.
            Dim intOrgSelectedRow() As Integer = New Integer(lstTrack.SelectedItems.Count) {}
            Dim j As Integer
            If lstTrack.SelectedItems.Count > 0 Then
                For j = 0 To lstTrack.SelectedItems.Count - 1
                    intOrgSelectedRow(j + 1) = lstTrack.SelectedIndices(j)
                Next
            End If

            Dim intMax As Integer
            Dim intEntry As Integer    'グリッド登録数
            Dim intEmpty As Integer    'グリッド空き数

            ' Local counts are used so EntryCount can grow as items are appended without touching
            ' the fields.
            Utility.CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, _
                                    intMax, intEntry, intEmpty, intDeviceIndex)

            Dim MaxCount As Integer = intMax
            Dim EntryCount As Integer = intEntry
            Dim EmptyCount As Integer = intEmpty
            With m_DeviceInfo.DeviceData.Authentication
                For i = 0 To objPasteItem.Count - 1
                    ' Looks for a slot whose track does not exist, starting at intPasteIndex. -1
                    ' means none was found and the item must be appended.
                    intInsertIndex = SearchPasteItemByList(intPasteIndex)

                    With .TrackCollection
                        If intInsertIndex < 0 Then
                            ' When the maximum is reached, the loop stops and the remaining items
                            ' are not pasted.
                            If EntryCount >= MaxCount Then
                                Exit For
                            End If
                            .Add(objPasteItem(i).Copy)
                            EntryCount += 1
                            intDeviceIndex = .Count - 1
                            ' An appended track's TrackID becomes the new collection count as
                            ' text; for example, 6 tracks before the add give "7".
                            strStatus = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count.ToString
                            intEditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended

                        Else
                            intDeviceIndex = intInsertIndex
                            ' An overwritten slot keeps the TrackID it had before the pasted copy
                            ' replaced it.
                            strStatus = .Item(intDeviceIndex).TrackSetting.TrackID
                            intEditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                            .Item(intDeviceIndex) = objPasteItem(i).Copy
                        End If

                        With .Item(intDeviceIndex)
                            .EditFlag = intEditFlag
                            .TrackSetting.TrackID = strStatus
                            ' A pasted track never carries a pending counter clear.
                            .IsExecuteCounterClear = False
                        End With

                        ' Each entry is validated against the whole collection as it is pasted,
                        ' and a failure flags it OnError.
                        If Utility.CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                                .Item(intDeviceIndex), intDeviceIndex, _
                                                     m_DeviceInfo.DeviceData.Authentication.TrackCollection, strErrorMess) = False Then
                            .Item(intDeviceIndex).EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If

                    End With

                    ' The next search starts after the slot just used. After an append
                    ' intInsertIndex is -1, so the next search starts again at row 0.
                    intPasteIndex = intInsertIndex + 1
                Next i
            End With

            ' The list is rebuilt so appended items get rows and Tags, and then the rows selected
            ' before the paste are selected again.
            DispListView()
            lstTrack.SelectedItems.Clear()

            If UBound(intOrgSelectedRow) > 0 Then
                For j = 1 To UBound(intOrgSelectedRow)
                    lstTrack.Items(intOrgSelectedRow(j)).Selected = True
                Next
            End If

            GetDataCount()
            SetButtonsEnabled()

            lstTrack.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            Exit Sub

        End Sub
        ''' <summary>
        ''' Returns the first row at or after intFirstListIndex whose track does not exist, or -1
        ''' when the start is past the last row or no such row follows.
        ''' </summary>
        Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
            Dim i As Integer
            Dim intPasteIndex As Integer = -1

            If intFirstListIndex <= lstTrack.Items.Count - 1 Then
                For i = intFirstListIndex To lstTrack.Items.Count - 1
                    If Not Me(GetObjectIndex(lstTrack.Items(i))).IsExist Then
                        intPasteIndex = i
                        Exit For
                    End If
                Next
            End If

            Return intPasteIndex
        End Function
        ''' <summary>
        ''' Puts copies of the selected tracks on the device view's clipboard. Only entries are
        ''' included, so selected tracks that are not entries are left out.
        ''' </summary>
        Public Sub CopyProcess()
            Dim i As Integer
            Dim objCopyItemList As New v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection
            Dim objcopyItem As v4.DataObjectV613.Device.UserAuth.CTrackInfo

            For i = 0 To lstTrack.SelectedItems.Count - 1
                objcopyItem = SelectedObject(i).Copy()
                If objcopyItem.IsEntry = True Then
                    objCopyItemList.Add(objcopyItem)
                End If
            Next i

            ' The list is passed even when empty, and SetButtonsEnabled then updates Paste from
            ' the new clipboard count.
            m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objCopyItemList)

            SetButtonsEnabled()

        End Sub

        Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
            CopyProcess()
        End Sub

        Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
            PasteProcess()
        End Sub
#End Region

#Region "部門に紐づくユーザ情報の削除"
        ''' <summary>
        ''' Clears the track link of every user who is not deleted, has this TrackID and a non-empty
        ''' TrackName. Each changed user's flag is then reconciled with its baseline user found by
        ''' AuthNo.
        ''' </summary>
        Private Sub delUserTrack(ByVal strID As String)
            With m_DeviceInfo.DeviceData.Authentication
                For i As Integer = 0 To .UserCollection.Count - 1
                    With .UserCollection.Item(i)
                        If (Not .IsDeleted()) AndAlso _
                            .AuthUserSetting.TrackID = strID AndAlso _
                            Not .AuthUserSetting.TrackName.Equals("") Then

                            .AuthUserSetting.TrackID = ""
                            .AuthUserSetting.TrackName = ""
                            Dim objOriginal As v4.DataObjectV613.Device.UserAuth.CUserInfo
                            Try
                                ' A user with an empty AuthNo keeps its flag unchanged. Otherwise
                                ' CInt converts AuthNo, and a value it cannot convert throws; the
                                ' Try has no Catch, so the exception leaves this method after
                                ' Finally runs.
                                If Not .AuthUserSetting.AuthNo.Equals("") Then
                                    objOriginal = m_DeviceInfo.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(.AuthUserSetting.AuthNo))
                                    If Not objOriginal Is Nothing Then objOriginal = objOriginal.Copy
                                    If .EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered Then

                                        ' A Registered user becomes Modified only when a baseline
                                        ' exists and differs. Exit Try skips to Finally.
                                        If objOriginal Is Nothing OrElse .Equals(objOriginal) Then Exit Try
                                        .EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                                    Else

                                        ' A Modified user whose data now equals its baseline goes
                                        ' back to Registered.
                                        If .EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified AndAlso (Not objOriginal Is Nothing) AndAlso .Equals(objOriginal) Then
                                            .EditFlag = v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered

                                        End If
                                    End If
                                End If

                            Finally
                                objOriginal = Nothing
                            End Try
                        End If
                    End With
                Next i
            End With
        End Sub

#End Region

#Region " Extra: BOX更新 "

        ''' <summary>
        ''' Returns the number of boxes in the current box list owned by the given TrackID. It
        ''' returns 0 for a Nothing or empty ID and when ItemByTrackID returns Nothing.
        ''' </summary>
        Private Function CountOwnerBox(ByVal sTrackID As String) As Integer
            If sTrackID Is Nothing OrElse sTrackID.Length = 0 Then
                Return 0
            Else
                Dim objBoxList As v4.DataObjectV613.Device.Box.CUserBoxList = Nothing

                objBoxList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByTrackID(sTrackID)
                If objBoxList Is Nothing Then
                    Return 0
                End If
                Return objBoxList.Count
            End If
        End Function
#End Region 'Extra: BOX更新 
    End Class
End Namespace
