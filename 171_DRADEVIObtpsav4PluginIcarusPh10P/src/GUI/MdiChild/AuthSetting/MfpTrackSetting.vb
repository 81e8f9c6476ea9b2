' Lists the device's track entries in lstTrack and lets the user add, edit one or several at once,
' delete, copy, paste, clear counters on or set counter limits for them. Each row's Tag holds the
' index of its entry in DeviceData.Authentication.TrackCollection, and GetObject, SelectedObject
' and SelectedObjectIndex reach entries through that tag, so the list must be rebuilt by
' DispListView or re-tagged whenever the collection changes. After each change the entry's
' EditFlag is set by comparing it with the entry at the same index in DeviceDataB02, then
' validation runs. Each action then refreshes the count label and rows, recomputes which buttons
' and menu items are enabled, and asks m_ParameterInfo to update the tree.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.MdiChild.AuthSetting
''' <summary>
''' Works on m_DeviceManagementInfo, m_DeviceInfo and m_ParameterInfo, which the constructor hands
''' to AbstractMfpView; all entry data is read from and written to m_DeviceInfo.DeviceData, while
''' m_DeviceInfo.DeviceDataB02 serves as the stored baseline for comparisons.
''' </summary>
Public Class MfpTrackSetting
    Inherits AbstractMfpView

#Region "メンバー変数"
    ''' <summary>
    ''' Captioned with m_ParameterInfo.MessageBoxTitle; shows the no-selection, no-data, delete
    ''' confirmation, paste warning and error messages of this view.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Unit suffix for the count label: a space plus the label's designed text, read in myInit
    ''' before the first DispEntryCount overwrites the label.
    ''' </summary>
    Private myItemUnit As String '単位get
    Private mySpltUnit As String '単位分割 status
    ''' <summary>
    ''' Number of free slots from the last CTrack.DataCount call made by GetDataCount; IsDataFull
    ''' returns True while it is non-zero, which is what enables Add and Paste.
    ''' </summary>
    Private myEmptyCount As Integer
    ''' <summary>
    ''' Registered entry count from the last GetDataCount; ClearCounterProcess and
    ''' CounterLimitSettingProcess refuse to open their dialogs when it is zero.
    ''' </summary>
    Private myEntryCount As Integer
    ''' <summary>
    ''' Shared by ClearCounterProcess and CounterLimitSettingProcess: they fill its target and limit
    ''' counts before showing their dialog, the dialog receives it, and afterwards its update
    ''' methods are applied to each target entry.
    ''' </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting
#End Region '終わり-メンバー変数

#Region "コンストラクタ"
    ''' <summary>
    ''' The base constructor runs first so m_ParameterInfo and m_DeviceInfo exist for myInit, and
    ''' InitializeComponent must precede myInit because myInit reads lblTrackItemCount.Text and
    ''' attaches handlers to lstTrack.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _DeviceInfo As v4.DataObjectV65.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)

        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        myInit()

    End Sub
#End Region '終わり-コンストラクタ

    Private Sub myInit()
        ' One-time setup after the designer controls exist: message box, counter setting object,
        ' styles, list columns, count label units and list event handlers, in that order.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = New CResultCounterLimitSetting()
        ' The counter dialogs receive this object, so it is told here whether the device is
        ' monochrome.
        myResultCounterLimitSetting.IsMonochrom = m_DeviceInfo.IsMonoMachine

        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenuTrack)
        'ListView コントロールの列を初期化する.
        InitListView()

        ' Must be read before DispEntryCount replaces the label text; e.g. a designed text of
        ' "items" gives " items", so later labels end with that unit.
        myItemUnit = " " + lblTrackItemCount.Text '単位の設定
        mySpltUnit = " " + "/" + " "

        'MouseUP Handleを追加
        AddHandler lstTrack.MouseUp, AddressOf lstTrack_MouseUp
        ' These three handlers have no Handles clause and are attached here; KeyUp and MouseUp
        ' recompute button states after the selection may have changed, and DoubleClick acts like
        ' the Edit button.
        AddHandler lstTrack.KeyUp, AddressOf lstTrack_KeyUp
        AddHandler lstTrack.DoubleClick, AddressOf lstTrack_DoubleClick

    End Sub

    Private Sub InitListView()

        ' Applies the shared list style, the context menu and the icon images first; the column
        ' headers are then rebuilt from the TrackListColumn settings of m_ParameterInfo.
        CFormUtility.SetListViewStyle(lstTrack, EditContextMenuTrack, ctlIconList.Items, True)

        CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)

    End Sub

    ''' <summary>
    ''' Returns True for every entry, so DispListView adds one row per entry in collection order and
    ''' each row position equals its entry's collection index, which the tag lookups, the counter
    ''' loops and SearchPasteItemByList all depend on.
    ''' </summary>
    Private Function IsView(ByVal objTrackInfo As v4.DataObjectV65.Device.UserAuth.CTrackInfo) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' 機能：ListViewのデータを設定するメソッド
    ''' </summary>
    ''' <param name="objTrackInfo">対象のデータ</param>
    ''' <param name="intItemNo">項目番号</param>
    ''' <returns>該当項目列のデータ</returns>
    ''' <remarks>[ID:0000777][ID:0000805]</remarks>
    ''' <history>
    ''' </history>
    Private Function GetItemData(ByVal objTrackInfo As v4.DataObjectV65.Device.UserAuth.CTrackInfo, _
                                 ByVal intItemNo As Integer) As String

        With objTrackInfo
            ' Maps a column item number (ItemNo from TrackListColumn) to the cell text; the order
            ' of the cases does not matter, so 12 may follow 14, and any number without a case,
            ' such as a negative one, falls through to the empty string at the end.
            Select Case intItemNo
                Case 0 ' アイコン
                    ' Column 0 is the status text for the entry's EditFlag; DispListView and
                    ' DispListViewItem both use it as the row's main text rather than a subitem.
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)

                ' The key column depends on the device: when m_ParameterInfo reports a password
                ' track type the column shows TrackInfo, otherwise it shows TrackName.
                Case 1  ' 認証キー
                    '認証デバイスがIDカードの場合
                    If m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) Then
                        Return .TrackSetting.TrackInfo
                    Else
                        Return .TrackSetting.TrackName
                    End If

                Case 2  ' カラー印刷
                    ' Color printing text is derived from the whole TrackSetting, not from a
                    ' single flag.
                    Return m_ParameterInfo.GetTrackPrintEnabled(.TrackSetting)

                Case 3  ' コピー
                    ' Columns 3 to 7 each show one three-state function permission through
                    ' GetFunctionEnabled3way: copy, scan, fax send, print and print send.
                    Return m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnableCopy2)

                Case 4  ' スキャン
                    Return m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnableScan2)

                Case 5  ' FAX
                    Return m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnableFaxSend2)

                Case 6  ' Printer
                    Return m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnablePrint2)

                Case 7  ' Print Send
                    Return m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnablePrintSend2)

                Case 8  ' トータル枚数
                    ' Counter columns pass the limit switch, the limit value and the current count
                    ' to GetCounterLimit; the total counter is selected by the mono flag, while
                    ' the color and B/W counters are selected by the UserAndTrack authentication
                    ' setting.
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.TotalPrint.IsLimitOn, _
                                                           .TrackSetting.TotalPrint.Limit, _
                                                           .TrackCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))
                Case 9  ' カラー枚数

                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.ColorPrint.IsLimitOn, _
                                                           .TrackSetting.ColorPrint.Limit, _
                                                           .TrackCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 10  ' BW枚数
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.BwPrint.IsLimitOn, _
                                                           .TrackSetting.BwPrint.Limit, _
                                                           .TrackCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 11
                    ' Column 11 shows the stored password text unchanged.
                    Return .TrackSetting.TrackPassword
                Case 13
                    ' Box column combines the box-number limit switch and its limit value into one
                    ' text.
                    Return m_ParameterInfo.GetBoxLimit(.TrackSetting.BoxNumberLimit.IsLimitOn, _
                                                           .TrackSetting.BoxNumberLimit.Limit)

                Case 14 '一般利用停止

                    ' Only the exact string "On" counts as stopped; any other value, including an
                    ' empty one, is passed to AccountNonStop as "Off".
                    If .TrackSetting.AccountStop = "On" Then
                        Return m_ParameterInfo.AccountNonStop("On")
                    Else
                        Return m_ParameterInfo.AccountNonStop("Off")
                    End If

                Case 12 '所有B0X数
                    ' Asks CTrack.GetTrackBoxCount for this track's ID against the user box list
                    ' of DeviceDataB02 and shows the number as text.
                    Return CTrack.GetTrackBoxCount(.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList).ToString()

                Case Else
                    'データなし
            End Select
            ' Reached only for item numbers that have no case above.
            Return ""
        End With

    End Function

    ''' <summary>
    ''' Rebuilds every row from TrackCollection, then recomputes button states and the count label;
    ''' the previous selection is lost and the first row becomes selected whenever any row exists.
    ''' </summary>
    Public Sub DispListView()
        Dim intIndex As Integer
        Dim intItemIndex As Integer = 0

        Dim objListViewItem As ListViewItem
        Dim objItem As v4.DataObjectV65.Device.UserAuth.CTrackInfo

        'マウスカーソルMessageをハンドグラスにする
        Me.Cursor = Cursors.WaitCursor

        ' BeginUpdate and EndUpdate bracket the rebuild so the control repaints once instead of
        ' after each added row.
        With lstTrack
            '制御を一時中止する
            .BeginUpdate()

            ' 選択されているアイテムのインデックスの格納用コレクションをクリアする
            .SelectedIndices.Clear()

            ' アイテムをクリアする
            .Items.Clear()

            'ソートを一時停止する。
            .ListViewItemSorter = Nothing

            '行を追加する
            '列を追加する
            For Each objItem In m_DeviceInfo.DeviceData.Authentication.TrackCollection
                ' Sorting was switched off above so rows stay in collection order; together with
                ' IsView this keeps intItemIndex equal to the entry's collection index.
                If IsView(objItem) = True Then

                    ' The row's main text is column 0 and its icon comes from ctlIconList for this
                    ' entry.
                    objListViewItem = .Items.Add(Me.GetItemData(objItem, 0), _
                                                 ctlIconList.GetImageIndex(objItem))

                    With objListViewItem
                        ' Column 0 already filled the main text, so subitems start at column 1;
                        ' hidden columns get no subitem, so subitem positions differ from column
                        ' positions. E.g. with five columns and column 2 hidden, the subitems
                        ' after the main text show columns 1, 3 and 4.
                        For intIndex = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                            If m_ParameterInfo.TrackListColumn.Item(intIndex).ColumnVisible = True Then
                                .SubItems.Add(Me.GetItemData(objItem, m_ParameterInfo.TrackListColumn.Item(intIndex).ItemNo))
                            End If
                        Next

                        ' Tag stores the collection index as an Integer; GetObjectIndex reads it
                        ' back.
                        .Tag = intItemIndex
                    End With

                    intItemIndex += 1
                End If
            Next

            '制御を再開する
            .EndUpdate()



            ' Items were cleared above, so nothing is selected at this point and the first row is
            ' always selected when the list has rows.
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 0 Then
                    '１行目を選択
                    .Items.Item(0).Selected = True

                End If
            End If
        End With

        ' Every rebuild ends by refreshing button states and the count label so they match the new
        ' rows.
        SetButtonsEnabled()
        GetDataCount()

        'マウスカーソルMessageを元に戻る
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rewrites one existing row in place from its entry, so it assumes the row already has one
    ''' subitem per visible column as DispListView built it; after the visible columns change,
    ''' DispListView has to run instead.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim intIndex As Integer
        Dim intI As Integer

        Dim objItem As v4.DataObjectV65.Device.UserAuth.CTrackInfo = Me.GetObject(GetObjectIndex(objListViewItem))
        With objListViewItem
            .ImageIndex = ctlIconList.GetImageIndex(objItem)
            With .SubItems
                ' intI walks the subitems while intIndex walks the columns; subitem 0 is the row's
                ' main text, and intI only advances for visible columns.
                intI = 0
                .Item(intI).Text = Me.GetItemData(objItem, 0)
                For intIndex = 1 To m_ParameterInfo.TrackListColumn.Count - 1
                    If m_ParameterInfo.TrackListColumn.Item(intIndex).ColumnVisible = True Then
                        intI += 1
                        .Item(intI).Text = Me.GetItemData(objItem, m_ParameterInfo.TrackListColumn.Item(intIndex).ItemNo)
                    End If
                Next
            End With
        End With

    End Sub

    ''' <summary>
    ''' Refreshes every row's icon and text without rebuilding, so selection and row order are kept;
    ''' used after edits that change entries but not how many there are.
    ''' </summary>
    Private Sub UpDateListView()
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In lstTrack.Items
            Me.DispListViewItem(objListViewItem)
        Next
    End Sub

    Private Sub MfpTrackSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' GetDataCount runs first so myEmptyCount is set before DispListView calls SetButtonsEnabled,
    ''' which reads it through IsDataFull.
    ''' </summary>
    Private Sub MfpTrackSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDataCount()
        DispListView()
    End Sub

    Private Sub btnListColumnSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        ' The dialog edits the current column collection; on OK the returned collection replaces
        ' it and headers, widths and rows are rebuilt in that order, since DispListView builds
        ' subitems from the visible columns.
        Using objForm As New Common.FListColumnSetting(m_ParameterInfo.TrackListColumn, m_ParameterInfo.HelpFolderPath)
            Try
                With objForm
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        m_ParameterInfo.TrackListColumn = .ListColumnCollection
                        CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)
                        CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, lstTrack)
                        DispListView()
                        '[ID:0000777][ID:0000805]
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                    End If
                End With
            Catch ex As Exception
                ' Any exception while applying the new columns is shown in a message box and not
                ' passed on.
                myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Creates a new entry from a template and lets the user complete it in FEdit; the entry only
    ''' joins TrackCollection when FEdit returns OK.
    ''' </summary>
    Private Sub btnAdd_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click
        Dim objTemplateForm As Track.Template.FList
        Dim chForm As Track.FEdit
        Dim objTemplate As v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate
        Dim objNewTrackInfo As v4.DataObjectV65.Device.UserAuth.CTrackInfo = Nothing
        Dim mono As Boolean = m_DeviceInfo.IsMonoMachine
        Dim newIndex As Integer

        ' With auto-apply the template at TrackTemplateList.DefaultIndex is converted without
        ' asking; otherwise the user picks one in FList, and cancelling leaves objNewTrackInfo
        ' Nothing so nothing is added.
        If objTemplate.TrackTemplateAutoApply = True Then

            objNewTrackInfo = v4.DataConvertV65.UnityToUnity.V50toV65.UserAuth.CTrack.ConvertItem( _
                                                              objTemplate.TrackTemplateListV50( _
                                                              objTemplate.TrackTemplateList.DefaultIndex).Template, _
                                                              objNewTrackInfo, _
                                                              mono)

        Else
            objTemplateForm = New Track.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
            With objTemplateForm
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    objNewTrackInfo = v4.DataConvertV65.UnityToUnity.V50toV65.UserAuth.CTrack.ConvertItem(.SelectedTemplateV50.Template, objNewTrackInfo, mono)
                End If
                .Dispose()
            End With
            objTemplateForm = Nothing
        End If

        If Not objNewTrackInfo Is Nothing Then

            ' 単色機の場合、Bwカウンタ、Colorカウンタは、Total設定に従って、0/0を設定する
            If mono = True Then
                ' Total枚数設定値を適用する
                objNewTrackInfo.TrackSetting.BwPrint.SetDefault()
                ' ColorはTotalと同期を取るため、Setに依頼
                objNewTrackInfo.TrackSetting.ColorPrint.SetDefault()
            End If

            chForm = New Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
            objNewTrackInfo.IsDisplayValue = False
            ' NotRegistered marks the entry while FEdit is open; only after OK is it flagged
            ' Appended and made to show its values.
            objNewTrackInfo.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            With chForm
                ' ListIndex is the row position the new entry will take, and the form gets
                ' separate Copy results as the edited and the original entry, so a cancel adds
                ' nothing to the collection.
                .ListIndex = lstTrack.Items.Count
                .EditTrackInfo = objNewTrackInfo.Copy
                .OriginalTrackInfo = objNewTrackInfo.Copy
                .TrackBoxCount = 0
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    .EditTrackInfo.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                    .EditTrackInfo.IsDisplayValue = True
                    ' Added at the end, so its collection index equals the count before the add.
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)

                    ' The new row is the last one, found from the collection count. With 4 entries
                    ' after the add, row 3 is selected.
                    newIndex = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count

                    ' DispListView selects row 0 after rebuilding, so that selection is cleared
                    ' before the new last row is selected.
                    DispListView()

                    ClearSelectedRow()
                    lstTrack.Items(newIndex - 1).Selected = True

                    SetButtonsEnabled()

                    '[ID:0000777][ID:0000805]
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If
            End With
            chForm.Dispose()
            chForm = Nothing
        End If
        ' Focus returns to the list whether or not an entry was added.
        lstTrack.Focus()
    End Sub

    ''' <summary>
    ''' Deselects every selected row; it does not recompute button states, so callers call
    ''' SetButtonsEnabled afterwards.
    ''' </summary>
    Private Sub ClearSelectedRow()
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In lstTrack.SelectedItems
            objListViewItem.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Routes by selection size: no selection shows Error_NoSelectItem, one selected row opens
    ''' SingleEdit, several open MultiEdit.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        'Selected Rowは一行の場合
        Select Case lstTrack.SelectedItems.Count
            Case 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Case 1
                SingleEdit()
            Case Else
                MultiEdit()
        End Select

    End Sub

