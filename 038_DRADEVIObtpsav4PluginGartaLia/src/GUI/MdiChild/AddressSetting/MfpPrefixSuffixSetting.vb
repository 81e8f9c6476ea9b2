' Shows the device's scan prefix and suffix slots in a list view and lets the user edit or clear
' them, writing results into the live device data while the backup in DeviceDataB02 keeps the
' values as they were. The prefix and suffix lists are used as parallel arrays, so slot n pairs
' index n of each list. DispListView builds one row per slot and stores the slot index in each
' row's Tag. The edit and delete handlers read that Tag, change the text and edit flag at that
' index, redraw only that row through DispListViewItem and ask the parameter info to refresh the
' tree. SetButtonsEnabled runs after every selection change, edit and delete so the buttons and
' menu items match the selection.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.PrefixSuffix
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' Prefix/Suffix Setting用コントロールクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class MfpPrefixSuffixSetting
        Inherits AbstractMfpView


#Region " Member variables "
        ''' <summary>
        ''' Positions in the imgState image list that InitListView binds to the list view;
        ''' GetImageIndex maps each slot's combined edit flag to one of these.
        ''' </summary>
        Private Const IMAGE_INDEX_REGISTED As Integer = 0
        Private Const IMAGE_INDEX_DELETE As Integer = 1
        Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

        ''' <summary>
        ''' Created in myInit with the configured title; the delete handler uses it for the Yes/No
        ''' confirmation.
        ''' </summary>
        Private myMessageBox As CMessageBox
