' Shows the scan e-mail content entries from the device's permanent scan settings in a list view
' and lets the user edit one entry, mark entries for deletion or choose the default entry for
' e-mail. Each row's Tag holds the entry's index in ContentSettingList, and all lookups from rows
' go back to the data through that index. Changes are made in place on DeviceData and tracked with
' each entry's EditFlag, which is worked out by comparing against the same entry in DeviceDataB02.
' Load must run DispListView before anything else, because it builds the rows and reads the
' current default number that the row text and buttons rely on. Every handler that changes
' selection or data ends by calling SetButtonsEnabled, and each data change also calls UpdateTree.
Option Explicit On

Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Address.SubjectContext
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Control.ListView
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Common.Permanent.Parameter.Validation
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Common.Permanent.Parameter

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' Works on the device data given to the constructor; DeviceDataB02 is only read here, as the
''' baseline for edit flags.
''' </summary>
Public Class MfpTextSetting

#Region "定数定義"
    ''' <summary>
    ''' Icon positions used for each row's ImageIndex, as chosen by GetImageIndex.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
#End Region

#Region "メンバ変数/プロパティ"
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Default content number for e-mail, read again on each DispListView; GetItemData and
    ''' SetButtonsEnabled compare entries to it through IsDefault.
    ''' </summary>
    Private myDefaultContentNo As String
    ''' <summary>
    ''' Set once at Load, after the first DispListView, so it holds the default number as it was
    ''' before any change in this view.
    ''' </summary>
    Private myOriginalDefaultContentNo As String
#End Region

