' Shows and edits a device's scan prefix/suffix pairs as list view rows, one row per index shared
' by PrefixSettingList and SuffixSettingList. Edits go into the device's DeviceData. DeviceDataB02
' holds the values as loaded and is only read, to tell whether an edit was undone. Each pair
' carries an edit flag that the edit and delete handlers move between states. That flag drives the
' status text, the row icon and which commands are enabled. Rows are filled on Load, and after
' each edit or delete the touched row is redrawn in place and the device tree is refreshed.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace GUI.MdiChild.AddressSetting
Public Class MfpPrefixSuffixSetting
    Inherits Plugin.iOpPh10Plugin.GUI.MdiChild.AbstractMfpView
    
    '--------------------------------------------------------------------------------
    ' Constant Definition
    '--------------------------------------------------------------------------------
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

    '--------------------------------------------------------------------------------
    ' Field Definition
    '--------------------------------------------------------------------------------
    Private myMessageBox As CMessageBox

    '--------------------------------------------------------------------------------
    ' Constructor
    '--------------------------------------------------------------------------------
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
               ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice, _
               ByVal _ParameterInfo As Plugin.iOpPh10Plugin.GUI.CParameterInfo)
        ' Base construction comes first, then the designer controls, then myInit, because myInit
        ' styles and wires controls that InitializeComponent creates.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期処理を追加します。
        Call Me.myInit()
    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        '
        myMessageBox = New CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)

        'コントロールスタイルの設定
        Call CFormUtility.SetControlStyle(Me, Me.ToolTip1)

        'メニュー文字列設定
        Call CFormUtility.SetResourceContext(Me, Me.EditContextMenu)

        ' Style and columns are set once here, before Load fills the rows, so DispListView only
        ' has to add items.
        Call Me.InitListView()

        ' Handlers are attached in code rather than with Handles; mouse and key release both
        ' re-evaluate the buttons because either can change the selection.
        AddHandler lstData.MouseUp, AddressOf lstData_MouseUp
        AddHandler lstData.KeyUp, AddressOf lstData_KeyUp
        AddHandler lstData.DoubleClick, AddressOf lstData_DoubleClick
    End Sub

    ''' <summary>
    ''' ListViewの初期設定(列幅、スタイルの設定)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        Call Library.CFormUtility.SetListViewStyle(Me.lstData, Me.EditContextMenu, imgState, True)  'CThis.ListViewNew()から移動（20081013）
        ' Headers come from PrefixSuffixListColumn, the same list DispListView and
        ' DispListViewItem walk, so cells line up under their headers only while that list stays
        ' as it was when the columns were built.
        Call CPrefixSuffix.ResetListColumns(Me.m_ParameterInfo.PrefixSuffixListColumn, Me.lstData)
    End Sub

    ''' <summary>
    ''' Addressデータ数プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataCount() As Integer
        Get
            ' Returns the last valid index, not the count: with 8 entries it gives 7 and
            ' DispListView loops 0 To 7; an empty list gives -1 and no rows are drawn. Every index
            ' is also read from SuffixSettingList, so that list must be at least as long.
            Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count() - 1
        End Get
    End Property

    ''' <summary>
    ''' GUI表示用編集区分データプロパティ
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property EditFlagData(ByVal intIndex As Integer) As CEnumDefine.EEditFlag
        Get
            ' Folds the two flags of a pair into the one flag the screen shows. Both NotRegistered
            ' stays NotRegistered, and Registered paired with NotRegistered on either side reads
            ' as Registered. Any other mix returns the prefix flag. The setter writes one value to
            ' both halves, so after an edit through this class the two flags agree and the last
            ' branch returns that shared value.
            Dim prefixEditFlag As EEditFlag
            Dim suffixEditFlag As EEditFlag

            prefixEditFlag = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag
            suffixEditFlag = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag

            '変更内容が複数項目ある場合は、GUI表示用編集区分"変更"(3)を返す
            If prefixEditFlag = EEditFlag.NotRegistered And suffixEditFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.NotRegistered
            ElseIf prefixEditFlag = EEditFlag.Registered And suffixEditFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.Registered
            ElseIf prefixEditFlag = EEditFlag.NotRegistered And suffixEditFlag = EEditFlag.Registered Then
                Return EEditFlag.Registered
            Else
                Return prefixEditFlag
            End If
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            ' Both halves are set together so the pair moves between states as a unit.
            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag = Value
            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' 編集前編集区分データプロパティ
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As CEnumDefine.EEditFlag
        Get
            ' This reads the snapshot taken when the data was loaded. It folds the pair into
            ' NotRegistered or Registered only, so callers never see Appended or Deleted from it.
            If Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag = EEditFlag.NotRegistered And _
               Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.NotRegistered
            Else
                Return EEditFlag.Registered
            End If
        End Get
    End Property

    ''' <summary>
    ''' Prefixデータプロパティ
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property PrefixData(ByVal intIndex As Integer) As String
        Get
            ' Reads the working copy; the Original properties read the same index from
            ' DeviceDataB02 instead.
            Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
        Set(ByVal Value As String)
            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix = Value
        End Set
    End Property

    ''' <summary>
    ''' Suffixデータプロパティ
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property SuffixData(ByVal intIndex As Integer) As String
        Get
            Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
        Set(ByVal Value As String)
            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix = Value
        End Set
    End Property

    ''' <summary>
    ''' 編集前Prefixデータプロパティ
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property OriginalPrefixData(ByVal intIndex As Integer) As String
        Get
            ' Snapshot value as loaded; nothing in this class writes to DeviceDataB02.
            Return Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
    End Property

    ''' <summary>
    ''' 編集前Suffixデータプロパティ
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property OriginalSuffixData(ByVal intIndex As Integer) As String
        Get
            Return Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
    End Property

    ''' <summary>
    ''' ListView表示データ取得
    ''' </summary>
    ''' <param name="intIndex">インデックス</param>
    ''' <param name="intItemNo">項目No.</param>
    ''' <returns>表示データ</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal intIndex As Integer, _
                                 ByVal intItemNo As Integer) As String

        ' intItemNo is a column's ItemNo from PrefixSuffixListColumn, not its position, so a
        ' hidden column never asks for its item.
        Select Case intItemNo
            Case 0
                '状態
                Return m_ParameterInfo.GetStatusMessage(Me.EditFlagData(intIndex))
            ' The number is one-based and padded to two digits: index 0 gives 01, index 11 gives
            ' 12, and since PadLeft never trims, index 99 gives 100.
            Case 1
                'NO
                Return (intIndex + 1).ToString.PadLeft(2, "0"c)
            Case 2
                'PREFIX
                Return Me.PrefixData(intIndex)
            Case 3
                'SUFFIX
                Return Me.SuffixData(intIndex)
            Case Else
                ' An unknown item number shows as an empty cell.
                Return ""
        End Select

    End Function

    ''' <summary>
    '''  イメージインデックス取得
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetImageIndex(ByVal intIndex As Integer) As Integer

        ' Starts as the no-entry icon, but every branch below overwrites it.
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        ' Every flag not listed, such as Registered, Appended or Modified, shows the registered icon.
        Select Case Me.EditFlagData(intIndex)
            Case EEditFlag.NotRegistered
                intImageIndex = IMAGE_INDEX_NO_ENTRY

            ' Deleted rows get their own icon, so a pair cleared by the delete handler still looks
            ' different from one that was never set.
            Case EEditFlag.Deleted
                intImageIndex = IMAGE_INDEX_DELETE

            Case Else
                intImageIndex = IMAGE_INDEX_REGISTED
        End Select

        Return intImageIndex

    End Function

    ''' <summary>
    ''' ListView表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispListView()

        Dim intIndex As Integer                    ' ループ用インデックス
        Dim intRow As Integer                      ' ループ用インデックス
        Dim lviAddress As ListViewItem             ' アドレスリストビューアイテム

        ' The wait cursor and BeginUpdate/EndUpdate bracket the rebuild so the list is not
        ' repainted once per row.
        Me.Cursor = Cursors.WaitCursor
        With Me.lstData
            .BeginUpdate()
            .Items.Clear()
            ' With the sorter removed the rows stay in data order, which isEnableDeleteButton
            ' relies on when it reads an item's Index as the data index.
            .ListViewItemSorter = Nothing

            For intRow = 0 To Me.DataCount
                ' Items.Add sets the first column to the status text and the row icon; the
                ' remaining columns are added as sub-items.
                lviAddress = .Items.Add(Me.GetItemData(intRow, 0), Me.GetImageIndex(intRow))
                With lviAddress
                    ' 以降の列の値を設定
                    For intIndex = 1 To Me.m_ParameterInfo.PrefixSuffixListColumn.Count() - 1
                        ' Only visible columns add a sub-item, so sub-item positions count visible
                        ' columns only: with columns 1 and 3 visible, column 3's text lands in
                        ' sub-item 2.
                        If Me.m_ParameterInfo.PrefixSuffixListColumn(intIndex).ColumnVisible = True Then
                            .SubItems.Add(Me.GetItemData(intRow, Me.m_ParameterInfo.PrefixSuffixListColumn(intIndex).ItemNo))
                        End If
                    Next
                    ' Tag keeps the data index, which the handlers read back to find the pair
                    ' behind a selected row.
                    .Tag = intRow
                End With
            Next

            .EndUpdate()
            ' Selecting the first row when none is chosen gives the edit command a target right
            ' after loading, and SetButtonsEnabled below then enables it.
            If (.Items.Count > 0) AndAlso (.SelectedItems.Count = 0) Then
                .Items(0).Selected = True
            End If
        End With

        'ボタン設定
        Me.SetButtonsEnabled()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' ListView再表示(アイテム単位)
    ''' </summary>
    ''' <param name="objListViewItem">表示を更新するListViewItem</param>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim intColumnIndex As Integer                               'ループ用カラムインデックス
        Dim intSubColumn As Integer                                 'ループ用サブカラム
        ' The data index comes from Tag, not from the row's position.
        Dim intIndex As Integer = CType(objListViewItem.Tag, Integer)   'データインデックス

        With objListViewItem
            .ImageIndex = Me.GetImageIndex(intIndex)
            ' Sub-item 0 is the item's own text, so status goes there and visible columns follow
            ' from 1 in the order DispListView added them; this walk must match that one for texts
            ' to land in the right cells.
            intSubColumn = 0
            .SubItems(intSubColumn).Text = Me.GetItemData(intIndex, 0)    ' 状態
            For intColumnIndex = 1 To Me.m_ParameterInfo.PrefixSuffixListColumn.Count() - 1 ' 以降の列の値を設定
                If Me.m_ParameterInfo.PrefixSuffixListColumn(intColumnIndex).ColumnVisible = True Then
                    intSubColumn += 1
                    .SubItems(intSubColumn).Text = Me.GetItemData(intIndex, Me.m_ParameterInfo.PrefixSuffixListColumn(intColumnIndex).ItemNo)
                End If
            Next
        End With

    End Sub

    '******************************************************************************
    '   Function  :   イベント定義
    '******************************************************************************

    ''' <summary>
    ''' サイズ変更時処理 <BR>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>
    ''' ロード処理 <BR>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ListView の初期設定（列幅、スタイル等）はフォームの ShowDialog 時に行う
        ' （一度のアプリケーション起動中にフォームをさらに作成・破棄した場合、
        ' OS リソースが回復しないため）
        Call DispListView()
    End Sub

    ''' <summary>
    ''' 編集・削除ボタン設定<BR>
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()
        Dim intIndex As Integer = 0

        ' Edit needs exactly one selected row. Delete on one row is allowed only when its pair is
        ' neither Deleted nor NotRegistered. With several rows, Delete is allowed when
        ' isEnableDeleteButton finds at least one deletable pair.
        Select Case lstData.SelectedItems.Count
            Case 0
                ' 選択されていない場合
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)

            Case 1
                ' １件だけの場合
                SetEnabledEditButton(True)

                ' Tag gives the data index of the single selected row.
                intIndex = CType(lstData.SelectedItems(0).Tag, Integer)
                Select Case Me.EditFlagData(intIndex)
                    Case EEditFlag.Deleted
                        SetEnabledDeleteButton(False)
                    Case EEditFlag.NotRegistered
                        SetEnabledDeleteButton(False)
                    Case Else
                        SetEnabledDeleteButton(True)
                End Select
            Case Else
                ' 複数が選択されている場合
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(isEnableDeleteButton())
        End Select
         
    End Sub

    ''' <summary>
    ''' 「編集」ボタンの有効／無効制御
    ''' </summary>
    ''' <param name="blnEnabled">True/False</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' The form button, the context-menu entry and the device view's edit menu item are
        ' switched together so every edit path shares one enabled state.
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' 削除ボタン制御<BR>
    ''' 処理内容：削除ボタンの有効／無効制御<BR>
    ''' </summary>
    ''' <param name="bEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        ' The same three-way switch as for edit, applied to the delete commands.
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' List[Address]選択時の処理 <BR>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'Dialogを表示する
        btnEdit_AcsD.PerformClick()
        'ボタン制御
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' 項目が選択された時に発生するイベント処理<BR>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Arrow keys and Shift or Ctrl selection change which rows are selected, so the buttons
        ' are re-evaluated on key release.
        SetButtonsEnabled()

    End Sub

    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' A mouse release follows a click that may have changed the selection.
        SetButtonsEnabled()

    End Sub

    ''' <summary>
    ''' 「編集」ボタンクリック処理<BR>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click

        ' The context-menu item forwards to the button so the edit logic lives in one handler;
        ' PerformClick raises Click only while the button is enabled, so a double-click on a
        ' multi-row selection does not open the dialog.
        btnEdit_AcsD.PerformClick()

    End Sub

    ''' <summary>
    ''' 「削除」ボタンクリック処理<BR>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click

        ' Forwards to the button for the same reason; a disabled delete button makes this a no-op.
        btnDelete_Acs.PerformClick()

    End Sub

    ''' <summary>
    ''' 「削除」ボタンクリック処理<BR>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim intPrefixSuffixListIndex As Integer    ' Prefix/SuffixListデータの実インデックス
        Dim intTargetRow As Integer             ' ListViewのインデックス

        ' Nothing changes unless the user answers Yes.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

            ' Each selected row is handled through its Tag, and its row is redrawn right after its
            ' pair changes.
            For intTargetRow = 0 To Me.lstData.SelectedItems.Count - 1
                ' リストビューのインデックスからアドレスのデータのインデックスを計算
                intPrefixSuffixListIndex = CType(Me.lstData.SelectedItems(intTargetRow).Tag, Integer)

                ' An entry that exists on the device (Modified or Registered) is marked Deleted. An
                ' entry added in this session goes back to NotRegistered. A row already Deleted or
                ' NotRegistered keeps its flag, but its strings are
                ' still cleared below.
                Select Case Me.EditFlagData(intPrefixSuffixListIndex)
                    Case EEditFlag.Modified, EEditFlag.Registered
                        Me.EditFlagData(intPrefixSuffixListIndex) = EEditFlag.Deleted
                    Case EEditFlag.Appended
                        Me.EditFlagData(intPrefixSuffixListIndex) = EEditFlag.NotRegistered

                End Select

                '文字列の消去
                Me.PrefixData(intPrefixSuffixListIndex) = ""
                ' Both strings are cleared whatever the flag, so an Appended pair returns to
                ' NotRegistered with no leftover text and a Deleted pair shows empty cells.
                Me.SuffixData(intPrefixSuffixListIndex) = ""

                'リストビュー更新
                Call Me.DispListViewItem(lstData.SelectedItems(intTargetRow))
            Next

            'ボタン設定
            Me.SetButtonsEnabled()
            ' The buttons were re-evaluated first because rows now marked Deleted no longer allow
            ' delete; focus then returns to the list.
            lstData.Focus()
            ' The device tree is refreshed from this device's data so it reflects the deletions.
            Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
        End If
    End Sub

    ''' <summary>
    ''' 「編集」ボタンクリック処理<BR>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' The dialog works on copies, EditScan from the working data and OriginalScan from the
        ' snapshot, so a cancel leaves DeviceData untouched. Reading SelectedItems(0) below relies
        ' on a selection, which the edit button being enabled implies.
        Dim frmPrefixSuffixEdit As New Plugin.iOpPh10Plugin.GUI.Setting.Address.PrefixSuffix.FSingleEdit(Me.m_ParameterInfo, Me.m_DeviceInfo)
        Dim intListIndex As Integer                         ' 編集対象のリストのインデックス
        Dim eOriginalEditFlag As EEditFlag

        ' 選択されている施設のインデックスを求める
        intListIndex = Me.lstData.SelectedItems(0).Tag


        With frmPrefixSuffixEdit
            '編集対象のインデックスを設定
            .EditIndex = intListIndex
            '編集用コピーデータを作成    
            .EditScan = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
            ' 読み込んだ時の値を保持
            .OriginalScan = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy

            'ダイアログ表示
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                ' The original flag is only NotRegistered or Registered, so the Select below covers every case.
                eOriginalEditFlag = Me.OriginalEditFlagData(intListIndex)
                ' If the edited pair matches the loaded values again, the edit was undone and the
                ' loaded flag is restored. Otherwise an entry that was empty becomes Add, and an
                ' existing one becomes Modified.
                If .EditScan.PrefixSettingList(intListIndex).Equals(Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intListIndex)) And _
                    .EditScan.SuffixSettingList(intListIndex).Equals(Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intListIndex)) Then

                    ' Example: a Registered pair whose text is typed back to its loaded value
                    ' compares equal and returns to Registered rather than Modified; a Deleted
                    ' pair saved unchanged from its loaded text also returns to Registered.
                    Me.EditFlagData(intListIndex) = eOriginalEditFlag
                Else
                    Select Case eOriginalEditFlag
                        Case EEditFlag.Registered
                            ' States are derived from the loaded flag each time: a pair loaded
                            ' NotRegistered and edited twice stays Appended, and one loaded
                            ' Registered and then deleted becomes Modified when given new text.
                            Me.EditFlagData(intListIndex) = EEditFlag.Modified
                        Case EEditFlag.NotRegistered
                            Me.EditFlagData(intListIndex) = EEditFlag.Appended
                    End Select
                End If
                ' The edited strings are copied back even when the flag was restored, so after OK
                ' the working pair equals what the dialog returned.
                Me.PrefixData(intListIndex) = .EditScan.PrefixSettingList(intListIndex).Prefix
                Me.SuffixData(intListIndex) = .EditScan.SuffixSettingList(intListIndex).Suffix

                'リスト内容更新
                Call Me.DispListViewItem(Me.lstData.SelectedItems(0))

            End If
        End With

        'ボタン設定
        Call Me.SetButtonsEnabled()
        ' The dialog is disposed whether or not OK was pressed, and the tree refresh below also
        ' runs after a cancel.
        frmPrefixSuffixEdit.Dispose()
        frmPrefixSuffixEdit = Nothing

        lstData.Focus()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' 画面表示しているデータの内、
    ''' 未削除のデータ（状態：なし、データ変更、追加）が一つでもあればＯＫ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isEnableDeleteButton() As Boolean
        Dim t_index As Integer
        Dim t_prefixsuffixlist As CPrefixSetting

        ' 一通り参照して１件でも削除可能データがあればOK
        For t_row As Integer = 0 To Me.lstData.SelectedItems.Count - 1
            ' The row position stands in for the data index here; it equals Tag because
            ' DispListView adds rows in data order with no sorter.
            t_index = Me.lstData.SelectedItems(t_row).Index
            ' Only the prefix flag is read; the EditFlagData setter keeps the suffix flag equal to
            ' it after edits made here.
            t_prefixsuffixlist = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(t_index)

            ' Only these flags count as clearable. Deleted and NotRegistered do not.
            If t_prefixsuffixlist.EditFlag = CEnumDefine.EEditFlag.Modified Or _
                t_prefixsuffixlist.EditFlag = CEnumDefine.EEditFlag.Registered Or _
                t_prefixsuffixlist.EditFlag = CEnumDefine.EEditFlag.Appended Then
                ' Returns at the first deletable pair, so a mixed selection still enables delete:
                ' rows flagged Deleted, NotRegistered and Registered give True at the third.
                Return True
            End If
        Next

        ' 削除不可能データ（すでに削除されている　または　無効データ）
        Return False
    End Function

End Class
End Namespace