#Region "MultiEdit"

    ''' <summary>
    ''' Edits all selected entries together: GetList builds one combined entry and records in
    ''' myOriginalState how the selected entries compare per field, FEdit edits that combined entry,
    ''' and on OK SetList carries the edited fields back to each selected entry.
    ''' </summary>
    Private Sub MultiEdit()
        Dim myForm As Track.FEdit
        Dim myOriginalState As CTrackEditState = New CTrackEditState()
        Dim objEdit As v4.DataObjectV65.Device.UserAuth.CTrackInfo = Me.GetList(myOriginalState)
        Dim objOriginal As New v4.DataObjectV65.Device.UserAuth.CTrackInfo()
        ' The comparison baseline is a default entry, since the selected entries share no single
        ' stored original.
        objOriginal.SetDefault()

        myForm = New Track.FEdit(m_ParameterInfo, m_DeviceInfo, False)

        With myForm
            .ListIndex = -1
            .EditState = myOriginalState
            .EditTrackInfo = objEdit
            .OriginalTrackInfo = objOriginal
            .TrackBoxCount = 0
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Rows are refreshed in place because a multi-edit changes entries but not their
                ' number.
                Me.SetList(.EditTrackInfo, myOriginalState)
                Me.UpDateListView()
                lstTrack.Focus()
                '[ID:0000777][ID:0000805]
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            End If
        End With
        myForm.Dispose()
    End Sub

    ''' <summary>
    ''' For each selected row, passes every edited field and the entry's matching field to the
    ''' matching part of objEditState, then validates the entry and sets its EditFlag.
    ''' </summary>
    Private Sub SetList(ByVal objEdit As v4.DataObjectV65.Device.UserAuth.CTrackInfo, ByVal objEditState As CTrackEditState)
        Dim strMsg As String = ""
        For i As Integer = 0 To lstTrack.SelectedItems.Count - 1
            Dim myIndex As Integer = SelectedObjectIndex(i)
            Dim objTrack As v4.DataObjectV65.Device.UserAuth.CTrackInfo = Me.GetObject(myIndex)

            With objEditState
                .PasswordText.Move(objEdit.TrackSetting.TrackPassword, objTrack.TrackSetting.TrackPassword)
                .TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, objTrack.TrackSetting.TrackInfo)
                .ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, objTrack.TrackSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, objTrack.TrackSetting.BwPrint.IsPrint)
                .ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, objTrack.TrackSetting.ColorSend.IsSend)
                ' Counter limits together with the counter-clear flag go through LimitSetting, and
                ' box limits through BoxLimitSetting, each taking whole TrackSetting objects
                ' rather than single fields.
                .LimitSetting.Move(objEdit.TrackSetting, objTrack.TrackSetting, _
                                   objEdit.IsExecuteCounterClear, objTrack.IsExecuteCounterClear)
                .BoxLimitSetting.Move(objEdit.TrackSetting, objTrack.TrackSetting)
                .AccountStopSetting.Move(objEdit.TrackSetting.IsAccountStop, objTrack.TrackSetting.IsAccountStop)
                .CopyCustomPatternEnable.Move(objEdit.TrackSetting.CopyCustomPattern.IsEnable, objTrack.TrackSetting.CopyCustomPattern.IsEnable)
                .ScanCustomPatternEnable.Move(objEdit.TrackSetting.ScanCustomPattern.IsEnable, objTrack.TrackSetting.ScanCustomPattern.IsEnable)
                .CopyCustomPattern.Move(objEdit.TrackSetting.CopyCustomPattern.CustomPattern, objTrack.TrackSetting.CopyCustomPattern.CustomPattern)
                .ScanCustomPattern.Move(objEdit.TrackSetting.ScanCustomPattern.CustomPattern, objTrack.TrackSetting.ScanCustomPattern.CustomPattern)
                .CopyEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableCopy2, objTrack.TrackSetting.FunctionLimit.EnableCopy2)
                .FaxEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableFaxSend2, objTrack.TrackSetting.FunctionLimit.EnableFaxSend2)
                .PrintEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnablePrint2, objTrack.TrackSetting.FunctionLimit.EnablePrint2)
                .ScanEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableScan2, objTrack.TrackSetting.FunctionLimit.EnableScan2)
                .PrintSendEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnablePrintSend2, objTrack.TrackSetting.FunctionLimit.EnablePrintSend2)
            End With

            'Track Validation
            ' オリジナルコレクションの件数を超える場合は、追加なので「新規」
            ' 更新した内容が、オリジナルコレクションの同じIndex位置にある内容と一致する場合は、EditFlag.Normal

            If CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                objTrack, _
                                myIndex, _
                                m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                                strMsg) = False Then
                ' A failed validation marks the entry OnError whether or not it changed; strMsg
                ' only receives the validator's message.
                objTrack.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
            Else
                ' An index past the end of the DeviceDataB02 collection has no stored counterpart
                ' and is Appended; e.g. with 5 stored entries, index 5 gives 5 + 1 > 5.
                If myIndex + 1 > GetOriginalCollection.Count Then
                    objTrack.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    ' Equal to the stored entry at the same index means the edit returned it to
                    ' its stored state, so it is Registered again; any difference makes it
                    ' Modified.
                    If objTrack.Equals(GetOriginalInfo(myIndex)) Then
                        objTrack.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        objTrack.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End If

        Next

    End Sub

#End Region

    ''' <summary>
    ''' Starts from a copy of the first selected entry and compares it with each further selected
    ''' entry through objEditState, recording per field how the selection compares; the copy's
    ''' TrackName is set to "T".
    ''' </summary>
    Private Function GetList(ByVal objEditState As CTrackEditState) As v4.DataObjectV65.Device.UserAuth.CTrackInfo
        Dim objList As v4.DataObjectV65.Device.UserAuth.CTrackInfo = Me.GetObject(SelectedObjectIndex(0)).Copy
        objList.TrackSetting.TrackName = "T"

        ' The loop starts at 1 because the first selected entry is the base; with one selected row
        ' no comparisons are recorded.
        For i As Integer = 1 To lstTrack.SelectedItems.Count - 1
            Dim objTrack As v4.DataObjectV65.Device.UserAuth.CTrackInfo = Me.GetObject(SelectedObjectIndex(i))
            With objEditState
                .PasswordText.Compare(objList.TrackSetting.TrackPassword, objTrack.TrackSetting.TrackPassword)
                .TrackInfoText.Compare(objList.TrackSetting.TrackInfo, objTrack.TrackSetting.TrackInfo)
                .ColorEnabledCheck.Compare(objList.TrackSetting.ColorPrint.IsPrint, objTrack.TrackSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Compare(objList.TrackSetting.BwPrint.IsPrint, objTrack.TrackSetting.BwPrint.IsPrint)
                .ColorSendEnabledCheck.Compare(objList.TrackSetting.ColorSend.IsSend, objTrack.TrackSetting.ColorSend.IsSend)
                .LimitSetting.Compare(objList.TrackSetting, objTrack.TrackSetting, objList.IsExecuteCounterClear, objTrack.IsExecuteCounterClear)
                .BoxLimitSetting.Compare(objList.TrackSetting, objTrack.TrackSetting)
                .AccountStopSetting.Compare(objList.TrackSetting.IsAccountStop, objTrack.TrackSetting.IsAccountStop)
                .CopyCustomPatternEnable.Compare(objList.TrackSetting.CopyCustomPattern.IsEnable, objTrack.TrackSetting.CopyCustomPattern.IsEnable)
                .ScanCustomPatternEnable.Compare(objList.TrackSetting.ScanCustomPattern.IsEnable, objTrack.TrackSetting.ScanCustomPattern.IsEnable)
                .CopyCustomPattern.Compare(objList.TrackSetting.CopyCustomPattern.CustomPattern, objTrack.TrackSetting.CopyCustomPattern.CustomPattern)
                .ScanCustomPattern.Compare(objList.TrackSetting.ScanCustomPattern.CustomPattern, objTrack.TrackSetting.ScanCustomPattern.CustomPattern)
                .CopyEnabledCheck.Compare(objList.TrackSetting.FunctionLimit.EnableCopy2, objTrack.TrackSetting.FunctionLimit.EnableCopy2)
                .ScanEnabledCheck.Compare(objList.TrackSetting.FunctionLimit.EnableScan2, objTrack.TrackSetting.FunctionLimit.EnableScan2)
                .FaxEnabledCheck.Compare(objList.TrackSetting.FunctionLimit.EnableFaxSend2, objTrack.TrackSetting.FunctionLimit.EnableFaxSend2)
                .PrintEnabledCheck.Compare(objList.TrackSetting.FunctionLimit.EnablePrint2, objTrack.TrackSetting.FunctionLimit.EnablePrint2)
                .PrintSendEnabledCheck.Compare(objList.TrackSetting.FunctionLimit.EnablePrintSend2, objTrack.TrackSetting.FunctionLimit.EnablePrintSend2)
            End With

        Next

        Return objList

    End Function

    ''' <summary>
    ''' DeviceDataB02 holds the collection that every EditFlag decision in this view compares
    ''' against.
    ''' </summary>
    Private Function GetOriginalCollection() As v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
        Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection
    End Function

    Private Function GetOriginalInfo(ByVal intIndex As Integer) As v4.DataObjectV65.Device.UserAuth.CTrackInfo
        ' Returns Nothing for an index past its end; btnDelete_Acs_Click takes that to mean the
        ' entry has no stored counterpart and can be removed outright.
        If intIndex > GetOriginalCollection.Count - 1 Then
            Return Nothing
        End If
        Return GetOriginalCollection(intIndex)
    End Function

    ''' <summary>
    ''' Edits one entry in FEdit and, on OK, replaces it in TrackCollection, sets its EditFlag,
    ''' revalidates all tracks and refreshes counts and rows.
    ''' </summary>
    Private Sub SingleEdit()
        Using objEditForm As New Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
            Dim myIndex As Integer = SelectedObjectIndex(0)
            Dim tmpTrackInfo As v4.DataObjectV65.Device.UserAuth.CTrackInfo
            With objEditForm
                .ListIndex = myIndex
                ' The form edits a Copy, so cancelling leaves the collection entry as it was.
                .EditTrackInfo = Me.GetObject(myIndex).Copy
                'C101PSD-337
                '対象オブジェクトはエラーの場合
                'オリジナルはDEFAULTで差異を提示する
                If Me.GetObject(myIndex).IsError Then
                    tmpTrackInfo = New v4.DataObjectV65.Device.UserAuth.CTrackInfo()
                    tmpTrackInfo.SetDefault()
                ElseIf Me.GetObject(myIndex).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    'C101PSD-454
                    'オブジェクトは新規追加には、EDITFLAG＝１の場合、
                    'オリジナルはDEFAULTで差異を提示する必要あり。
                    tmpTrackInfo = New v4.DataObjectV65.Device.UserAuth.CTrackInfo()
                    tmpTrackInfo.SetDefault()
                Else
                    ' For an entry that is neither in error nor Appended, a copy of the stored
                    ' entry at the same index is the original FEdit shows differences against.
                    tmpTrackInfo = GetOriginalInfo(myIndex).Copy
                End If
                .OriginalTrackInfo = tmpTrackInfo
                ' The box count is computed for the TrackID of whichever original was chosen,
                ' against the DeviceDataB02 user box list.
                .TrackBoxCount = CTrack.GetTrackBoxCount(tmpTrackInfo.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList)

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    '[ID:0000799] 既存の新規はNew（オープン時）に
                    If myIndex + 1 > GetOriginalCollection.Count Then
                        ' Same flag rules as SetList except the OnError case: an index past the
                        ' stored collection gives Appended, otherwise equality with the stored
                        ' entry gives Registered and any difference Modified.
                        .EditTrackInfo.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                    Else
                        If .EditTrackInfo.Equals(GetOriginalInfo(myIndex)) Then
                            .EditTrackInfo.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                        Else
                            .EditTrackInfo.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                        End If
                    End If
                    ' The property setter replaces the entry object at this index in
                    ' TrackCollection with the form's entry.
                    Me.GetObject(myIndex) = .EditTrackInfo

                    ' The whole TrackCollection is revalidated against the stored collection after
                    ' the replacement, not only the edited entry.
                    With m_DeviceInfo.DeviceData
                        'カウンタ設定、部門一覧が更新されたので、全データチックを行う
                        CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, _
                                            .Authentication.TrackCollection, _
                                            m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection, m_DeviceInfo.IsMonoMachine)
                    End With

                    GetDataCount()
                    UpDateListView()
                End If

                ' Buttons are recomputed and the tree updated even when the form was cancelled.
                SetButtonsEnabled()
            End With
            objEditForm.Dispose()
        End Using
        lstTrack.Focus()
        '[ID:0000777][ID:0000805]
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' CTrack.DataCount fills the maximum, registered, free and error counts by reference;
    ''' registered and free counts are kept in fields for IsDataFull and the counter dialogs, the
    ''' label is updated, and the registered count is returned.
    ''' </summary>
    Private Function GetDataCount() As Integer
        Dim intError As Integer
        Dim intTotalEntry As Integer

        CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intTotalEntry, myEntryCount, myEmptyCount, intError)

        DispEntryCount(myEntryCount, intTotalEntry)

        Return myEntryCount
    End Function

    Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
        ' E.g. 12 registered of 100 with a designed label text of "items" shows "12 / 100 items".
        lblTrackItemCount.Text = intEntryCount.ToString & mySpltUnit & intMaxCount.ToString & myItemUnit

    End Sub

    ''' <summary>
    ''' Applies the chosen box option to the boxes owned by a deleted track and returns whether any
    ''' box was changed.
    ''' </summary>
    Private Function UpdataBoxStatus4DeleteTrack(ByVal objTrack As v4.DataObjectV65.Device.UserAuth.CTrackInfo, _
                                                ByVal BoxOption As String) As Boolean
        Dim blnExist As Boolean = False
        Dim intIndex As Integer
        With m_DeviceInfo.DeviceData.DeviceBox
            For intIndex = 0 To .UserBoxList.Count - 1
                ' Private boxes are never touched; only Group boxes whose TrackID matches the
                ' track are changed, and an option other than "Delete" or "Public" changes
                ' nothing.
                If .UserBoxList.Item(intIndex).ComInf.BoxAttribute.Attribute <> "Private" Then
                    If .UserBoxList.Item(intIndex).TrackID.Equals(objTrack.TrackSetting.TrackID) Then
                        If .UserBoxList.Item(intIndex).ComInf.BoxAttribute.Attribute = "Group" Then
                            If BoxOption = "Delete" Then '部門に属するボックスを削除する
                                .UserBoxList.Item(intIndex).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                                blnExist = True
                            ElseIf BoxOption = "Public" Then '部門に属するボックスを公開する
                                .UserBoxList.Item(intIndex).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                                .UserBoxList.Item(intIndex).ComInf.BoxAttribute.Attribute = "Public"
                                ' Publishing clears the creator's user name along with switching
                                ' the attribute to Public and flagging the box Modified.
                                .UserBoxList.Item(intIndex).CreateInf.UserName = ""
                                blnExist = True
                            End If
                        End If

                    End If
                End If
            Next
        End With
        ' True only when at least one box was flagged in the loop.
        Return blnExist
    End Function

    ''' <summary>
    ''' Confirms, then deletes the selected entries: entries with no stored counterpart are removed,
    ''' stored ones are flagged Deleted, their boxes and user assignments are updated, then
    ''' everything is revalidated and refreshed.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim myTempTable As New Hashtable
        Dim bolIsUpdate As Boolean = False
        Dim bolIsBoxDeleteOpen As Boolean = False
        Dim tempBoxOption As String = String.Empty

        Dim i As Integer
        Dim objOldTrackInfo As v4.DataObjectV65.Device.UserAuth.CTrackInfo
        Dim intSelectedIndex As Integer
        Dim objTrackItem As v4.DataObjectV65.Device.UserAuth.CTrackInfo  ' 削除対象データを識別するのに参照する
        Dim tempID As String
        Dim objFDialogBoxDelete As Common.FDialogBoxDelete

        'C101PSD-330　Track限制中選択Trackを削除する場合、ボックス公開の選択対象チェック
        For intSelectedIndex = lstTrack.SelectedItems.Count - 1 To 0 Step -1
            ' Only needs to know whether any selected track owns a box, so the first such track
            ' ends the scan.
            objTrackItem = SelectedObject(intSelectedIndex)
            If CountOwnerBox(objTrackItem.TrackSetting.TrackID) > 0 Then
                'ボックス公開が選択できるように設定
                bolIsBoxDeleteOpen = True
                Exit For
            End If
        Next

        ' When boxes are involved the user chooses between deleting the track's group boxes and
        ' making them public; otherwise a plain yes/no confirmation is shown. Cancelling either
        ' returns before any entry changes.
        If bolIsBoxDeleteOpen Then
            objFDialogBoxDelete = New Common.FDialogBoxDelete(m_ParameterInfo, "")
            objFDialogBoxDelete.HelpKeyWord = "/data/PSDA_1deviceAuthSetting.html#track"
            objFDialogBoxDelete.ParentType = "track"
            With objFDialogBoxDelete
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    'C101PSD-330　password要求のダイアログにはデータを削除する前に一番最初表示する
                    If .BOXDeleteOption = True Then
                        tempBoxOption = "Delete"
                        ' The delete choice is also recorded on m_ParameterInfo.
                        m_ParameterInfo.UserTrackBoxDeleteON = True
                    Else
                        tempBoxOption = "Public"
                    End If
                Else
                    Exit Sub
                End If
            End With
        Else
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
                '処理続行
            Else
                Exit Sub
            End If
        End If

        'Selected ListViewItemのオブジェクトインデックスの逆順に検索する
        'Selected ListViewItemのオブジェクトに対する処理

        'C101PSD-330

        For intSelectedIndex = lstTrack.SelectedItems.Count - 1 To 0 Step -1
            ' Iterating from the last selected item backward keeps the remaining selected
            ' positions valid while rows are removed.
            objTrackItem = SelectedObject(intSelectedIndex)
            With objTrackItem
                ' A track with a usable ID (not empty, not "0") owning more than 150 boxes is
                ' skipped and reported afterwards; keying by TrackID lists each such track once.
                If .TrackSetting.TrackID IsNot Nothing AndAlso .TrackSetting.TrackID.Length > 0 AndAlso _
                    Not .TrackSetting.TrackID.Equals("0") AndAlso CountOwnerBox(.TrackSetting.TrackID) > 150 Then

                    myTempTable(.TrackSetting.TrackID) = .TrackSetting.TrackName
                    Continue For
                End If

            End With

            ' End C101PSD-330

            objOldTrackInfo = GetOriginalInfo(SelectedObjectIndex(intSelectedIndex))
            With objTrackItem
                tempID = .TrackSetting.TrackID
                ' Without a stored counterpart the entry is removed from both the collection and
                ' the list; otherwise it stays, flagged Deleted and carrying the chosen box
                ' operation.
                If objOldTrackInfo Is Nothing Then
                    m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objTrackItem)

                    'Indexよりの場合ListViewの後の選択されているによりバグがある
                    i = lstTrack.SelectedIndices(intSelectedIndex)
                    lstTrack.Items(i).Selected = False
                    lstTrack.Items(i).Remove()
                Else
                    '元は新規じゃない場合他の値を削除したArrayにセットする
                    .EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                    .TrackSetting.TrackID = tempID
                    ' When no box dialog was shown the operation defaults to Public.
                    If tempBoxOption = String.Empty Then
                        tempBoxOption = "Public"
                    End If
                    .TrackSetting.BoxOperation = tempBoxOption
                    ' bolIsUpdate accumulates whether any box was changed across all deleted
                    ' tracks.
                    bolIsUpdate = bolIsUpdate Or UpdataBoxStatus4DeleteTrack(objTrackItem, tempBoxOption) 'Track部門ボックスを削除する　一括削除に、

                End If
            End With

            ' Users assigned to this track lose the assignment only when m_DeviceInfo shows track
            ' settings for users.
            If CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                delUserTrack(tempID)
            End If
        Next

        If myTempTable.Count > 0 Then
            Dim errStrs As String = ""
            ' Several skipped tracks are listed one per line ahead of the summary message; a
            ' single skipped track gets one message naming it. Both messages receive 151 as a
            ' format argument.
            If myTempTable.Count > 1 Then
                For Each errStr As String In myTempTable.Values
                    errStrs = errStrs & String.Format(CResource.GetResource("Message_Error_Tracks", "", ""), errStr) & vbCrLf
                Next
                myMessageBox.ShowErrorMsgJapanese(errStrs & String.Format(CResource.GetResource("Message_Error_TooMachTrackslist", "", ""), 151), "")
            Else
                For Each errStr As String In myTempTable.Values
                    errStrs = errStr
                Next
                myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachTrackBox", "", ""), errStrs, 151), "")
            End If
        End If

        ' After removals the tags are rewritten as strings 0 to n-1 so each row points again at
        ' the collection index of its position; GetObjectIndex accepts string tags through CStr
        ' and CInt.
        With m_DeviceInfo.DeviceData.Authentication
            If .TrackCollection.Count > 0 Then
                For i1 As Integer = 0 To .TrackCollection.Count - 1

                    lstTrack.Items(i1).Tag = i1.ToString

                Next
            End If
        End With

        '[ID:0000791]中のある部門を削除するとき、TRACK設定を更新する

        With m_DeviceInfo.DeviceData
            'カウンタ設定、部門一覧が更新されたので、全データチックを行う
            CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, _
                                .Authentication.TrackCollection, _
                                m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection, m_DeviceInfo.IsMonoMachine)
        End With

        ' Counts, row text, buttons, the other list views and the tree are refreshed in that order
        ' after the deletion.
        GetDataCount()
        UpDateListView()

        SetButtonsEnabled()

        lstTrack.Focus()
        '[ID:0000780]
        m_ParameterInfo.UpdateListViewByDeleteTrackAuth()


        '[ID:0000777][ID:0000805]
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, True)

    End Sub

#Region "部門の操作に対して"

    ''' <summary>
    ''' 機能: 指定されたListViewItemオブジェクトのオブジェクトインデックスを取得する
    ''' </summary>
    ''' <param name="intListViewItem">オブジェクトインデックスを得たいListViewItem</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer

        ' The Tag may be an Integer set by DispListView or a string set after a delete; both pass
        ' through CStr then CInt.
        Dim strListViewItem As String
        strListViewItem = CStr(intListViewItem.Tag)
        Return CInt(strListViewItem)

    End Function

    ''' <summary>
    ''' 機能：指定されたオブジェクトインデックスのオブジェクトを返す
    ''' </summary>
    ''' <param name="intObjectIndex">オブジェクトインデックス</param>
    ''' <returns>選択オブジェクト</returns>
    ''' <remarks>CLogic.Itemを参照するので、リスト位置がもずれることに気をつける</remarks>
    ''' <history>
    ''' </history>
    Private Overloads Property GetObject(ByVal intObjectIndex As Integer) As v4.DataObjectV65.Device.UserAuth.CTrackInfo
        Get
            ' Takes a collection index, as stored in row tags, not a row position.
            Return m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex)
        End Get
        Set(ByVal value As v4.DataObjectV65.Device.UserAuth.CTrackInfo)
            ' SingleEdit uses this setter to replace the entry object at an index.
            m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex) = value
        End Set
    End Property


    ''' <summary>
    ''' 機能：指定されたListViewItemのオブジェクトを返す
    ''' </summary>
    ''' <param name="intSelectedIndex">選択されたListViewItem</param>
    ''' <returns>選択オブジェクト</returns>
    ''' <remarks>CLogic.Itemを参照するので、リスト位置がもずれることに気をつける</remarks>
    ''' <history>
    ''' </history>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As v4.DataObjectV65.Device.UserAuth.CTrackInfo

        ' オブジェクトインデックスを取得
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)

        ' インデックスがマイナスの場合は、戻り値なし
        If intObjectIndex < 0 Then
            ' SelectedObjectIndex returns -1 for an empty list or an empty selection, so callers
            ' receive Nothing then.
            Return Nothing
        End If

        ' オブジェクトを返す
        Return GetObject(intObjectIndex)

    End Function

    ''' <summary>
    ''' 機能: 指定された選択位置のListViewItemのオブジェクトインデックスを返す
    ''' </summary>
    ''' <param name="intSelectedIndex">選択位置</param>
    ''' <returns>オブジェクトインデックス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        If lstTrack.Items.Count = 0 Then
            Return -1
        End If

        With lstTrack.SelectedItems
            If .Count = 0 Then
                Return -1   '未選択の場合
            End If

            ' intSelectedIndex counts within the selected items, not the list; e.g. with rows 2
            ' and 5 selected, index 1 returns the tag of row 5.
            Return GetObjectIndex(.Item(intSelectedIndex))
        End With

    End Function

