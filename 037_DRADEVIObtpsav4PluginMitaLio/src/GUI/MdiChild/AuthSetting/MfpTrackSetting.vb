' Lists the device's track entries in a list view and lets the user add them, edit one or several
' at once, delete, copy, paste, set counter limits and clear counters. The editing actions change
' m_DeviceInfo.DeviceData.Authentication.TrackCollection through GetObject. Edits and deletes
' compare each entry with the entry at the same index in DeviceDataB02 to choose its EditFlag.
' Each row's Tag holds its collection index, so rows and collection items must stay in the same
' order: DispListView rebuilds all rows in collection order, while UpDateListView and
' DispListViewItem only rewrite the text of existing rows. After a change, the handlers recount
' with GetDataCount, reset buttons and menus with SetButtonsEnabled, and redraw the tree with
' m_ParameterInfo.UpdateTree.
Option Compare Binary

Imports System.Resources
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AuthSetting
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.Track
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.Track.Template
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports System.Object
Imports System.Runtime.InteropServices

Namespace GUI.MdiChild.AuthSetting
''' <summary>
''' [AuthSettingタブ:部門]表示Form
''' </summary>
''' <remarks></remarks>
Partial Public Class MfpTrackSetting
    Inherits DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AbstractMfpView

#Region " その他定数定義 "
#End Region

#Region " フィールド定義 "

    ''' <summary>
    ''' Created in myInit with the title from m_ParameterInfo. All error, confirmation and Yes/No
    ''' prompts on this view go through it.
    ''' </summary>
    Private myMessageBox As CMessageBox

    ''' <summary> 表示項目単位 </summary>
    Private myItemUnit As String
    ''' <summary> 区切りユニット </summary>
    Private mySpltUnit As String
    ''' <summary> 未設定台数 </summary>
    Private myEmptyCount As Integer
    ''' <summary>  exist台数 </summary>
    Private myEntryCount As Integer
    ''' <summary> 台数制限解除設定 </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting
#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">管理情報</param>
    ''' <param name="_DeviceInfo">装置情報</param>
    ''' <param name="_ParameterInfo">パラメータ</param>
    ''' <remarks></remarks>
    Public Sub New( _
                      ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                      ByVal _DeviceInfo As CDevice, _
                      ByVal _ParameterInfo As CParameterInfo _
                      )
        ' The base class stores the three arguments as m_DeviceManagementInfo, m_DeviceInfo and
        ' m_ParameterInfo, which myInit and every handler read. InitializeComponent must run
        ' before myInit because myInit styles and reads the designer controls.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        ' myInit must run after InitializeComponent, because it reads lblTrackItemCount and
        ' attaches handlers to lstTrack.
        myInit()
    End Sub
#End Region

#Region " 初期化 "
    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ' The counter-limit result object is created once here and reused by both
        ' ClearCounterProcess and CounterLimitSettingProcess, which refill its counts before each
        ' dialog.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = New CResultCounterLimitSetting
        '画面デザインの設定
        CFormUtility.SetControlStyle(Me, ToolTip1)

        ' Links the edit context menu to the form's resource context. InitListView then passes the
        ' same menu to the list view.
        CFormUtility.SetResourceContext(Me, EditContextMenuTrack)

        'リストビュー初期化
        InitListView()

        '単位取得
        myItemUnit = Space(1) + lblTrackItemCount.Text
        ' The unit text is read from the label's designer text here, before DispEntryCount first
        ' overwrites the label. If the label had already been written, the unit would include an
        ' old count. For example, if the label first reads "items", a later count of 3 of 100
        ' shows as "3 / 100 items".
        mySpltUnit = Space(1) + "/" + Space(1)
        ' These three list events are attached by hand rather than with Handles. Each selection
        ' change by mouse or key, and each double click, reaches the button logic through them.
        AddHandler lstTrack.MouseUp, AddressOf lstTrack_MouseUp
        AddHandler lstTrack.KeyUp, AddressOf lstTrack_KeyUp
        AddHandler lstTrack.DoubleClick, AddressOf lstTrack_DoubleClick
    End Sub
#End Region

#Region " リストビュー初期化 "
    ''' <summary>
    ''' リストビュー初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()

        ' Applies the shared list style, context menu and icon list before the columns are built.
        ' The columns come from TrackListColumn, the same column master that DispListView reads to
        ' add sub-items.
        CFormUtility.SetListViewStyle(Me.lstTrack, EditContextMenuTrack, ctlIconList.Items, True)

        ' Column headers come from m_ParameterInfo.TrackListColumn. DispListView and
        ' DispListViewItem must walk the same collection in the same order, so each sub-item lands
        ' under its header.
        CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, _
                         Me.lstTrack)

    End Sub

#End Region

#Region " リストビュー データ設定 "
    ''' <summary>
    ''' Entry情報判定
    ''' </summary>
    ''' <param name="objTrackInfo"></param>
    ''' <returns></returns>
    ''' <remarks>部門にはステータスがないので常に true を返す</remarks>
    Private Function IsView(ByVal objTrackInfo As CTrackInfo) As Boolean
        ' Always True, so DispListView adds a row for every collection entry. This keeps row index
        ' and collection index equal, which the counter dialogs and the delete renumbering depend
        ' on.
        Return True
    End Function

    ''' <summary>
    ''' リストに表示するデータを取得する
    ''' </summary>
    ''' <param name="objTrackInfo">編集情報</param>
    ''' <param name="intItemNo">項目番号</param>
    ''' <returns>部門番号</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objTrackInfo As CTrackInfo, _
                                 ByVal intItemNo As Integer _
                                    ) As String

        ' Maps a column item number to its display text for one entry. Column 0 is the status text
        ' built from EditFlag. Any number not listed falls through to the empty string at the end.
        With objTrackInfo

            Select Case intItemNo
                Case 0 '"状態"
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1 '"部門名称
                    ' When the device uses password-type tracks, the name column shows TrackInfo
                    ' instead of TrackName.
                    If m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) = True Then
                        Return .TrackSetting.TrackInfo
                    Else
                        Return .TrackSetting.TrackName
                    End If
                Case 2 '"プリント許可"
                    Return m_ParameterInfo.GetTrackPrintEnabled(.TrackSetting)
                Case 3 'カラープリント"
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorPrint.IsPrint)
                Case 4 'モノクロプリント"
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.BwPrint.IsPrint)
                Case 5 'カラースキャン"
                    Return m_ParameterInfo.GetFunctionEnabled(.TrackSetting.ColorSend.IsSend)
                Case 6 '"総合台数制限"
                    ' Each limit column passes the on flag, the limit value and the used counter
                    ' to GetCounterLimit. Only the total counter is read with False; the color and
                    ' black-and-white counters take the device's UserAndTrack setting.
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.TotalPrint.IsLimitOn, .TrackSetting.TotalPrint.Limit, .TrackCounter.TotalCounter(False))
                Case 7 '"カラー台数制限"
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.ColorPrint.IsLimitOn, .TrackSetting.ColorPrint.Limit, .TrackCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 8 '"モノクロ台数制限"
                    Return m_ParameterInfo.GetCounterLimit(.TrackSetting.BwPrint.IsLimitOn, .TrackSetting.BwPrint.Limit, .TrackCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 9 '"パスワード"
                    Return .TrackSetting.TrackPassword
                Case 10 'cBox登録枚数制限"
                    Return m_ParameterInfo.GetBoxLimit(.TrackSetting.BoxNumberLimit.IsLimitOn, .TrackSetting.BoxNumberLimit.Limit)

            End Select
            ' Reached for any item number outside 0 to 10, so an unknown column shows blank
            ' instead of failing.
            Return ""
        End With
    End Function

#End Region

#Region " メソッド "
    ''' <summary>
    ''' リストビュー表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()
        ' Rebuilds every row from the collection. Row order, and the Tag index on each row, follow
        ' the collection order.
        Dim intLoopCount As Integer
        ' Running row number written into each row's Tag. Because IsView is always True, it equals
        ' the entry's collection index.
        Dim intListViewCount As Integer = 0
        Dim lstvItem As ListViewItem
        '部門のEntryデータの取得
        Dim objTrackInfo As CTrackInfo

        '***2008.08.12 stt 変更 ***
        Me.Cursor = Cursors.WaitCursor
        '***2008.08.12 end 変更 ***

        With lstTrack
            '再描画中止
            .BeginUpdate()
            'リストビューをクリア
            .Items.Clear()

            ' Removing the sorter keeps rows in insertion order. If rows were sorted, their
            ' position would no longer match their collection index, and the code that reads
            ' GetObject(row index) would read the wrong entry.
            .ListViewItemSorter = Nothing
            'データが設定されているitemをリストビューに追加
            For Each objTrackInfo In m_DeviceInfo.DeviceData.Authentication.TrackCollection

                '2008.06.06 データを部分的にチェックしない様に修正
                If IsView(objTrackInfo) = False Then GoTo ContinueForEach

                '一覧で表示する情報を収集してリストビューに追加する
                lstvItem = .Items.Add(GetItemData(objTrackInfo, 0), _
                                      UCtlIconListAuth.GetImageIndex(objTrackInfo))
                With lstvItem
                    'サブアイテム表示項目
                    For intLoopCount = 1 To m_ParameterInfo.TrackListColumn.Count - 1 'Colmun.count-1で先頭要素がは除かれカラム設定項目が要素となる
                        If m_ParameterInfo.TrackListColumn(intLoopCount).ColumnVisible = True Then
                            .SubItems.Add(GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(intLoopCount).ItemNo))
                        End If
                    Next
                    ' Stores the collection index so GetObjectIndex can later find the entry for
                    ' this row.
                    .Tag = intListViewCount
                End With
                intListViewCount += 1