#Region "初期処理"
    Public Sub New( _
        ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
        ByVal _DeviceInfo As DataObjectV62.CDevice, _
        ByVal _ParameterInfo As CParameterInfo _
    )

        MyBase.new(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks>
    ''' コントロールの初期化処理を行う
    ''' </remarks>
    Private Sub myInit()
        'メッセージボックス
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        'スタイル設定
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' The list view is styled and given its columns before any rows are added by DispListView
        ' at Load.
        InitListView()

        ' These handlers refresh the buttons after a selection change by mouse or keyboard; a
        ' double click also opens the editor.
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    ''' <summary>
    ''' リストビューの初期化
    ''' </summary>
    Private Sub InitListView()
        'リストビューの表示設定
        CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, imgState, True)
        ' The columns come from ContentListColumn, the same list that DispListView and
        ' DispListViewItem walk, so the subitems line up with the visible columns.
        CSubjectContent.ResetListColumns(m_ParameterInfo.ContentListColumn, lstTitle)
    End Sub

#End Region

#Region "画面制御"
    ''' <summary>
    ''' ListViewの描画
    ''' </summary>
    ''' <param name="objContentSetting">描画項目</param>
    ''' <param name="intItemNo">項目No</param>
    ''' <returns>表示項目</returns>
    Private Function GetItemData(ByVal objContentSetting As Device.AdminSetting.Permanent.Parameter.CContentSetting, _
                                                             ByVal intItemNo As Integer) As String

        ' Item number 0 gives the status text, 1 the padded number with its default mark, and 2
        ' the content text.
        Select Case intItemNo
            Case 0
                'ステータス
                Return m_ParameterInfo.GetStatusMessage(objContentSetting.EditFlag)
            Case 1
                '本文番号
                Dim strDispNo As String = objContentSetting.ContentNo.PadLeft(2, CChar("0"))
                'デフォルト本文判定
                If objContentSetting.IsDefault(myDefaultContentNo) Then
                    strDispNo &= "*"
                Else
                    strDispNo &= Space(1)
                End If

                Return strDispNo

            Case 2
                '本文
                Return objContentSetting.Content
        End Select
        ' Any other item number gives an empty cell rather than an error.
        Return ""
    End Function

    ''' <summary>
    ''' リストアイコンのインデックス値を取得します
    ''' </summary>
    ''' <param name="objContentSetting">本文設定情報オブジェクト</param>
    ''' <returns>リストアイコンのインデックス値</returns>
    Private Function GetImageIndex(ByVal objContentSetting As Device.AdminSetting.Permanent.Parameter.CContentSetting) As Integer
        ' NotRegistered and Deleted are checked before IsEntry. A body marked for deletion shows the
        ' delete icon even if IsEntry is still True.
        Select Case objContentSetting.EditFlag
            ' An entry that was never registered shows the same icon as an entry not yet in use.
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return IMAGE_INDEX_NO_ENTRY
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return IMAGE_INDEX_DELETE
            Case Else
                Select Case objContentSetting.IsEntry
                    Case True
                        Return IMAGE_INDEX_REGISTED
                    Case False
                        Return IMAGE_INDEX_NO_ENTRY
                End Select
        End Select
    End Function

    ''' <summary>
    ''' ListVIew表示
    ''' </summary>
    ''' <remarks>
    ''' ListView表示処理を行う
    ''' </remarks>
    Public Sub DispListView()

        ' The wait cursor stays on while the whole list is rebuilt and is set back at the end.
        Me.Cursor = Cursors.WaitCursor

        ' The default is read fresh on each rebuild, so after the default button changes it, the
        ' star moves to the new row.
        myDefaultContentNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo

        With lstTitle
            .BeginUpdate()
            .Items.Clear()

            'ListViewItemの並び替え処理を無効にする
            .ListViewItemSorter = Nothing
            Dim i As Integer
            For Each objObjectScanInfo As Device.AdminSetting.Permanent.Parameter.CContentSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList

                ' The first column always shows the status (item 0), whatever column 0 in
                ' ContentListColumn says.
                Dim objListViewItem As ListViewItem = .Items.Add(GetItemData(objObjectScanInfo, 0), GetImageIndex(objObjectScanInfo))

                With objListViewItem
                    ' The loop starts at 1 because column 0 is already the item text; hidden
                    ' columns add no subitem, so subitem positions count only visible columns.
                    For i = 1 To m_ParameterInfo.ContentListColumn.Count - 1
                        If m_ParameterInfo.ContentListColumn(i).ColumnVisible Then
                            .SubItems.Add(GetItemData(objObjectScanInfo, m_ParameterInfo.ContentListColumn(i).ItemNo))
                        End If
                    Next

                    ' Example: ContentNo "03" gives Tag 2, the index GetObjectIndex later uses in
                    ' ContentSettingList; this needs ContentNo to be a number that starts at 1 and
                    ' matches the entry's position.
                    .Tag = CInt(objObjectScanInfo.ContentNo) - 1
                End With
            Next

            .EndUpdate()

            ' With rows present and none selected, the first row is selected so the buttons have a
            ' target.
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End If
        End With
        SetButtonsEnabled()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' 指定されたListViewItem を更新する
    ''' </summary>
    ''' <param name="objListViewItem">更新対象のListViewItem</param>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        With objListViewItem

            ' The entry is found through the row's Tag, not its position in the list.
            Dim objTitle As Device.AdminSetting.Permanent.Parameter.CContentSetting = Me.GetObject(Me.GetObjectIndex(objListViewItem))

            .ImageIndex = GetImageIndex(objTitle)
            ' The count rises only for visible columns, giving the same subitem positions that
            ' DispListView used when it added them.
            Dim intSubItemIndex As Integer = 0
            With .SubItems
                Dim i As Integer
                .Item(intSubItemIndex).Text = GetItemData(objTitle, 0)

                For i = 1 To m_ParameterInfo.ContentListColumn.Count - 1
                    If m_ParameterInfo.ContentListColumn(i).ColumnVisible Then
                        intSubItemIndex += 1
                        .Item(intSubItemIndex).Text = GetItemData(objTitle, m_ParameterInfo.ContentListColumn(i).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

#Region "オブジェクト取得/設定プロパティ"
    ''' <summary>
    ''' オブジェクトの取得
    ''' </summary>
    ''' <param name="intObjectIndex">オブジェクトIndex</param>
    ''' <value>オブジェクト</value>
    ''' <returns>オブジェクト</returns>
    Private Property GetObject(ByVal intObjectIndex As Integer) As Device.AdminSetting.Permanent.Parameter.CContentSetting
        Get
            ' The index is the position in ContentSettingList, as stored in a row's Tag.
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intObjectIndex)
        End Get
        Set(ByVal Value As Device.AdminSetting.Permanent.Parameter.CContentSetting)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' オブジェクトのIndex値を取得します
    ''' </summary>
    ''' <param name="intListViewItem">オブジェクトIndex</param>
    ''' <returns>オブジェクトIndex値</returns>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' The Tag was set as ContentNo - 1 in DispListView.
        Return CInt(intListViewItem.Tag)
    End Function
#End Region

    ''' <summary>
    ''' 選択中オブジェクトの取得
    ''' </summary>
    ''' <param name="intSelectedIndex">選択項目のIndex</param>
    ''' <returns>オブジェクト</returns>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As Device.AdminSetting.Permanent.Parameter.CContentSetting
        Dim intIndex As Integer = Me.SelectedObjectIndex(intSelectedIndex)

        ' No selection (-1 from SelectedObjectIndex) gives Nothing.
        If intIndex < 0 Then Return Nothing

        Return Me.GetObject(intIndex)
    End Function

    ''' <summary>
    ''' 選択中オブジェクトのIndex値を取得します
    ''' </summary>
    ''' <param name="intSelectedIndex">選択項目のIndex</param>
    ''' <returns>選択中オブジェクトIndex値</returns>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTitle.SelectedItems.Count = 0 Then
            Return -1
        Else
            ' The argument is a position among the selected rows, not in the whole list; a
            ' position past the selection throws from the SelectedItems indexer.
            Return Me.GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
        End If
    End Function
#End Region

#Region "イベント処理"
    ''' <summary>
    ''' サイズ変更時に呼ばれる
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    ''' <summary>
    ''' View load 時に呼ばれる
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The rows must be built before the original default is saved.
        DispListView()

        myOriginalDefaultContentNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo
    End Sub

    ''' <summary>
    ''' ボタン状態変更
    ''' </summary>
    ''' <remarks>
    ''' ボタンの状態を変更する
    ''' </remarks>
    Public Sub SetButtonsEnabled()
        ' The buttons depend on how many rows are selected: none, exactly one, or several.
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                '本文設定デフォルトボタン
                SetEnabledDefaultSettingButton(False)

            Case 1
                ' With one row, edit is always allowed, and the default button only when that
                ' entry is not already the default; if the entry does not exist, delete and
                ' default are both turned off.
                Dim objSelectedObject As Device.AdminSetting.Permanent.Parameter.CContentSetting = Me.SelectedObject(0)
                SetEnabledEditButton(True)
                '本文設定デフォルトボタン
                SetEnabledDefaultSettingButton(Not objSelectedObject.IsDefault(myDefaultContentNo))

                If objSelectedObject.IsExist Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                    '本文設定デフォルトボタン
                    SetEnabledDefaultSettingButton(False)
                End If
            ' With several rows, only delete can be on, and only if at least one selected entry is
            ' in use.
            Case Else
                SetEnabledEditButton(False)
                '本文設定デフォルトボタン
                SetEnabledDefaultSettingButton(False)
                SetEnabledDeleteButton(Me.isEnableDeleteButton())
        End Select
    End Sub

    ''' <summary>
    ''' 本文編集ボタンのDisable処理
    ''' </summary>
    ''' <param name="blnEnabled">Buttonの状態</param>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each setter changes the toolbar button, the context menu item and the main window menu
        ' item together, so all three stay in step.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' 本文消去ボタンのDisable処理
    ''' </summary>
    ''' <param name="bEnabled">Buttonの状態</param>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' デフォルト設定ボタンのDisable処理
    ''' </summary>
    ''' <param name="bEnabled">Buttonの状態</param>
    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        btnDefaultSetting_Acs.Enabled = bEnabled
        ctmDefaultSetting.Enabled = bEnabled
        ' メニューの設定
        m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub
    ''' <summary>
    ''' ListViewのDoubleClick時の処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A double click acts like the edit button, then the buttons are refreshed.
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' ListViewのKeyUp時の処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        SetButtonsEnabled()
    End Sub


    ''' <summary>
    ''' ListViewのMouseUp時の処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' 編集メニューボタン押下後の処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Each context menu item forwards to its button, so the button handler is the only code
        ' path.
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' 削除メニューボタン押下後の処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' デフォルト設定メニューボタン押下後の処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        btnDefaultSetting_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' 本文削除ボタン押下後の処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Answering No leaves all entries as they are.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

            ' Registered or Modified entries become Deleted; Appended or error entries become
            ' NotRegistered; entries with any other flag keep it. Each selected entry also loses
            ' its default mark.
            For i As Integer = 0 To lstTitle.SelectedItems.Count - 1
                Dim objTitle As Device.AdminSetting.Permanent.Parameter.CContentSetting = Me.SelectedObject(i)

                Select Case objTitle.EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                        objTitle.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted

                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                        objTitle.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        objTitle.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                objTitle.SetDefault(False)
                ' Only the changed row is redrawn; the list is not rebuilt, so the selection and
                ' the positions used by SelectedObject stay the same through the loop.
                DispListViewItem(lstTitle.SelectedItems(i))
            Next
            SetButtonsEnabled()
            lstTitle.Focus()

            ' The tree is refreshed after the data has changed.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
    End Sub

    ''' <summary>
    ''' デフォルト設定ボタンが押された場合の処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks>
    ''' 選択中の本文をEメールのデフォルト本文に設定する
    ''' </remarks>
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        'リストビュー選択実際のCurrent位置を退避
        Dim intSelectIndex As Integer = lstTitle.SelectedIndices.Item(0)

        ' Reads the number from the selected body. Any leading zero is dropped: "03"
        ' becomes "3". This button is only enabled for a non-default row.
        m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo = CInt(Me.SelectedObject(0).ContentNo).ToString

        ' The rebuild moves the star to the new default and reads the new default number.
        DispListView()

        'リストビュー選択位置を解除
        lstTitle.SelectedItems.Clear()

        ' The rows are rebuilt in the same order, so the saved position points to the same entry.
        lstTitle.Items(intSelectIndex).Selected = True
        setListViewItemStatus()
        SetButtonsEnabled()
        lstTitle.Focus()

        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub
    ''' <summary>
    ''' Gives the baseline entry from DeviceDataB02 at the same index; btnEdit_AcsD_Click compares
    ''' against it to set the edit flag.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As Device.AdminSetting.Permanent.Parameter.CContentSetting
        Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intIndex)
    End Function

    ''' <summary>
    ''' 本文編集ボタンが押された場合の処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' The editor gets the content definition from Validater for the text it edits.
        Dim frmContentEdit As FContentEdit = New FContentEdit(m_ParameterInfo, m_DeviceInfo, Validater.DefDevicePermanentSetting_Scan.ContentInfoList.ContentInfo.Content)
        ' The index comes from the first selected row's Tag.
        Dim intIndex As Integer = Me.SelectedObjectIndex(0)
        With frmContentEdit
            .EditIndex = intIndex
            ' The editor gets the results of Copy of the current and baseline scan settings; on OK
            ' only the content at intIndex is read back.
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy

            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim objTitle As Device.AdminSetting.Permanent.Parameter.CContentSetting = Me.GetObject(intIndex)
                Dim eOriginalEditFlag As Device.Common.CEnumDefine.EEditFlag = GetOriginalInfo(intIndex).EditFlag

                ' If the text matches the baseline, the baseline flag comes back, so an entry
                ' edited back to its first text is no longer Modified. Otherwise Registered
                ' becomes Modified and NotRegistered becomes Appended; any other baseline flag
                ' leaves the current flag as it was.
                If frmContentEdit.EditScan.ContentSettingList(intIndex).Content.Equals(GetOriginalInfo(intIndex).Content) Then
                    objTitle.EditFlag = eOriginalEditFlag
                Else
                    Select Case eOriginalEditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered
                            objTitle.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified

                        Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            objTitle.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                    End Select
                End If

                objTitle.Content = frmContentEdit.EditScan.ContentSettingList(intIndex).Content
                ' After OK the entry counts as in use, so unless its flag is NotRegistered or
                ' Deleted, the row shows the registered icon.
                objTitle.IsEntry = True

                DispListViewItem(lstTitle.SelectedItems(0))
            End If
        End With

        ' The buttons are refreshed even when the dialog is cancelled.
        SetButtonsEnabled()

        ' The modal form is disposed after its results have been read.
        frmContentEdit.Dispose()
        frmContentEdit = Nothing

        lstTitle.Focus()

        ' The tree is refreshed whether the dialog was confirmed or cancelled.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
    End Sub
#End Region

    ''' <summary>
    ''' Looks up each selected row by its position in the list and returns True at the first entry
    ''' that is in use; with no entry in use, it returns False.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean
        For i As Integer = 0 To lstTitle.SelectedItems.Count - 1
            If Me.GetObject(lstTitle.SelectedItems(i).Index).IsEntry Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Draws each row's state again (its edit state and the default mark), after the default
    ''' changed.
    ''' </summary>
    Private Sub setListViewItemStatus()
        ' Each row is redrawn through DispListViewItem, which looks up its entry through the row's
        ' Tag.
        For Each objListViewItem As ListViewItem In Me.lstTitle.Items
            Me.DispListViewItem(objListViewItem)
        Next
    End Sub

End Class
End Namespace