#End Region
#Region "ボタンの状態"
    ''' <summary>
    ''' Recomputes the enabled state of Edit, Delete, Add, Copy, Paste and column setting from the
    ''' selection, the entries' states, the free-slot count and the clipboard.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim objDataEmpty As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim blnAllEdited As Boolean
        Dim blnDeleted As Boolean
        ' Free-slot state is read first because Paste depends on it below.
        objDataEmpty = Me.GetEmptyUnder

        Select Case lstTrack.SelectedItems.Count
            Case 0 '未選択の場合
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                ' Add is enabled whenever a free slot exists, regardless of the selection.
                SetEnabledAddButton(IsDataFull())
                SetEnabledCopyButton(False)

            Case 1 '一つの行の選択
                Me.GetSelectedRowStatus(objDataExist, blnAllEdited, blnDeleted)
                Dim objTrackInfo As v4.DataObjectV65.Device.UserAuth.CTrackInfo = SelectedObject(0)
                ' A single selected row counts as filled only when its entry IsExist; otherwise
                ' only Add can stay enabled.
                If Not SelectedObject(0) Is Nothing AndAlso objTrackInfo.IsExist Then
                    SetEnabledEditButton(Not blnDeleted)
                    SetEnabledDeleteButton(Not blnDeleted)
                    SetEnabledAddButton(IsDataFull())
                    SetEnabledCopyButton(Not blnDeleted)
                Else    '空行の場合
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(IsDataFull())
                    SetEnabledCopyButton(False)
                End If

            Case Else 'うえ以外
                Me.GetSelectedRowStatus(objDataExist, blnAllEdited, blnDeleted)
                ' Editing several rows requires every selected entry to be IsEntry and none to be
                ' deleted.
                SetEnabledEditButton(blnAllEdited And Not blnDeleted)
                SetEnabledDeleteButton(Not blnDeleted)
                SetEnabledAddButton(IsDataFull())
                SetEnabledCopyButton(Not blnDeleted)

        End Select

        ' Paste needs both copied tracks on the clipboard and a free slot; the column-setting
        ' button is always enabled.
        SetEnabledPasteButton(IsExistCopyData(objDataEmpty))
        SetEnabledSetDispItemButton(True)

        ' Copy is switched off last so an error entry anywhere in the selection overrides the
        ' choices above.
        If isSelectedErrorData() Then
            SetEnabledCopyButton(False)
        End If

    End Sub

    ''' <summary>
    ''' LimitOver when no free slot remains, else Normal.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        If Not IsDataFull() Then
            Return CParameterInfo.DataEmptyStatus.LimitOver
        End If

        Return CParameterInfo.DataEmptyStatus.Normal
    End Function

    ''' <summary>
    ''' True as soon as any selected entry is OnError or OnErrorDuplicate; used to stop those
    ''' entries from being copied.
    ''' </summary>
    Private Function isSelectedErrorData() As Boolean
        '選択された情報はエラーであれば、コピー出来ません。
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In lstTrack.SelectedItems
            Dim objTrack As v4.DataObjectV65.Device.UserAuth.CTrackInfo = Me.GetObject(GetObjectIndex(objListViewItem))
            Select Case objTrack.EditFlag
                Case v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return True
                Case v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
        Next
        Return False
    End Function

    ''' <summary>
    ''' False when the clipboard holds no tracks or the list is full; the final return yields False
    ''' for any other status value.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' 空パスの有無を示すプロパティを読み込む
        Dim zbolResult As Boolean   ' 戻り値

        If m_ParameterInfo.FDeviceView.ClipBoardCountTrack = 0 Then
            Return False
        End If

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select

        Return zbolResult

    End Function

    ''' <summary>
    ''' Same mapping as IsExistCopyData without the clipboard check.
    ''' </summary>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' 空パスの有無を示すプロパティを読み込む
        Dim zbolResult As Boolean   ' 戻り値

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select

        Return zbolResult
    End Function

    ''' <summary>
    ''' ExistEntryData maps to True; NoEntryData and any other value map to False.
    ''' </summary>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        Dim zbolResult As Boolean   ' 戻り値
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select
        Return zbolResult
    End Function

    ''' <summary>
    ''' True while at least one free slot remains, i.e. myEmptyCount is not 0.
    ''' </summary>
    Private Function IsDataFull() As Boolean

        If myEmptyCount = 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reports whether any selected entry exists, whether all selected entries are IsEntry and
    ''' whether any is deleted; a selected row that resolves to Nothing sets all three to their
    ''' empty values and returns at once.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                     ByRef bolAllEdited As Boolean, _
                                     ByRef bolDeleted As Boolean)

        Dim intI As Integer
        Dim intCountEntried As Integer = 0 '登録された行数
        Dim intCountExisted As Integer = 0 '存在二ある行数
        Dim intCountDeleted As Integer = 0 '削除された行数
        For intI = 0 To lstTrack.SelectedItems.Count - 1
            If SelectedObject(intI) Is Nothing Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                bolAllEdited = False
                bolDeleted = False
                Exit Sub
            End If

            Dim objTrackInfo As v4.DataObjectV65.Device.UserAuth.CTrackInfo = SelectedObject(intI)
            If objTrackInfo.IsEntry Then
                intCountEntried += 1
            End If

            If objTrackInfo.IsExist Then
                intCountExisted += 1
            End If

            If objTrackInfo.IsDeleted Then
                intCountDeleted += 1
            End If
        Next

        If intCountExisted = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' E.g. 3 selected rows of which 2 are IsEntry give bolAllEdited False.
        If intCountEntried = lstTrack.SelectedItems.Count Then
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

#Region "EnabledProperty属性の項目が変わる場合"

    ''' <summary>
    ''' Each setter keeps the panel button, the context menu item and the main window's menu item in
    ''' step.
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
    ''' Copy and Paste have no panel button, only the context and main menu items.
    ''' </summary>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