ContinueForEach:   '---> 2008.06.06 データを部分的にチェックしない様に修正

            Next
            '再描画開始
            .EndUpdate()
            ' Items were cleared above, so SelectedItems is empty at this point. Whenever at least
            ' one row exists, row 0 ends up selected, and callers that want another row must first
            ' clear this selection.
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End If
        End With

        ' SetButtonsEnabled runs before the recount below, so the Add and Paste states use
        ' myEmptyCount from the previous GetDataCount call. Add and Load recount before calling
        ' this method.
        SetButtonsEnabled()

        GetDataCount()

        '***2008.08.12 stt 変更 ***
        Me.Cursor = Cursors.Default
        '***2008.08.12 end 変更 ***

    End Sub
    ''' <summary>
    ''' リストビューアイテムの該当データを表示する
    ''' </summary>
    ''' <param name="objListViewItem">指定行のリストビューアイテムオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Rewrites one existing row in place, keeping its selection, so it can be used when rows
        ' were not added or removed.
        Dim intLoopClomn As Integer
        Dim intLoopItem As Integer

        '***改造***
        Dim objTrackInfo As CTrackInfo
        ' The entry is found through the row's Tag, not the row position.
        objTrackInfo = GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            '***改造***
            .ImageIndex = UCtlIconListAuth.GetImageIndex(objTrackInfo)

            ' The sub-item index advances only for visible columns, in the same way DispListView
            ' added them. The column master must not have changed since the last rebuild, or the
            ' indexes would fall out of step; btnListColumnSetting_Click rebuilds after changing
            ' it.
            With .SubItems

                '先頭カラム
                intLoopItem = 0
                '***改造***
                'リストビューアイテムに表示するデータを項目毎取得して表示を更新する
                .Item(intLoopItem).Text = GetItemData(objTrackInfo, intLoopItem)

                'サブアイテムの項目
                For intLoopClomn = 1 To m_ParameterInfo.TrackListColumn.Count - 1 'Colmun.count-1で先頭要素がは除かれカラム設定項目が要素となる
                    If m_ParameterInfo.TrackListColumn(intLoopClomn).ColumnVisible = True Then
                        intLoopItem += 1
                        '***改造***
                        'リストビューアイテムに表示するデータを項目毎取得して表示を更新する
                        .Item(intLoopItem).Text = GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(intLoopClomn).ItemNo)
                    End If
                Next

            End With
        End With
    End Sub

    ''' <summary>
    ''' リストの表示項目を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpDateListView()
        ' Refreshes the text of every row without rebuilding. It keeps selection and row count, so
        ' it is only correct when no entry was added or removed.
        Dim indexListItem As ListViewItem
        For Each indexListItem In lstTrack.Items
            DispListViewItem(indexListItem)
        Next
    End Sub

#End Region

#Region " Form Event "

    ''' <summary>
    ''' Form Size Changed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpTrackSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' Counts first so that the label and myEmptyCount are set before DispListView sets the button
    ''' states.
    ''' </summary>
    Private Sub MfpTrackSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '未設定台数取得
        GetDataCount()
        'リスト表示
        DispListView()
    End Sub
#End Region

#Region "表示項目ボタンイベントハンドラ"
    ''' <summary>
    ''' 表示項目ボタン処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        ' Opens the column chooser on the current column master. On OK, it stores the result,
        ' rebuilds headers and widths, then rebuilds the rows so the sub-items match the new
        ' headers.
        Dim dlgSetting As GUI.Common.FListColumnSetting

        '項目設定Form作成
        dlgSetting = New GUI.Common.FListColumnSetting(m_ParameterInfo.TrackListColumn, _
                                                        m_ParameterInfo.HelpFolderPath)
        ' Any exception from the dialog or the rebuild is shown to the user instead of passed up.
        ' The Finally block disposes the dialog on either path.
        Try
            With dlgSetting
                If .ShowDialog() = DialogResult.OK Then
                    '表示項目マスタを呼び出し元に返す
                    m_ParameterInfo.TrackListColumn = .ListColumnCollection

                    '表示項目マスタに基づきカラムを設定する
                    CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, _
                                     Me.lstTrack)

                    'カラムに基づきサイズ変更
                    CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, _
                                                      Me.lstTrack)

                    'データの再表示
                    DispListView()

                    'ツリーの再表示
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With
        Catch ex As Exception
            ' Shows the exception message through the view's message box with an empty second
            ' argument, the same way the other calls here do.
            myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
        Finally
            dlgSetting.Dispose()
            dlgSetting = Nothing
        End Try

    End Sub
#End Region