#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_DeviceInfo"></param>
        ''' <param name="_ParameterInfo"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
            ' The base constructor runs first so m_ParameterInfo and m_DeviceInfo are set before
            ' myInit reads them.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            InitializeComponent()
            ' myInit must follow InitializeComponent because it uses lstData, ToolTip1 and
            ' EditContextMenu, which the designer code creates.
            myInit()
        End Sub

#End Region

#Region " Initialize "

        Private Sub myInit()
            myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

            CFormUtility.SetControlStyle(Me, ToolTip1)
            CFormUtility.SetResourceContext(Me, EditContextMenu)

            ' This only styles the list and sets up its columns; the rows are filled later by
            ' DispListView from the Load handler.
            InitListView()

            'ListView用のイベントハンドラ追加
            AddHandler Me.lstData.MouseUp, AddressOf lstData_MouseUp
            ' These handlers are attached here rather than with Handles; each one re-runs
            ' SetButtonsEnabled so the buttons follow selection changes made by mouse or keyboard.
            AddHandler Me.lstData.KeyUp, AddressOf lstData_KeyUp
            AddHandler Me.lstData.DoubleClick, AddressOf lstData_DoubleClick
        End Sub

        Private Sub InitListView()
            ' Binds the context menu and the state image list, so the IMAGE_INDEX constants refer
            ' to images in imgState.
            CFormUtility.SetListViewStyle(lstData, EditContextMenu, imgState, True)

            ' The same PrefixSuffixListColumn list later drives which subitems DispListView and
            ' DispListViewItem create, so the columns and subitems line up only while that list is
            ' unchanged.
            CPrefixSuffix.ResetListColumns(m_ParameterInfo.PrefixSuffixListColumn, lstData)
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' PrifixSufixのCount
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property DataCount As Integer
            Get
                ' Returns the highest valid slot index, not the count: with 10 prefix entries it
                ' returns 9, the inclusive upper bound of DispListView's loop. An empty list gives
                ' -1 and no rows are drawn.
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
            End Get
        End Property

        ''' <summary>
        ''' データの編集状態 [Prefix/Suffix多]
        ''' </summary>
        ''' <param name="intIndex"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Property EditFlagData(ByVal intIndex As Integer) As EEditFlag
            Get
                ' intIndex must be valid in both lists; the suffix list has to be at least as long
                ' as the prefix list, since DataCount is taken from the prefix list alone.
                Dim ePrefix As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag
                Dim eSuffix As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag
                ' A slot is empty only when both halves are NotRegistered. If one half is Registered and
                ' the other NotRegistered, the slot counts as Registered. In every other case the prefix
                ' flag decides.
                If (ePrefix = EEditFlag.NotRegistered And eSuffix = EEditFlag.NotRegistered) Then Return EEditFlag.NotRegistered
                If (ePrefix = EEditFlag.Registered And eSuffix = EEditFlag.NotRegistered) Then Return EEditFlag.Registered
                If (ePrefix = EEditFlag.NotRegistered And eSuffix = EEditFlag.Registered) Then Return EEditFlag.Registered
                ' Examples: prefix Modified with suffix Registered gives Modified; prefix
                ' Registered with suffix Deleted gives Registered.
                Return ePrefix
            End Get
            Set(ByVal value As EEditFlag)
                ' The same flag is written to both halves, so right after any set the getter
                ' returns exactly the value that was set.
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag = value
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' オリジナルデータの編集状態 [Prefix/Suffix多]
        ''' </summary>
        ''' <param name="intIndex"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As EEditFlag
            Get
                Dim oScan As Device.AdminSetting.Permanent.CScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                ' Reads the backup in DeviceDataB02, not the live data. The result is only ever
                ' NotRegistered or Registered, which is all the edit handler's Select Case expects.
                If (oScan.PrefixSettingList(intIndex).EditFlag = EEditFlag.NotRegistered And oScan.SuffixSettingList(intIndex).EditFlag = EEditFlag.NotRegistered) Then Return EEditFlag.NotRegistered
                Return EEditFlag.Registered
            End Get
        End Property

        ''' <summary>
        ''' Prefixデータ
        ''' </summary>
        ''' <param name="intIndex"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Property PrefixData(ByVal intIndex As Integer) As String
            Get
                ' Reads and writes the live data only; the backup copy is never changed through
                ' these properties.
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
            End Get
            Set(ByVal Value As String)
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix = Value
            End Set
        End Property

        ''' <summary>
        ''' Suffixデータ
        ''' </summary>
        ''' <param name="intIndex"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Property SuffixData(ByVal intIndex As Integer) As String
            Get
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
            End Get
            Set(ByVal Value As String)
                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix = Value
            End Set
        End Property
#End Region

#Region " Original Properties "

        ''' <summary>
        ''' オリジナルのPrefixデータを返す
        ''' </summary>
        ''' <param name="intIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private ReadOnly Property OriginalPrefixData(ByVal intIndex As Integer) As String
            Get
                ' Reads the backup in DeviceDataB02, so the value reflects the slot as it was
                ' before any edit in this view.
                Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
            End Get
        End Property

        ''' <summary>
        ''' オリジナルのSuffixデータを返す
        ''' </summary>
        ''' <param name="intIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private ReadOnly Property OriginalSuffixData(ByVal intIndex As Integer) As String
            Get
                Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
            End Get
        End Property
#End Region

#Region " Get Data Functions "

        ''' <summary>
        ''' One Data を返す
        ''' </summary>
        ''' <param name="intIndex"></param>
        ''' <param name="intItemNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetItemData(ByVal intIndex As Integer, ByVal intItemNo As Integer) As String
            ' intItemNo is the ItemNo of a column definition, not the column's display position: 0
            ' is the status text, 1 the slot number, 2 the prefix, 3 the suffix, and any other
            ' value gives an empty cell.
            Select Case intItemNo
                Case 0
                    ' The status text comes from the combined flag of both halves, so it matches
                    ' the row's image.
                    Return m_ParameterInfo.GetStatusMessage(EditFlagData(intIndex))
                ' The slot number is one-based and padded to two digits: index 4 shows as 05 and
                ' index 11 as 12; longer numbers are not cut.
                Case 1
                    'Index
                    Return (intIndex + 1).ToString.PadLeft(2, "0"c)
                Case 2
                    'Prefix
                    Return PrefixData(intIndex)
                Case 3
                    'Suffix
                    Return SuffixData(intIndex)

                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' データに対応するイメージインデックスを返す
        ''' </summary>
        ''' <param name="intIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetImageIndex(ByVal intIndex As Integer) As Integer
            ' The starting value is always replaced, since every branch of the Select below
            ' assigns one.
            Dim intImageIndex As Integer = 2

            Select Case EditFlagData(intIndex)
                Case EEditFlag.NotRegistered
                    intImageIndex = IMAGE_INDEX_NO_ENTRY

                Case EEditFlag.Deleted
                    intImageIndex = IMAGE_INDEX_DELETE

                ' Registered, Modified and Appended all share the registered image; only the
                ' status text tells them apart.
                Case Else
                    intImageIndex = IMAGE_INDEX_REGISTED
            End Select

            Return intImageIndex
        End Function