#End Region '終わり-EnabledProperty属性の項目が変わる場合

#End Region '終わり-ボタンの状態

    Private Sub lstTrack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Opens the counter-clear dialog for the selected entries, or for all when none are selected,
    ''' after filling myResultCounterLimitSetting with the target and limit counts; on OK the result
    ''' is applied to each target entry and its row redrawn.
    ''' </summary>
    Public Sub ClearCounterProcess()
        'Data Empty
        If GetDataCount() = 0 Then
            ' No registered entries means there is nothing to clear.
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

            ' The setting object's properties receive the limit counts and the target count
            ' through the ByRef arguments.
            GetCountType(.Target, _
                         .TotalSettingItemCount, .ColorSettingItemCount, _
                         .BwSettingItemCount, .DataCount)

            Using objFCounterClear As New Track.FCounterClear(m_ParameterInfo, _
                                                        m_DeviceInfo, _
                                                        myResultCounterLimitSetting)
                With objFCounterClear
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Select Case myResultCounterLimitSetting.Target
                            Case CResultCounterLimitSetting.TargetType.AllItem
                                Dim intI As Integer
                                ' List row i is read as collection index i, which holds because
                                ' every entry has a row in collection order.
                                For intI = 0 To lstTrack.Items.Count - 1
                                    myResultCounterLimitSetting.UpdateCounterClearSettingTrack(Me.GetObject(intI))
                                    DispListViewItem(lstTrack.Items(intI))
                                Next

                            Case CResultCounterLimitSetting.TargetType.SelectedItem
                                Dim intI As Integer
                                For intI = 0 To lstTrack.SelectedItems.Count - 1
                                    myResultCounterLimitSetting.UpdateCounterClearSettingTrack(SelectedObject(intI))
                                    DispListViewItem(lstTrack.SelectedItems(intI))
                                Next

                        End Select


                    End If

                    ' Buttons are recomputed whether or not the dialog returned OK.
                    SetButtonsEnabled()

                End With
            End Using
        End With
        lstTrack.Focus()
        '[ID:0000777][ID:0000805]
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Same flow as ClearCounterProcess but with the limit dialog; limits are applied together with
    ''' the UserAndTrack authentication setting.
    ''' </summary>
    Public Sub CounterLimitSettingProcess()
        'Data Empty
        If GetDataCount() = 0 Then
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

            GetCountType(.Target, _
                         .TotalSettingItemCount, .ColorSettingItemCount, _
                         .BwSettingItemCount, .DataCount)

            Using objFCounterLimit As New Track.FCounterLimit(m_ParameterInfo, _
                                                        m_DeviceInfo, _
                                                        myResultCounterLimitSetting)
                With objFCounterLimit
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Select Case myResultCounterLimitSetting.Target
                            Case CResultCounterLimitSetting.TargetType.AllItem
                                Dim intI As Integer
                                For intI = 0 To lstTrack.Items.Count - 1

                                    myResultCounterLimitSetting.UpdateLimitSettingTrack(Me.GetObject(intI), _
                                                                                        m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)

                                    DispListViewItem(lstTrack.Items(intI))
                                Next

                            Case CResultCounterLimitSetting.TargetType.SelectedItem
                                Dim intI As Integer

                                For intI = 0 To lstTrack.SelectedItems.Count - 1

                                    myResultCounterLimitSetting.UpdateLimitSettingTrack(SelectedObject(intI), _
                                                                                        m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                                    DispListViewItem(lstTrack.SelectedItems(intI))
                                Next

                        End Select


                    End If

                    SetButtonsEnabled()

                End With
            End Using
        End With
        lstTrack.Focus()
        '[ID:0000777][ID:0000805]
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Resets the three limit counts, then counts per target entry whether its total, color and B/W
    ''' limits are on; e.g. 3 selected entries, two with a total limit and one with a color limit,
    ''' give 2, 1, 0 and a data count of 3.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                           ByRef intTotalLimitOnCount As Integer, ByRef intColorLimitOnCount As Integer, ByRef intBwLimitOnCount As Integer, ByRef intDataCount As Integer)
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0

        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = lstTrack.Items.Count
                Dim intI As Integer
                For intI = 0 To lstTrack.Items.Count - 1
                    With Me.GetObject(intI).TrackSetting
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
                Dim intI As Integer
                For intI = 0 To lstTrack.SelectedItems.Count - 1
                    With SelectedObject(intI).TrackSetting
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

    ''' <summary>
    ''' Double-click goes through the Edit button, so it also shows the no-selection message when
    ''' nothing is selected.
    ''' </summary>
    Private Sub lstTrack_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        btnEdit_AcsD.PerformClick()

    End Sub

    ''' <summary>
    ''' Context menu items forward to the matching buttons so each action runs through one handler.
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

#Region "Paste処理"

    ''' <summary>
    ''' 機能：データのコピー＆貼り付け時に利用されるメソッド
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Sub PasteProcess()
        ' Pastes clipboard tracks into free rows from the first selected row onward, appending
        ' when no free row remains and space allows, then rebuilds the list and restores the
        ' previous selection.
        Dim intI As Integer
        Dim intJ As Integer
        Dim intStartIndex As Integer   ' データ格納開始位置の論理番号（Listview)
        Dim intEntryIndex As Integer   ' 格納先位置の論理番号
        Dim intStartObjIndex As Integer  ' 格納先位置
        Dim intMaxDataCount As Integer    ' 最大データ件数
        Dim intEMPTYCount As Integer   ' 空データ件数
        Dim intRegCount As Integer     ' 登録データ件数
        Dim EditFlag As v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag    ' EditFlagプロパティへのセット値を保持する
        Dim NewTrackID As String
        Dim strErrorMsg As String = ""

        Dim monochrome As Boolean = m_DeviceInfo.IsMonoMachine

        ' Holds only the clipboard entries CTrack.GetPasteEnableData accepts for this device.
        Dim objPasteItems As v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection

        ' 貼付け用のデータコレクションを取得する
        objPasteItems = CTrack.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, m_ParameterInfo.FDeviceView.ClipBoardPasteTrack, _
                                                     m_DeviceInfo, m_DeviceManagementInfo)

        ' コピーした件数と貼付け可能な件数が異なる場合はその旨を通知する
        If objPasteItems.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountTrack Then
            ' If some copied entries cannot be pasted the user may stop here; Yes continues with
            ' the pasteable ones.
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
                ' [いいえ]がクリックされた場合は処理を終了する
                Exit Sub
            End If
        End If


        ' コピーデータがない場合はなにもしない
        If objPasteItems.Count = 0 Then
            ' Nothing pasteable, even after Yes, ends here with no change.
            Exit Sub
        End If

        ' Pasteを行う先頭位置を求める
        ' 未選択の場合は一覧の最後尾に貼り付ける

        If lstTrack.SelectedItems.Count = 0 Then
            ' With no selection the start is past the last row, so every item is appended while
            ' space remains.
            intStartIndex = lstTrack.Items.Count
        Else
            ' 選択位置が複数あったときは、抽出された最初の行を基点とする
            intStartIndex = lstTrack.SelectedIndices(0)
        End If

        ' The array has one slot more than the selection; slot 0 stays unused and slots 1 to n
        ' hold the selected row positions, e.g. rows 3 and 5 selected give {0, 3, 5}. With no
        ' selection the restore loop below runs zero times.
        Dim SelectItemsIndex(lstTrack.SelectedItems.Count) As Integer

        If lstTrack.SelectedItems.Count > 0 Then
            For i As Integer = 0 To lstTrack.SelectedItems.Count - 1
                SelectItemsIndex(i + 1) = lstTrack.SelectedIndices(i)
            Next
        End If

        ' 現在のエントリー数と空データ件数を取得
        CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, _
                               intMaxDataCount, intRegCount, intEMPTYCount, intJ)

        ' データコピー処理
        For intI = 0 To objPasteItems.Count - 1

            ' pasteを行う位置を選択する

            intEntryIndex = SearchPasteItemByList(intStartIndex)

            ' Appended entries only get rows in DispListView after the loop, so each search sees
            ' only rows that existed before the paste.
            With m_DeviceInfo.DeviceData.Authentication.TrackCollection

                ' -1 means no free row from the start position on; the item is appended if
                ' registered entries are below the maximum, otherwise pasting stops and the
                ' remaining items are not pasted.
                If intEntryIndex < 0 Then
                    ' 空きがない場合は処理を終了する
                    If intRegCount >= intMaxDataCount Then
                        Exit For
                    Else
                        ' デバイスコレクションにデータを追加する
                        .Add(objPasteItems.Item(intI).Copy)
                        intRegCount = intRegCount + 1
                        ' Add
                        intStartObjIndex = .Count - 1
                        ' A new entry's TrackID is the collection count after the add, as text;
                        ' e.g. 7 entries grow to 8, giving "8".
                        NewTrackID = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count.ToString
                        EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                    End If
                Else
                    ' Update
                    intStartObjIndex = intEntryIndex
                    ' Overwriting a free row keeps that row's TrackID and marks the entry
                    ' Modified.
                    NewTrackID = .Item(intStartObjIndex).TrackSetting.TrackID
                    EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                    .Item(intStartObjIndex) = objPasteItems.Item(intI).Copy
                End If

                ' IDを設定
                With .Item(intStartObjIndex)
                    .EditFlag = EditFlag
                    .TrackSetting.TrackID = NewTrackID
                    ' Pasted entries never carry a pending counter clear.
                    .IsExecuteCounterClear = False
                End With

                If CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                 m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                 .Item(intStartObjIndex), _
                                 intStartObjIndex, _
                                 m_DeviceInfo.DeviceData.Authentication.TrackCollection, strErrorMsg) = False Then
                    ' NG 
                    .Item(intStartObjIndex).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                End If

            End With
            ' When a row was overwritten, the next search starts at the row after it.
            intStartIndex = intEntryIndex + 1

        Next

        ' View一覧更新
        DispListView()

        ' DispListView selected row 0, so the selection is cleared and the rows selected before
        ' the paste are selected again by position.
        lstTrack.SelectedItems.Clear()
        For i As Integer = 1 To UBound(SelectItemsIndex)
            'C101PSD-354
            'Paste前に選択されていた行を選択状態に戻す
            lstTrack.Items(SelectItemsIndex(i)).Selected = True
        Next
        ' Button更新
        ' 追加により空きがあった場合は[登録]ボタンが可能となる

        GetDataCount()
        ' Free slots may have changed, so Add and Paste are recomputed from the fresh count.
        SetButtonsEnabled()
        lstTrack.Focus()
        '[ID:0000777][ID:0000805]
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' Returns the first row position from intFirstListIndex on whose entry is not IsExist, or -1
    ''' when none is found or the start is past the last row.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intI As Integer
        Dim intEntryIndex As Integer = -1

        If intFirstListIndex <= lstTrack.Items.Count - 1 Then
            For intI = intFirstListIndex To lstTrack.Items.Count - 1
                '未登録の行の位置を返す。見つからない場合は-1を返す
                With Me.GetObject(GetObjectIndex(lstTrack.Items.Item(intI)))
                    If Not .IsExist Then
                        intEntryIndex = intI
                        Exit For
                    End If
                End With
            Next
        End If
        Return intEntryIndex
    End Function

    ''' <summary>
    ''' Puts copies of only the selected entries that are IsEntry on the main view's clipboard;
    ''' SetButtonsEnabled then updates Paste from the new clipboard count.
    ''' </summary>
    Public Sub CopyProcess()
        Dim i As Integer
        Dim objItems As New v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
        With lstTrack.SelectedItems
            For i = 0 To .Count - 1
                Dim objItem As v4.DataObjectV65.Device.UserAuth.CTrackInfo = SelectedObject(i).Copy
                If objItem.IsEntry Then
                    objItems.Add(objItem)
                End If
            Next
        End With

        m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objItems)

        SetButtonsEnabled()

    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        CopyProcess()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        PasteProcess()
    End Sub