#Region "追加ボタンイベントハンドラ"
    ''' <summary>
    ''' 追加ボタンイベントハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btnAdd_AcsD.Click
        ' Builds the new entry from a template, then opens the edit dialog on it. The entry is
        ' added to the collection only if that second dialog returns OK.
        Dim objTemplate As CTemplate
        Dim objTrackInfo As CTrackInfo = Nothing

        ' The template comes from the owning device view.
        objTemplate = m_ParameterInfo.FDeviceView.GetTemplate()
        '2008.11.18 Mod
        If objTemplate.TrackTemplateAutoApply = True Then
            ' The template's Template data is converted into a CTrackInfo by the version
            ' converter, with Nothing passed as its second argument.
            objTrackInfo = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertItem( _
                                objTemplate.TrackTemplateList(objTemplate.TrackTemplateList.DefaultIndex).Template, Nothing)
        Else
            ' Without auto-apply, the user picks a template in FList. If the dialog is cancelled,
            ' objTrackInfo stays Nothing and no edit dialog opens.
            Using dlgNameList As New FList(m_ParameterInfo, _
                                        m_DeviceInfo, True)
                With dlgNameList
                    If .ShowDialog() = DialogResult.OK Then

                        objTrackInfo = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertItem(.SelectedTemplate.Template, Nothing)

                    End If
                End With
            End Using
        End If

        ' Nothing here means the user cancelled the template choice, so the method only returns
        ' focus to the list.
        If Not objTrackInfo Is Nothing Then
            Dim intListIndex As Integer

            ' (2011/01/20)グループダイアログ側ではデフォルト作成を行う

            Using dlgExec As New FEdit(m_ParameterInfo, _
                        m_DeviceInfo, True)

                ' Marks the new entry as Appended and not yet displayed before copies go to the
                ' dialog. The dialog receives two independent copies, so cancelling leaves
                ' objTrackInfo and the collection untouched.
                objTrackInfo.IsDisplayValue = False
                objTrackInfo.EditFlag = EEditFlag.Appended
                With dlgExec
                    ' The new entry would take the position after the last row, so its list index
                    ' equals the current row count.
                    .ListIndex = lstTrack.Items.Count
                    .EditTrackInfo = objTrackInfo.Copy
                    .OriginalTrackInfo = objTrackInfo.Copy
                    ' A new entry has no track ID yet, so it can own no boxes.
                    .TrackBoxCount = 0
                    If .ShowDialog() = DialogResult.OK Then
                        .EditTrackInfo.EditFlag = EEditFlag.Appended
                        .EditTrackInfo.IsDisplayValue = True
                        ' The dialog's edited copy is appended at the end of the collection, so it
                        ' becomes the last row after DispListView.
                        m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)

                        ' Recounting before the rebuild gives DispListView's SetButtonsEnabled
                        ' call the new empty count.
                        intListIndex = GetDataCount()

                        DispListView()

                        ' DispListView always selects row 0, so that selection is cleared before
                        ' the new last row is selected.
                        ClearSelectedRow()

                        ' The new track was appended, so it is the last row after the rebuild.
                        lstTrack.Items(lstTrack.Items.Count - 1).Selected = True

                        ' Runs again because the selection changed after DispListView set the
                        ' buttons.
                        SetButtonsEnabled()

                        'ツリーの再表示
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    End If
                End With
            End Using
        End If

        ' Runs whether or not an entry was added, so focus always returns to the list.
        lstTrack.Focus()

    End Sub


    ''' <summary>
    ''' 選択されていた行の選択を解除する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearSelectedRow()
        ' Deselects every selected row so exactly one row can be selected afterwards.
        Dim objLviSelected As ListViewItem

        For Each objLviSelected In lstTrack.SelectedItems
            objLviSelected.Selected = False
        Next
    End Sub

#End Region