#End Region

#Region " リストへの描画 "
        ''' <summary>
        ''' Prefix/Suffixリストを表示する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub DispListView()
            ' The wait cursor is shown for the full rebuild and restored at the end.
            Me.Cursor = Cursors.WaitCursor

            With lstData
                .BeginUpdate()
                .Items.Clear()
                ' Clearing the sorter keeps the rows in the order they are added, which is slot
                ' order.
                .ListViewItemSorter = Nothing

                Dim intIndex As Integer
                ' The loop is inclusive because DataCount is the last index, not a count.
                For intIndex = 0 To DataCount

                    Dim objListViewItem As ListViewItem
                    ' The status text is the item's own text; the column loop below starts at 1,
                    ' so the first column definition is taken to be the status column.
                    objListViewItem = .Items.Add(GetItemData(intIndex, 0), GetImageIndex(intIndex))

                    With objListViewItem
                        Dim Col As Integer
                        For Col = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                            ' Hidden columns get no subitem, so subitem positions shift left by
                            ' one for each hidden column before them.
                            If m_ParameterInfo.PrefixSuffixListColumn(Col).ColumnVisible = True Then
                                .SubItems.Add(GetItemData(intIndex, m_ParameterInfo.PrefixSuffixListColumn(Col).ItemNo))
                            End If
                        Next
                        ' The slot index is kept in Tag; the handlers read it rather than relying
                        ' on the row's position.
                        .Tag = intIndex
                    End With
                Next

                .EndUpdate()

                ' Clear leaves nothing selected, so the first row is selected whenever the list
                ' has rows, giving SetButtonsEnabled a row to act on.
                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End With

            SetButtonsEnabled()

            Me.Cursor = Cursors.Default
        End Sub

        ''' <summary>
        ''' リストビューの１アイテムを更新する
        ''' </summary>
        ''' <param name="objListViewItem"></param>
        ''' <remarks></remarks>
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            Dim intIndex As Integer

            ' Tag holds the slot index stored by DispListView.
            intIndex = CInt(objListViewItem.Tag)

            With objListViewItem
                ' The image is refreshed because an edit or delete may have changed the slot's
                ' flag.
                .ImageIndex = GetImageIndex(intIndex)

                With .SubItems
                    Dim intSubIndex As Integer = 0

                    'Status
                    .Item(intSubIndex).Text = GetItemData(intIndex, 0)


                    Dim Col As Integer
                    ' Columns are walked in the same order and with the same visibility test as
                    ' DispListView, so intSubIndex lands on the subitem built for that column; any
                    ' change to column visibility needs a full DispListView rebuild.
                    For Col = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                        If m_ParameterInfo.PrefixSuffixListColumn(Col).ColumnVisible = True Then
                            intSubIndex += 1
                            .Item(intSubIndex).Text = GetItemData(intIndex, m_ParameterInfo.PrefixSuffixListColumn(Col).ItemNo)
                        End If
                    Next
                End With
            End With
        End Sub
#End Region

#Region "イベント"
        Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged


        End Sub

        ''' <summary>
        ''' The list is filled on Load, after the constructor has set up columns and handlers.
        ''' </summary>
        Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

            'Prefix/Suffixリストを表示する
            DispListView()

        End Sub