#End Region 'Paste処理

    ''' <summary>
    ''' Clears the track assignment of each non-deleted user assigned to strID with a non-empty
    ''' track name, then resets that user's EditFlag by comparing with the stored user found by
    ''' AuthNo.
    ''' </summary>
    Private Sub delUserTrack(ByVal strID As String)

        Dim i As Integer
        For i = 0 To m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1 'ユーザーCollectionからTrackを削除する
            Dim mUser As v4.DataObjectV65.Device.UserAuth.CUserInfo = m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(i)
            If Not mUser.IsDeleted AndAlso mUser.AuthUserSetting.TrackID = strID AndAlso Not mUser.AuthUserSetting.TrackName.Equals("") Then
                mUser.AuthUserSetting.TrackID = ""
                mUser.AuthUserSetting.TrackName = ""
                Dim userInfo As v4.DataObjectV65.Device.UserAuth.CUserInfo
                Try
                    ' Users without an AuthNo keep their flag; the AuthNo is parsed as an integer
                    ' for the lookup in the DeviceDataB02 user collection.
                    If Not mUser.AuthUserSetting.AuthNo.Equals("") Then
                        'バグ5282：ユーザーのアドレスに1バイト文字を入るフリーズの問題
                        userInfo = m_DeviceInfo.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(Integer.Parse(mUser.AuthUserSetting.AuthNo))
                        If userInfo IsNot Nothing Then userInfo = userInfo.Copy
                        ' A Registered user that now differs from the stored user becomes
                        ' Modified; a Modified user that now matches it becomes Registered again.
                        If mUser.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                            '変更があったら、ステータスを更新(ビットマップ表示の更新に必要)
                            If userInfo IsNot Nothing AndAlso Not mUser.Equals(userInfo) Then
                                mUser.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                            End If
                        ElseIf mUser.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified Then
                            '変更がないなら、ステータスを更新(ビットマップ表示の更新に必要)
                            If userInfo IsNot Nothing AndAlso mUser.Equals(userInfo) Then
                                mUser.EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                            End If
                        End If
                    End If
                Finally
                    userInfo = Nothing
                End Try
            End If
            mUser = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Counts the user boxes in DeviceData whose owner is sTrackID; an empty or Nothing ID and a
    ''' Nothing lookup result both give 0.
    ''' </summary>
    Private Function CountOwnerBox(ByVal sTrackID As String) As Integer
        If sTrackID Is Nothing OrElse sTrackID.Length = 0 Then
            Return 0
        End If

        Dim userBoxList As v4.DataObjectV65.Device.Box.CUserBoxList = Nothing
        userBoxList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByTrackID(sTrackID)

        If userBoxList Is Nothing Then
            Return 0
        End If

        Return userBoxList.Count
    End Function

End Class
End Namespace