#Region "編集ボタンイベントハンドラ"

    ''' <summary>
    ''' 編集ボタンイベントハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btnEdit_AcsD.Click

        ' The number of selected rows picks the path. With none selected, an error is shown and
        ' nothing opens.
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
    ''' Opens one dialog for all selected rows. GetList merges the rows into one entry and fills
    ''' editState from them, and SetList later applies the dialog result to each selected entry
    ''' through the same editState.
    ''' </summary>
    Private Sub MultiEdit()
        Dim editState As New CTrackEditState
        Dim objEdit As CTrackInfo
        Dim objDefault As CTrackInfo
        Dim objFEdit As FEdit
        objEdit = GetList(editState)

        '2008.07.03 Add
        objDefault = New CTrackInfo
        objDefault.SetDefault()

        objFEdit = New FEdit(m_ParameterInfo, _
                    m_DeviceInfo, False)
        With objFEdit
            ' -1 tells the dialog there is no single list position. The default entry is passed as
            ' the original because no single original applies.
            .ListIndex = -1
            .EditState = editState
            .EditTrackInfo = objEdit
            .OriginalTrackInfo = objDefault
            .TrackBoxCount = 0
            If .ShowDialog() = DialogResult.OK Then
                ' After OK, the selected entries are changed in place and rows are only refreshed;
                ' no entry is added or removed.
                SetList(.EditTrackInfo, editState)
                UpDateListView()
                lstTrack.Focus()

                'ツリーの再表示
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End With
        ' Disposed on both OK and cancel. There is no Finally, so an exception from the dialog
        ' would skip this.
        objFEdit.Dispose()

    End Sub


    ''' <summary>
    ''' 選択されているリースト行のデータを編集し格納する
    ''' </summary>
    ''' <param name="objEdit"></param>
    ''' <remarks></remarks>
    Private Sub SetList(ByVal objEdit As CTrackInfo, _
                            ByVal objEditState As CTrackEditState)

        ' Applies the merged dialog result to each selected entry in turn, validates it, and sets
        ' its EditFlag.
        Dim intObjectIndex As Integer
        Dim intLoopCount As Integer
        Dim objList As CTrackInfo
        Dim objTemp As String = ""

        ' Walks selected rows in selection order, using the same indexes that GetList used when it
        ' built the edit state.
        For intLoopCount = 0 To lstTrack.SelectedItems.Count - 1

            '選択されている行のコレクションのIndex
            intObjectIndex = SelectedObjectIndex(intLoopCount)

            '選択されているリストから情報を取得
            objList = Me.GetObject(intObjectIndex)

            With objEditState
                'パスワード
                .PasswordText.Move(objEdit.TrackSetting.TrackPassword, objList.TrackSetting.TrackPassword)
                '部門名称
                .TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, objList.TrackSetting.TrackInfo)

                'カラープリント許可
                .ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, _
                                        objList.TrackSetting.ColorPrint.IsPrint)
                'モノクロプリント許可
                .BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, _
                                     objList.TrackSetting.BwPrint.IsPrint)

                'スキャン許可
                .ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, _
                                            objList.TrackSetting.ColorSend.IsSend)

                '制限情報
                'チェック
                .LimitSetting.Move(objEdit.TrackSetting, _
                                   objList.TrackSetting, _
                                   objEdit.IsExecuteCounterClear, _
                                   objList.IsExecuteCounterClear _
                                  )

                'Box登録制限
                .BoxLimitSetting.Move(objEdit.TrackSetting, _
                                      objList.TrackSetting _
                                      )

            End With
            '有効性チェック

            If CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                             m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                             objList, _
                             intObjectIndex, _
                             m_DeviceInfo.DeviceData.Authentication.TrackCollection, objTemp) = False Then

                ' An entry that fails validation is flagged OnError and keeps that flag. The
                ' Append/Edit flag is not worked out for it.
                objList.EditFlag = EEditFlag.OnError
                Continue For
            End If


            ' An index past the end of the original collection means the entry was added in this
            ' session, so it stays AppendED. For example, with 10 original entries, index 10 is an
            ' add. Otherwise the flag is Edit when the entry matches its original and Modified when
            ' it differs.
            If intObjectIndex + 1 > GetOriginalCollection.Count Then
                objList.EditFlag = EEditFlag.Appended
            Else
                ' Equal to its original means the user's changes cancelled out, so the entry
                ' returns to Registered; any difference makes it Modified.
                If objList.Equals(GetOriginalInfo(intObjectIndex)) Then
                    objList.EditFlag = EEditFlag.Registered
                Else
                    objList.EditFlag = EEditFlag.Modified
                End If
            End If

        Next

    End Sub

#Region "リストを所定のオブジェクトにコピーする"
    ''' <summary>
    ''' リスト情報を返す
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetList(ByVal objEditState As CTrackEditState) As CTrackInfo
        ' Builds the entry shown in the multi-edit dialog from a copy of the first selected entry.
        ' Every other selected entry is then compared field by field through the edit state.
        Dim list As CTrackInfo
        Dim intSelectCount As Integer
        Dim objItem As CTrackInfo

        'Edit対象list
        list = Me.GetObject(SelectedObjectIndex(0))
        ' Copying keeps the first selected entry in the collection unchanged while the dialog
        ' works on the merged values.
        list = list.Copy
        ' The copy's TrackName is overwritten with "T" before it goes to the dialog.
        list.TrackSetting.TrackName = "T"
        '各リストデータをListに反映
        For intSelectCount = 1 To lstTrack.SelectedItems.Count - 1

            objItem = GetObject(SelectedObjectIndex(intSelectCount))

            With objEditState
                'パスワード
                .PasswordText.Compare(list.TrackSetting.TrackPassword, _
                                      objItem.TrackSetting.TrackPassword)
                '部門名称
                .TrackInfoText.Compare(list.TrackSetting.TrackInfo, _
                                       objItem.TrackSetting.TrackInfo)
                'カラープリント許可
                .ColorEnabledCheck.Compare(list.TrackSetting.ColorPrint.IsPrint, _
                                           objItem.TrackSetting.ColorPrint.IsPrint)
                'モノクロプリント許可
                .BwEnabledCheck.Compare(list.TrackSetting.BwPrint.IsPrint, _
                                        objItem.TrackSetting.BwPrint.IsPrint)

                'スキャン許可
                .ColorSendEnabledCheck.Compare(list.TrackSetting.ColorSend.IsSend, _
                                               objItem.TrackSetting.ColorSend.IsSend)
                '制限情報
                'チェック
                .LimitSetting.Compare(list.TrackSetting, _
                                      objItem.TrackSetting, _
                                      list.IsExecuteCounterClear, _
                                      objItem.IsExecuteCounterClear)


                'Box登録制限
                .BoxLimitSetting.Compare(list.TrackSetting, _
                                         objItem.TrackSetting)

            End With

        Next
        'リストを返す
        Return list
    End Function
#End Region

    ''' <summary>
    ''' オリジナルコレクションを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOriginalCollection() As CTrackInfoCollection
        ' Returns the collection that edits are compared against. Its entries sit at the same
        ' indexes as the matching entries in the working collection; anything past its end was
        ' added in this session.
        Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection
    End Function

    ''' <summary>
    ''' オリジナル情報を返す
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks>intIndexがオリジナルコレクション数よりも大きな場合はNothingを返す</remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CTrackInfo
        ' Returns Nothing for indexes past the end, which the delete handler uses to recognise an
        ' entry added in this session. For example, with 10 originals, index 10 returns Nothing
        ' and index 9 returns the last original.
        If intIndex > GetOriginalCollection.Count - 1 Then Return Nothing

        Return GetOriginalCollection.Item(intIndex)
    End Function


    ''' <summary>
    ''' 単行編集
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SingleEdit()
        ' Edits the one selected entry through FEdit, working on a copy that replaces the
        ' collection entry only on OK.
        Dim dlgEditTrack As FEdit
        ' フォーム生成
        dlgEditTrack = New FEdit( _
                            m_ParameterInfo, _
                            m_DeviceInfo, _
                            True _
                    )

        'プロパティセット
        Dim intSidx As Integer = SelectedObjectIndex(0)

        With dlgEditTrack
            .ListIndex = intSidx   'リストボックスインデックスセット
            ' The dialog edits a copy, so cancelling leaves the collection entry unchanged.
            .EditTrackInfo = GetObject(intSidx).Copy '編集情報セット

            Dim objOriginal As CTrackInfo

            '---> 2008.06.06 削除した行を選択した場合デフォルト情報を利用する処理を追加
            If GetObject(intSidx).IsError Then
                objOriginal = New CTrackInfo
                objOriginal.SetDefault()
            ElseIf GetObject(intSidx).EditFlag = EEditFlag.Appended Then
                ' Append の場合もデフォルト情報をセットする (2011/01/20)
                objOriginal = New CTrackInfo
                objOriginal.SetDefault()
                '<--- 2008.06.06 削除した行を選択した場合デフォルト情報を利用する処理を追加
            Else
                ' Other entries use a copy of the original at the same index. The index lies
                ' inside the original collection for these entries, so GetOriginalInfo returns an
                ' entry here.
                objOriginal = GetOriginalInfo(intSidx).Copy
            End If
            .OriginalTrackInfo = objOriginal
            ' The box count comes from the original entry's TrackID, looked up in DeviceDataB02's
            ' user box list.
            .TrackBoxCount = CTrack.GetTrackBoxCount(objOriginal.TrackSetting.TrackID, _
                                              m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList)

            If .ShowDialog() = DialogResult.OK Then
                '要素数がコレクションの数とオリジナルコレクションの数より大きいときは 追加とする
                If intSidx + 1 > GetOriginalCollection.Count Then
                    .EditTrackInfo.EditFlag = EEditFlag.Appended
                Else
                    If .EditTrackInfo.Equals(GetOriginalInfo(intSidx)) Then
                        .EditTrackInfo.EditFlag = EEditFlag.Registered
                    Else
                        .EditTrackInfo.EditFlag = EEditFlag.Modified
                    End If
                End If
                ' printCtl[CTT04437] 修正
                GetObject(intSidx) = .EditTrackInfo

                ' After a single edit the whole collection is validated again, not just this
                ' entry, because a change to one entry can affect checks on the others.
                With m_DeviceInfo.DeviceData
                    '有効性チェック
                    CTrack.AllValidator(.Authentication.AuthSetting, _
                                        .DeviceAdminSetting.PermanentSetting.Security, _
                                        .Authentication.TrackCollection, _
                                        m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
                End With

                ' Recounts before refreshing rows so the label and empty count match the changed
                ' data.
                GetDataCount()

                UpDateListView()
            End If

        End With

        ' This and the steps below run whether or not the dialog returned OK.
        SetButtonsEnabled()

        dlgEditTrack.Dispose()
        dlgEditTrack = Nothing

        lstTrack.Focus()

        'ツリーの再表示
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

#End Region

#Region " データ数取得"
    ''' <summary>
    ''' データ数を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetDataCount() As Integer
        ' CTrack.DataCount fills the maximum, entry, empty and default counts from the
        ' authentication data. The entry and empty counts are kept in fields for the button logic.
        Dim intMaxCount As Integer
        Dim intDefaultCount As Integer
        '未設定数、Entry数を取得

        CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, _
                       intMaxCount, _
                       myEntryCount, _
                       myEmptyCount, _
                       intDefaultCount)

        '単位を表示する
        DispEntryCount(myEntryCount, intMaxCount)

        ' Returns the entry count so callers can use it without reading the field.
        Return myEntryCount

    End Function

    ''' <summary>
    ''' EntryCount とユニットをLabelにセットし表示
    ''' </summary>
    ''' <param name="intEntryCount"></param>
    ''' <param name="intMaxCount"></param>
    ''' <remarks></remarks>
    Private Sub DispEntryCount(ByVal intEntryCount As Integer, _
                               ByVal intMaxCount As Integer)
        ' Builds text such as "3 / 100" followed by the unit text captured in myInit.
        lblTrackItemCount.Text = intEntryCount.ToString + mySpltUnit + intMaxCount.ToString + myItemUnit
    End Sub

#End Region


#Region " 削除ボタンイベントハンドラ"

    ''' <summary>
    ''' 削除ボタンイベントハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btnDelete_Acs.Click

        ' Asks for confirmation, then handles each selected row. An entry added in this session is
        ' removed. An entry that already existed is flagged Deleted. A track whose ID owns more
        ' than 150 boxes is skipped and reported.
        Dim intListIndex As Integer
        Dim intLoopCount As Integer

        Dim objListTrack As CTrackInfo 'リスト情報
        Dim objOriginal As CTrackInfo  '元情報

        '2008.06.19 Add
        '削除できなかったBox所有者情報を保持する
        Dim htOwner As New Hashtable
        Dim brotherList As CTrackInfo
        Dim strKey As String
        ' A No answer leaves all data and rows as they were.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
            'Loop
            For intLoopCount = lstTrack.SelectedItems.Count - 1 To 0 Step -1

                objListTrack = SelectedObject(intLoopCount)

                '2008.10.09 Add (CT04339)
                If Not (objListTrack.TrackSetting.TrackID Is Nothing) AndAlso _
                        objListTrack.TrackSetting.TrackID.Length() > 0 AndAlso _
                        Not objListTrack.TrackSetting.TrackID.Equals("0") AndAlso _
                        CountOwnerBox(objListTrack.TrackSetting.TrackID) > 150 Then
                    htOwner(objListTrack.TrackSetting.TrackID) = objListTrack.TrackSetting.TrackName

                    '2008.10.20 追加 (CT04418)
                    Continue For
                End If

                ' Nothing means the entry lies past the end of the original collection, so it only
                ' exists in this session.
                objOriginal = GetOriginalInfo(SelectedObjectIndex(intLoopCount))

                With objListTrack
                    'キーをバックアップ
                    strKey = .TrackSetting.TrackID
                    'Addの取り消し
                    If objOriginal Is Nothing Then
                        ' An entry added in this session is removed from both the collection and
                        ' the list instead of being flagged.
                        m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objListTrack)
                        intListIndex = lstTrack.SelectedIndices(intLoopCount)
                        lstTrack.Items(intListIndex).Selected = False
                        lstTrack.Items(intListIndex).Remove()
                    Else
                        'Edit, NoEditの時は　Deleteにする
                        .EditFlag = EEditFlag.Deleted
                        ' The ID is written back from strKey so the Deleted entry keeps the key it
                        ' had before this step.
                        .TrackSetting.TrackID = strKey
                    End If


                    '所属Userのｸﾘｱ
                    If CUser.IsVisibleTrackSetting(m_DeviceInfo) = True Then
                        ' Users assigned to the removed track lose the assignment, but only when
                        ' the user track setting is visible for this device.
                        delUserTrack(strKey)
                    End If
                End With

            Next

            '2008.06.19 Add
            '2008.10.09 変更 (CT04339)
            If htOwner.Count > 0 Then
                Dim strMsg As String = ""
                ' With several skipped tracks, one line per name is listed, followed by a summary
                ' message. With one track, a single message shows its name and the 150 limit.
                If htOwner.Count > 1 Then
                    For Each strName As String In htOwner.Values
                        strMsg &= String.Format(CResource.GetResource("Message_Error_Tracks", "", ""), strName) & vbCrLf
                    Next
                    myMessageBox.ShowErrorMsgJapanese(strMsg & String.Format(CResource.GetResource("Message_Error_TooMachTrackslist", "", ""), 150), "")
                Else
                    For Each strName As String In htOwner.Values
                        strMsg = strName
                    Next
                    myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachTrackBox", "", ""), strMsg, 150), "")
                End If

            End If

            With m_DeviceInfo.DeviceData.Authentication
                ' Rows were removed above, so Tags are renumbered to match the new collection
                ' positions. This assumes the list has one row per collection entry, in the same
                ' order.
                If .TrackCollection.Count > 0 Then
                    '2008.03.06 deleteに伴う Object　TagID 修正用2008./0506
                    For intLoopCount = 0 To .TrackCollection.Count - 1
                        lstTrack.Items(intLoopCount).Tag = intLoopCount.ToString
                    Next
                End If
            End With

            '有効性チェック
            With m_DeviceInfo.DeviceData
                ' After deletions the whole collection is validated again against the originals,
                ' because removing or flagging entries can change the checks on the others.
                CTrack.AllValidator(.Authentication.AuthSetting, _
                                    .DeviceAdminSetting.PermanentSetting.Security, _
                                    .Authentication.TrackCollection, _
                                    m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection)
            End With

            GetDataCount()

            UpDateListView()

            SetButtonsEnabled()

            lstTrack.Focus()

            ' Lets other views that show track assignments refresh after the delete, before the
            ' tree is redrawn.
            m_ParameterInfo.UpdateListViewByDeleteTrackAuth()
            'ツリーの再表示
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If

    End Sub
#End Region

#Region " 所定のインデックスのオブジェクトを取得 "

    ''' <summary>
    ''' インデックスに該当するオブジェクトを取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CTrackInfo
        Get
            ' Reads and writes the working collection by collection index. Callers pass a Tag
            ' index from GetObjectIndex, or a row index where rows and entries are in the same
            ' order.
            Return m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex)
        End Get
        Set(ByVal Value As CTrackInfo)
            m_DeviceInfo.DeviceData.Authentication.TrackCollection.Item(intObjectIndex) = Value
        End Set
    End Property 'GetObject

    ''' <summary>
    ''' 表示対象のリストアイテムに格納されたユーザオブジェクト簡易Indexを返す
    ''' </summary>
    ''' <param name="intListViewItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' CInt accepts both the Integer Tags set by DispListView and the String Tags set after a
        ' delete.
        Return CInt(intListViewItem.Tag)
    End Function
    ''' <summary>
    ''' Returns Nothing when nothing is selected or the list is empty, so callers that read members
    ''' must ensure a selection exists.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CTrackInfo
        Dim intListIndex As Integer
        intListIndex = SelectedObjectIndex(intSelectedIndex)
        If intListIndex < 0 Then Return Nothing
        Return GetObject(intListIndex)
    End Function

    ''' <summary>
    ''' intSelectedIndex is a position within the selection, not a row number. For example, with
    ''' rows 2 and 5 selected, 1 means row 5, and the result is that row's Tag.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTrack.Items.Count = 0 Then Return -1
        If lstTrack.SelectedItems.Count = 0 Then Return -1
        Return GetObjectIndex(lstTrack.SelectedItems(intSelectedIndex))
    End Function

#End Region


#Region " ボタンの状態を設定する "

    ''' <summary>
    ''' ボタンの活性・非活性を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()
        ' Sets Edit, Delete, Add, Copy, Paste and column-setting enablement for the buttons,
        ' context menu and the device view's main menu. It uses the selection and the empty count
        ' from the last GetDataCount.
        Dim intEmptyCount As Integer
        Dim objDataEmpty As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus
        Dim blnAllEdited As Boolean
        Dim blnDeleted As Boolean

        ' Normal means empty slots remain. This result decides Paste.
        objDataEmpty = GetEmptyUnder()
        Select Case lstTrack.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                ' IsDataFull is True while empty slots remain, so Add is enabled only while
                ' another entry fits.
                SetEnabledAddButton(IsDataFull())
                SetEnabledCopyButton(False)
            Case 1  '追加・編集・削除ボタンの制御
                GetSelectedRowStatus(objDataExist, _
                                     blnAllEdited, _
                                     blnDeleted)
                ' A single selection is guarded by Case 1, so SelectedObject returns an entry
                ' here.
                Dim objTrackInfo As CTrackInfo = SelectedObject(0)
                ' A row whose entry does not exist can only take an add, so Edit, Delete and Copy
                ' are all disabled for it.
                If objTrackInfo.IsExist = True Then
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
                '選択行ステータス取得(Exist,AllExist/NotExist,Deleted)
                GetSelectedRowStatus(objDataExist, _
                                     blnAllEdited, _
                                     blnDeleted)
                '追加・編集・削除ボタンの制御
                SetEnabledEditButton(blnAllEdited And Not blnDeleted)
                SetEnabledDeleteButton(Not blnDeleted)
                SetEnabledAddButton(IsDataFull())
                SetEnabledCopyButton(Not blnDeleted)
        End Select
        'Paste可能データが無ければ貼り付けは不可
        SetEnabledPasteButton(IsExistCopyData(objDataEmpty))

        '表示項目設定ボタンの制御
        SetEnabledSetDispItemButton(True)

        '---> 2008.10.10 「ID差し替え」時追加
        If isSelectedErrorData() Then
            SetEnabledCopyButton(False)
        End If
        '<--- 2008.10.10 「ID差し替え」時追加
    End Sub


    ''' <summary>
    ''' 残件数から未設定情報有無を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        ' No empty slots gives LimitOver, which disables Paste.
        If IsDataFull() Then Return CParameterInfo.DataEmptyStatus.Normal
        Return CParameterInfo.DataEmptyStatus.LimitOver
    End Function

    ''' <summary>
    ''' 選択行にエラー行があるか？
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isSelectedErrorData() As Boolean
        Dim selectItem As ListViewItem
        ' True as soon as any selected entry is flagged OnError or OnErrorDuplicate.
        For Each selectItem In lstTrack.SelectedItems
            Select Case GetObject(GetObjectIndex(selectItem)).EditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
        Next
        Return False
    End Function

    ''' <summary>
    ''' Paste可能データの有無を返す
    ''' </summary>
    ''' <param name="objDataEmpty">残件数の状態</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        ' An empty track clipboard disables Paste before the slot state is checked.
        If m_ParameterInfo.FDeviceView.ClipBoardCountTrack = 0 Then
            Return False
        End If
        ' An enum value other than the two listed falls out of the Select and returns the Boolean
        ' default, False.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' テンプレートがAutoApplyでスキップされたり、エラーになった時のペースト用のチェック(2011/01/20)
    ''' </summary>
    ''' <param name="objDataEmpty"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' Maps the slot state the same way as IsExistCopyData, without the clipboard check.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 登録済みデータ有無を返す
    ''' </summary>
    ''' <param name="objDataExist"></param>
    ''' <returns>True:登録済みデータ有り/False:登録済みデータ無し</returns>
    ''' <remarks></remarks>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        ' ExistEntryData gives True and NoEntryData gives False; other values fall through to
        ' False.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 未設定データの有無を返す
    ''' </summary>
    ''' <returns>True:未設定データ有り/False:未設定データ無し</returns>
    ''' <remarks></remarks>
    Private Function IsDataFull() As Boolean
        ' True while at least one empty slot remains. Callers use it as "another entry may be
        ' added".
        If myEmptyCount = 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' 選択行のステータスを返す
    ''' </summary>
    ''' <param name="objDataExist"></param>
    ''' <param name="bolAllEdited"></param>
    ''' <param name="bolDeleted"></param>
    ''' <remarks></remarks>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                      ByRef bolAllEdited As Boolean, _
                                      ByRef bolDeleted As Boolean _
                                      )
        ' Counts entry, existing and deleted entries across the selection, then turns the counts
        ' into the three results.
        Dim intEntryCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intDeleteCount As Integer = 0
        Dim sidx As Integer

        For sidx = 0 To lstTrack.SelectedItems.Count - 1
            With SelectedObject(sidx)
                If .IsEntry Then
                    intEntryCount += 1
                End If
                If .IsExist Then
                    intExistCount += 1
                End If
                If .IsDeleted Then
                    intDeleteCount += 1
                End If
            End With
        Next

        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If
        ' All-edited means every selected entry is an entry. For example, 3 selected with 2
        ' entries gives False.
        If intEntryCount = lstTrack.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If
        ' One deleted entry in the selection is enough to set the deleted result.
        If intDeleteCount > 0 Then
            bolDeleted = True
        Else
            bolDeleted = False
        End If
    End Sub

    ''' <summary>
    ''' "編集"ボタンの制御
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Keeps the button, context menu item and device view menu item in step for each action;
        ' the setters below do the same for the other actions.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
    ''' <summary>
    ''' "削除"ボタンの制御
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        btnDelete_Acs.Enabled = blnEnabled
        ctmRemove.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub
    ''' <summary>
    ''' "追加"ボタンの制御
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        btnAdd_AcsD.Enabled = blnEnabled
        ctmAppend.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
    End Sub
    ''' <summary>
    ''' "表示項目設定"ボタンの制御
    ''' </summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        btnListColumnSetting_AcsD.Enabled = blnEnabled
        ctmListColumnSetting.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' コピー可否設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ' Copy has no button on this view, only the context menu and the device view menu.
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' 貼り付け可否設定
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    Private Sub lstTrack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Keyboard and mouse selection changes refresh the button states.
        SetButtonsEnabled()
    End Sub

    Private Sub lstTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub
#End Region

#Region " カウンタークリア  "

    ''' <summary>
    ''' カウンタークリア
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearCounterProcess()
        ' With no entries there is nothing to clear, so an error is shown and no dialog opens.
        If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        Dim dlgCounterClear As FCounterClear '台数制限設定

        ' Used as a row or selection index in the loops below, not as a target code.
        Dim intLoopcount As Integer '処理対象(1:選択行処理 / 2:全件処理)
        '2008.07.14 注釈
        With myResultCounterLimitSetting
            ' Works on the selected rows if any are selected, otherwise on every row. The limit-on
            ' counts for that target go into the shared result object before the dialog reads it.
            .SelectedItemCount = lstTrack.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            GetCountType(.Target, .TotalSettingItemCount, _
                       .ColorSettingItemCount, _
                       .BwSettingItemCount, _
                       .DataCount)
        End With
        dlgCounterClear = New FCounterClear( _
                    m_ParameterInfo, _
                    m_DeviceInfo, _
                    myResultCounterLimitSetting _
                    )

        With dlgCounterClear
            If .ShowDialog() = DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target

                    Case CResultCounterLimitSetting.TargetType.AllItem

                        ' Uses the row index as the collection index, which holds because
                        ' DispListView builds one row per entry in order.
                        For intLoopcount = 0 To lstTrack.Items.Count - 1

                            ' The result object applies the dialog's clear settings to each entry,
                            ' and each changed row is then redrawn in place.
                            myResultCounterLimitSetting.UpdateCounterClearSettingTrack(GetObject(intLoopcount))

                            DispListViewItem(lstTrack.Items(intLoopcount))
                        Next

                    Case CResultCounterLimitSetting.TargetType.SelectedItem

                        For intLoopcount = 0 To lstTrack.SelectedItems.Count - 1

                            myResultCounterLimitSetting.UpdateCounterClearSettingTrack(SelectedObject(intLoopcount))

                            DispListViewItem(lstTrack.SelectedItems(intLoopcount))
                        Next

                End Select
            End If
        End With
        ' Runs after OK or cancel, as do disposal, focus and the tree redraw below.
        SetButtonsEnabled()

        dlgCounterClear.Dispose()
        dlgCounterClear = Nothing

        lstTrack.Focus()

        'ツリーの再表示
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