#End Region

#Region " Control Buttons "


        ''' <summary>
        ''' コントロールボタンの状態を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetButtonsEnabled()
            ' None selected disables both actions; one selected enables Edit and enables Delete
            ' only for a slot holding data; several selected disable Edit, because the dialog
            ' edits one index, and enable Delete if any selected slot can be deleted.
            Select Case lstData.SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)

                Case 1
                    SetEnabledEditButton(True)

                    ' Tag is the slot index, as set in DispListView.
                    Dim intIndex As Integer = CInt(lstData.SelectedItems(0).Tag)
                    Select Case EditFlagData(intIndex)
                        Case EEditFlag.Deleted, EEditFlag.NotRegistered
                            SetEnabledDeleteButton(False)
                        Case Else
                            SetEnabledDeleteButton(True)
                    End Select

                Case Else
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(isEnableDeleteButton())
            End Select

        End Sub

        ''' <summary>
        ''' Edit Button の表示制御
        ''' </summary>
        ''' <param name="blnEnabled"></param>
        ''' <remarks></remarks>
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            ' One flag drives the toolbar button, the context menu item and the parent view's menu
            ' item, so all three stay in step.
            Me.btnEdit_AcsD.Enabled = blnEnabled
            Me.ctmEdit.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
        End Sub

        ''' <summary>
        ''' Delete Button の表示制御
        ''' </summary>
        ''' <param name="bEnabled"></param>
        ''' <remarks></remarks>
        Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
            ' As with the edit controls, the button, context menu item and parent menu item are
            ' switched together.
            Me.btnDelete_Acs.Enabled = bEnabled
            Me.ctmDelete.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
        End Sub

#End Region

#Region " スマートフォーカス用 "

        Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Double-clicking goes through the Edit button's click handler, so there is a single
            ' edit path; the buttons are then re-evaluated for the new flags.
            btnEdit_AcsD.PerformClick()
            SetButtonsEnabled()
        End Sub

        ''' <summary>
        ''' Arrow keys and similar keys can change the selection, so the buttons are re-evaluated on
        ''' every key release.
        ''' </summary>
        Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            SetButtonsEnabled()
        End Sub

        Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            SetButtonsEnabled()
        End Sub

        ''' <summary>
        ''' The context menu items forward to the buttons so each action has one handler.
        ''' </summary>
        Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            btnEdit_AcsD.PerformClick()
        End Sub


        Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
            btnDelete_Acs.PerformClick()
        End Sub

#End Region

#Region " Delete Button "
        ''' <summary>
        ''' DELETEボタン　クリック
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            ' Nothing changes unless the user answers Yes.
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then

                Dim lngIndex As Integer
                Dim intDataIndex As Integer

                ' Every selected row is processed; its Tag gives the slot index in the device
                ' data.
                For lngIndex = 0 To Me.lstData.SelectedItems.Count - 1
                    intDataIndex = CInt(lstData.SelectedItems(lngIndex).Tag)

                    Select Case EditFlagData(intDataIndex)
                        ' An entry that exists on the device is marked Deleted. An entry that was
                        ' only added here (Appended) goes straight back to NotRegistered. Rows
                        ' already Deleted or NotRegistered keep their flag.
                        Case EEditFlag.Modified, EEditFlag.Registered
                            EditFlagData(intDataIndex) = EEditFlag.Deleted

                        Case EEditFlag.Appended
                            EditFlagData(intDataIndex) = EEditFlag.NotRegistered

                    End Select

                    ' Both texts are cleared for every selected row, including rows whose flag was
                    ' already Deleted or NotRegistered.
                    PrefixData(intDataIndex) = ""
                    SuffixData(intDataIndex) = ""
                    '画面表示
                    DispListViewItem(lstData.SelectedItems(lngIndex))
                Next
                ' Runs once after the loop; rows now marked Deleted or NotRegistered make Delete
                ' unavailable for a single selection.
                SetButtonsEnabled()
                ' Focus goes back to the list, then the tree is refreshed so it shows the new
                ' flags.
                Me.lstData.Focus()

                'ツリーの表示を更新
                Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If

        End Sub

#End Region

#Region "Edit Button"
        ''' <summary>
        ''' EDITボタン　クリック
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
            ' The dialog is given Copy results of the live and backup Scan; the live slot is
            ' written back only on OK, further down.
            Dim fAdd As FSingleEdit = New FSingleEdit(m_ParameterInfo, m_DeviceInfo)
            'Deviceデータファイルのインデックスを取得
            Dim intIndex As Integer = CInt(lstData.SelectedItems(0).Tag)

            With fAdd
                ' Only the first selected row is edited; SetButtonsEnabled enables Edit only when
                ' exactly one row is selected, and this handler needs at least one selected row.
                .EditIndex = intIndex
                .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
                .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                ' Flags and text change only when the dialog returns OK; on cancel the live data
                ' stays as it was.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    'backup 情報を取得
                    Dim eFlag As EEditFlag = OriginalEditFlagData(intIndex)

                    'Prefix/Suffix変更 CHK
                    If .EditScan.PrefixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex)) _
                        And .EditScan.SuffixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex)) Then
                        ' When both halves match the backup again, the slot goes back to its
                        ' original flag; for example, changing a registered prefix and then
                        ' restoring it leaves the slot Registered, not Modified.
                        Me.EditFlagData(intIndex) = eFlag
                    Else
                        ' An existing slot becomes Modified and an empty one becomes Appended.
                        ' OriginalEditFlagData returns nothing else, so no other case is needed.
                        Select Case eFlag
                            Case EEditFlag.Registered
                                Me.EditFlagData(intIndex) = EEditFlag.Modified
                            Case EEditFlag.NotRegistered
                                Me.EditFlagData(intIndex) = EEditFlag.Appended
                        End Select
                    End If
                    ' Only this slot's texts are copied from the dialog's Scan; other indices in
                    ' it are ignored.
                    PrefixData(intIndex) = .EditScan.PrefixSettingList(intIndex).Prefix
                    SuffixData(intIndex) = .EditScan.SuffixSettingList(intIndex).Suffix
                    ' Only the edited row is redrawn; other rows keep their text and images.
                    DispListViewItem(lstData.SelectedItems(0))
                End If
                ' Runs on both OK and cancel; Dispose then releases the dialog.
                SetButtonsEnabled()
                .Dispose()
            End With
            ' Focus returns to the list and the tree is refreshed whether or not the dialog was
            ' confirmed.
            Me.lstData.Focus()

            'ツリーの表示を更新
            Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

        End Sub

#End Region


#Region " Busines Logic "
        ''' <summary>
        ''' 削除ボタン有効・無効判定処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isEnableDeleteButton() As Boolean

            Dim i As Integer
            For i = 0 To lstData.SelectedItems.Count - 1

                ' The row's position in the list is used as the slot index; this matches the Tag
                ' because DispListView adds rows in slot order with no sorter.
                Dim lstNo As Integer = lstData.SelectedItems(i).Index
                ' Only the prefix half's flag is read here, unlike EditFlagData, which combines
                ' both halves.
                With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(lstNo)

                    If .EditFlag = EEditFlag.Modified _
                     Or .EditFlag = EEditFlag.Registered _
                     Or .EditFlag = EEditFlag.Appended Then

                        ' Returns at the first deletable slot; an empty selection or one with no
                        ' deletable slot gives False.
                        Return True
                    End If
                End With
            Next
            Return False
        End Function
#End Region

    End Class

End Namespace