#End Region

#Region " 台数制限設定 "

    ''' <summary>
    ''' 台数制限設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CounterLimitSettingProcess()
        ' Same flow as ClearCounterProcess, but the dialog sets limits and each entry is updated
        ' with the device's UserAndTrack setting.
        If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        Dim dlgCounterLimit As FCounterLimit '台数制限設定

        Dim intLoopcount As Integer '処理対象(1:選択行処理 / 2:全件処理)

        '2008.07.14 注釈
        With myResultCounterLimitSetting
            .SelectedItemCount = lstTrack.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            GetCountType(.Target, .TotalSettingItemCount, _
                       .ColorSettingItemCount, _
                       .BwSettingItemCount, _
                       .DataCount)
        End With
        dlgCounterLimit = New FCounterLimit( _
                    m_ParameterInfo, _
                    m_DeviceInfo, _
                    myResultCounterLimitSetting _
                    )

        With dlgCounterLimit
            If .ShowDialog() = DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target

                    Case CResultCounterLimitSetting.TargetType.AllItem

                        For intLoopcount = 0 To lstTrack.Items.Count - 1

                            ' The UserAndTrack setting is passed along with each entry.
                            myResultCounterLimitSetting.UpdateLimitSettingTrack(GetObject(intLoopcount), _
                                                                                    m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)

                            DispListViewItem(lstTrack.Items(intLoopcount))
                        Next

                    Case CResultCounterLimitSetting.TargetType.SelectedItem

                        For intLoopcount = 0 To lstTrack.SelectedItems.Count - 1

                            myResultCounterLimitSetting.UpdateLimitSettingTrack(SelectedObject(intLoopcount), _
                                                                                    m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)

                            DispListViewItem(lstTrack.SelectedItems(intLoopcount))
                        Next

                End Select
            End If
        End With
        SetButtonsEnabled()

        dlgCounterLimit.Dispose()
        dlgCounterLimit = Nothing

        lstTrack.Focus()

        'ツリーの再表示
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' 台数制限数の取得
    ''' </summary>
    ''' <param name="objTargetType"></param>
    ''' <param name="intTotalLimitOnCount"></param>
    ''' <param name="intColorLimitOnCount"></param>
    ''' <param name="intBwLimitOnCount"></param>
    ''' <param name="intDataCount"></param>
    ''' <remarks></remarks>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                             ByRef intTotalLimitOnCount As Integer, _
                             ByRef intColorLimitOnCount As Integer, _
                             ByRef intBwLimitOnCount As Integer, _
                             ByRef intDataCount As Integer _
                             )
        ' Counts, for the target rows, how many entries have the total, color or black-and-white
        ' limit on, and how many rows are targeted. For example, five rows with two total limits
        ' and one color limit give 2, 1, 0 and 5.
        Dim intLoopCount As Integer
        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0
        ' Each count is reset to zero first, so the result object holds only this call's counts.
        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem '全件の場合

                intDataCount = lstTrack.Items.Count

                For intLoopCount = 0 To lstTrack.Items.Count - 1
                    With GetObject(intLoopCount).TrackSetting

                        If .TotalPrint.IsLimitOn = True Then
                            intTotalLimitOnCount += 1
                        End If
                        If .ColorPrint.IsLimitOn = True Then
                            intColorLimitOnCount += 1
                        End If
                        If .BwPrint.IsLimitOn = True Then
                            intBwLimitOnCount += 1
                        End If

                    End With
                Next

            Case CResultCounterLimitSetting.TargetType.SelectedItem  '選択行の場合

                intDataCount = lstTrack.SelectedItems.Count

                For intLoopCount = 0 To lstTrack.SelectedItems.Count - 1

                    With SelectedObject(intLoopCount).TrackSetting


                        If .TotalPrint.IsLimitOn = True Then
                            intTotalLimitOnCount += 1
                        End If
                        If .ColorPrint.IsLimitOn = True Then
                            intColorLimitOnCount += 1
                        End If
                        If .BwPrint.IsLimitOn = True Then
                            intBwLimitOnCount += 1
                        End If

                    End With

                Next

        End Select
    End Sub
#End Region

#Region " ダブルクリック時に編集処理を呼び出し "

    ''' <summary>
    ''' Goes through the Edit button so double click follows the same path. PerformClick does
    ''' nothing while the button is disabled.
    ''' </summary>
    Private Sub lstTrack_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
    End Sub

#End Region

#Region "コンテキストメニュークリック処理"

    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles ctmEdit.Click
        ' Each context menu item performs its button's click, so menus and buttons share one
        ' handler and the same enabled state.
        btnEdit_AcsD.PerformClick()
    End Sub
    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub
    Private Sub ctmListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles ctmListColumnSetting.Click
        btnListColumnSetting_AcsD.PerformClick()
    End Sub
    Private Sub ctmAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles ctmAppend.Click
        btnAdd_AcsD.PerformClick()
    End Sub

#End Region

#Region "Paste処理"

    ''' <summary>
    ''' Paste処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PasteProcess()
        ' Writes clipboard entries into the list. Each entry first fills the next non-existing row
        ' at or after the paste start. When no such row is left, it is appended, but only while
        ' the entry count is below the maximum.
        Dim intLoopIndex As Integer
        Dim intPasteCounter As Integer
        Dim intEmptyCount As Integer
        Dim intEntryCount As Integer
        Dim intMaxItemCount As Integer
        Dim intTopSelectedIndex As Integer
        Dim intLastDataIndex As Integer
        Dim intSetIndex As Integer
        Dim strID As String

        Dim objListStatus As CParameterInfo.DataEmptyStatus

        Dim objPasteList As CTrackInfoCollection 'コピー対象のcollection

        '2008.07.01 Add
        Dim intSelectRowIDXs() As Integer

        '2008.11.05
        Dim newEditFlag As EEditFlag
        Dim strErrorMsg As String
        'clipboard情報の取得
        'paste可能なデータ取得（削除されていて追加可能なデータ含む）
        objPasteList = CTrack.GetPasteEnableData _
                (m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo(), _
                 m_ParameterInfo.FDeviceView.ClipBoardPasteTrack(), _
                 m_DeviceInfo, m_DeviceManagementInfo _
                )
        ' When some clipboard entries cannot be pasted, the user is asked; No cancels the whole
        ' paste.
        If objPasteList.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountTrack Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                Exit Sub
            End If
        End If
        'clipboard dataが１件以上なければ終了
        If objPasteList.Count = 0 Then
            ' Also reached after Yes when no clipboard entry can be pasted.
            Exit Sub
        End If
        '貼り付け開始行のindex取得
        If lstTrack.SelectedItems.Count = 0 Then
            '選択されていない場合は、一番下の行から
            intTopSelectedIndex = lstTrack.Items.Count
        Else
            ' Pasting starts at the first selected row. With no selection it starts past the last
            ' row, so every entry is appended.
            intTopSelectedIndex = lstTrack.SelectedIndices(0)
        End If
        '2008.07.02 Add
        strErrorMsg = ""


        '2008.07.01 Add
        ReDim intSelectRowIDXs(lstTrack.SelectedItems.Count)
        If lstTrack.SelectedItems.Count > 0 Then
            For intLoopIndex = 0 To lstTrack.SelectedItems.Count() - 1
                intSelectRowIDXs(intLoopIndex + 1) = lstTrack.SelectedIndices(intLoopIndex)
            Next
        End If


        '未設定台数取得
        CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxItemCount, intEntryCount, intEmptyCount, intLastDataIndex)

        'clipboard内のデータをlistに描画
        For intPasteCounter = 0 To objPasteList.Count - 1
            'Index取得       
            intLastDataIndex = SearchPasteItemByList(intTopSelectedIndex)
            With m_DeviceInfo.DeviceData.Authentication.TrackCollection
                If intLastDataIndex < 0 Then
                    '新規データの貼り付け時
                    'paste不可（追加するデータ数が残りのデータ数を超える）場合、終了
                    If intEntryCount >= intMaxItemCount Then
                        Exit For
                    Else
                        ' Appends a copy, so the clipboard entry itself is never stored in the
                        ' collection.
                        .Add(objPasteList(intPasteCounter).Copy())
                        intEntryCount += 1
                        intSetIndex = .Count - 1
                        ' A new entry's ID is the collection count after the add. For example,
                        ' adding to 10 entries gives the ID "11".
                        strID = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count.ToString
                        newEditFlag = EEditFlag.Appended
                    End If
                Else
                    '再利用 or 編集ステータス "Delete"のデータ貼り付け時
                    intSetIndex = intLastDataIndex
                    ' Pasting over an existing slot keeps that slot's TrackID and marks it Modified,
                    ' so the paste counts as an edit of the slot rather than an add.
                    strID = .Item(intSetIndex).TrackSetting.TrackID
                    newEditFlag = EEditFlag.Modified
                    .Item(intSetIndex) = objPasteList(intPasteCounter).Copy()
                End If
                ' 2008/06/10追記 
                ''状態を更新 + ID枝番更新
                With .Item(intSetIndex)
                    ' Every pasted entry gets the chosen flag and ID and has counter clearing
                    ' turned off, before validation may change the flag.
                    .EditFlag = newEditFlag
                    .TrackSetting.TrackID = strID
                    .IsExecuteCounterClear = False
                End With

                ' A pasted item that fails validation stays in the collection, flagged OnError.
                If CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                            m_DeviceInfo.DeviceData.Authentication.TrackCollection.Item(intSetIndex), _
                            intSetIndex, _
                            m_DeviceInfo.DeviceData.Authentication.TrackCollection, strErrorMsg) = False Then
                    '有効性チェックでエラーになった場合、ステータスをエラーにする
                    .Item(intSetIndex).EditFlag = EEditFlag.OnError
                End If
            End With
            ' After an append, intLastDataIndex is -1 and the start is kept, so no earlier row is
            ' searched. The search covers only rows already in the list; entries appended during
            ' this loop have no rows yet.
            If intLastDataIndex >= 0 Then intTopSelectedIndex = intLastDataIndex + 1
        Next
        'listの再描画
        DispListView()
        lstTrack.SelectedItems.Clear()
        'paste,貼り付けが可能なリストを選択
        If UBound(intSelectRowIDXs) > 0 Then
            ' Restores the original selection by row index. Existing rows keep their positions,
            ' because pasting only appends or overwrites.
            For intLoopIndex = 1 To UBound(intSelectRowIDXs)
                lstTrack.Items(intSelectRowIDXs(intLoopIndex)).Selected = True
            Next
        End If
        'リストデータ数の再描画化
        GetDataCount()
        ' Recounts first so the button states reflect the new entries.
        SetButtonsEnabled()
        lstTrack.Focus()
        'ツリーの再表示
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' 指定listIndexから後ろにあるBlankListのindexを返す
    ''' </summary>
    ''' <param name="intFirstListIndex"></param>
    ''' <returns>BlankListのindex</returns>
    ''' <remarks></remarks>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        ' Returns the first row at or after intFirstListIndex whose entry does not exist, or -1.
        ' For example, with four rows and rows 1 and 2 not existing, a start of 1 returns 1, and a
        ' start of 4 returns -1 without searching.
        Dim intLoopCount As Integer
        Dim intLastDataIndex As Integer

        '該当なし
        intLastDataIndex = -1
        If intFirstListIndex <= lstTrack.Items.Count - 1 Then
            For intLoopCount = intFirstListIndex To lstTrack.Items.Count - 1
                If Not GetObject(GetObjectIndex(lstTrack.Items(intLoopCount))).IsExist Then
                    intLastDataIndex = intLoopCount
                    Exit For
                End If
            Next
        End If

        Return intLastDataIndex
    End Function


#End Region


#Region " コピー "

    ''' <summary>
    ''' 定型処理「コピー」
    ''' </summary>
    ''' <remarks>選択行をコピーする</remarks>
    Public Sub CopyProcess()
        ' Copies the selected entries to the device view's clipboard in selection order, skipping
        ' rows that hold no entry.
        Dim intLoopCount As Integer 'ループカウンタ

        Dim objList As CTrackInfo
        Dim objCopyList As New CTrackInfoCollection

        '選択されている行順にコレクションにコピーする
        For intLoopCount = 0 To lstTrack.SelectedItems.Count - 1

            'objClassListを取得
            objList = SelectedObject(intLoopCount).Copy

            If objList.IsEntry Then
                'objClassListをコレクションに追加
                objCopyList.Add(objList)
            End If
        Next

        '選択された項目をコピーする
        m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objCopyList)

        ' The clipboard now holds data, so Paste may become enabled.
        SetButtonsEnabled()
    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles ctmCopy.Click
        Me.CopyProcess()
    End Sub

#End Region

#Region " メニュークリック処理 "

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles ctmPaste.Click
        PasteProcess()
    End Sub

#End Region

    ''' <summary>
    ''' 所定のTrackIDを持つユーザーのTrackIDを削除する
    ''' </summary>
    ''' <param name="strID">部門ID</param>
    ''' <remarks></remarks>
    Private Sub delUserTrack(ByVal strID As String)
        ' Clears the assignment for every non-deleted user assigned to the given track ID, then
        ' sets each changed user's EditFlag by comparing it with its original found by AuthNo.
        Dim intCnt As Integer
        For intCnt = 0 To m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1
            With m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intCnt)
                If .IsDeleted Then Continue For

                ' A user with a matching ID but an empty TrackName is left untouched.
                If .AuthUserSetting.TrackID = strID AndAlso _
                    Not .AuthUserSetting.TrackName.Equals("") Then
                    .AuthUserSetting.TrackID = ""
                    .AuthUserSetting.TrackName = ""

                    Dim objDefaultInfo As CUserInfo
                    Dim objB02DevSet As CUserInfo

                    Try
                        ' filghがEditの場合でも originalと異る時（IDカード用にされた事で
                        ' オリジナルと異るID,Passになる）は編集状態とする

                        'デフォルト情報を取得
                        If .AuthUserSetting.AuthNo.Equals("") Then Continue For
                        ' The original is looked up by AuthNo after CType converts the text to an
                        ' Integer, so AuthNo must hold a number.
                        objDefaultInfo = m_DeviceInfo.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo( _
                                                            CType(.AuthUserSetting.AuthNo, Integer))
                        If Not objDefaultInfo Is Nothing Then objDefaultInfo = objDefaultInfo.Copy()
                        '編集フラグを更新
                        If .EditFlag = EEditFlag.Registered Then
                            If Not objDefaultInfo Is Nothing Then
                                If Not .Equals(objDefaultInfo) Then
                                    .EditFlag = EEditFlag.Modified
                                End If
                            End If
                            '2008.12.31 add CT04441 start
                        ElseIf .EditFlag = EEditFlag.Modified Then
                            If Not objDefaultInfo Is Nothing Then
                                If .Equals(objDefaultInfo) Then
                                    .EditFlag = EEditFlag.Registered
                                End If
                            End If
                            '2008.12.31 add CT04441 end
                        End If
                    Finally
                        objDefaultInfo = Nothing
                        objB02DevSet = Nothing
                    End Try

                End If
            End With
        Next
    End Sub

#Region " Box登録件数"
    ''' <summary>
    ''' Box登録件数
    ''' </summary>
    ''' <param name="sTrackID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CountOwnerBox(ByVal sTrackID As String) As Integer

        ' No ID means no owned boxes.
        If sTrackID Is Nothing OrElse sTrackID.Length = 0 Then Return 0

        Dim objUserBoxList As CUserBoxList = Nothing

        ' Counts boxes in the current DeviceData's user box list. SingleEdit counts from
        ' DeviceDataB02 instead.
        objUserBoxList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByTrackID(sTrackID)

        If objUserBoxList Is Nothing Then Return 0
        ' The owned-box count that the delete handler compares with 150.
        Return objUserBoxList.Count

    End Function
#End Region

End Class
End Namespace
