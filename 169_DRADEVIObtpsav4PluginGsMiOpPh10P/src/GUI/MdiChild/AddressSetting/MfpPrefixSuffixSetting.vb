' Shows a device's scan prefix and suffix entries as one list and lets the user edit or clear
' them, where row N pairs prefix entry N with suffix entry N. Working values are read and written
' in DeviceData, while DeviceDataB02 supplies the values first read from the device for
' comparison. The indexed properties wrap both lists, and EditFlagData merges the two entries'
' edit flags into one row status that drives the status text, the row image and which actions are
' allowed. DispListView builds every row on load, and DispListViewItem redraws a single row after
' the Edit dialog or Delete changes it. Each row's Tag holds its data index, SetButtonsEnabled
' recomputes the Edit and Delete controls after each selection change, and every change ends with
' a tree refresh through m_ParameterInfo.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent

Namespace GUI.MdiChild.AddressSetting
Public Class MfpPrefixSuffixSetting
    Inherits AbstractMfpView

#Region " 定数宣言 "
    ''' <summary>
    ''' These values are positions in the imgState image list handed to SetListViewStyle, so they
    ''' must follow that list's image order.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
#End Region '定数宣言

#Region " 変数宣言 "
    ''' <summary>
    ''' Created in myInit with the title from m_ParameterInfo and used for the delete confirmation,
    ''' so myInit must run before any delete.
    ''' </summary>
    Private myMessageBox As CMessageBox
#End Region '変数宣言

#Region " コンストラクタ / デストラクタ "
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DataObjectV345.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)
        '================================================================================================
        ' 機能　　：コンストラクタ
        '
        ' 　  　　：POINT
        ' 　　　　：　１）
        ' 　　　　：　２）
        ' 　　　　：　３）
        '
        ' 返り値  ：無し
        '
        ' 機能説明：
        '
        ' 備考　　：
        '================================================================================================
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        ' Runs last because it needs both m_ParameterInfo, set by the base constructor, and the
        ' controls created by InitializeComponent.
        myInit()

    End Sub
#End Region

#Region " 初期処理 "
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        'コントロールの初期化
        Call CFormUtility.SetControlStyle(Me, ToolTip1)
        'リソースの設定
        Call CFormUtility.SetResourceContext(Me, EditContextMenu)
        ' Columns are set up here, but rows are only filled later, when the Load event calls
        ' DispListView.
        InitListView()

        'イベントの設定
        AddHandler lstData.MouseUp, AddressOf lstData_MouseUp
        ' Mouse and key releases both refresh the button states because either can change the
        ' selection, and a double click opens the editor for the clicked row.
        AddHandler lstData.KeyUp, AddressOf lstData_KeyUp
        AddHandler lstData.DoubleClick, AddressOf lstData_DoubleClick
    End Sub
    ''' <summary>
    ''' The column layout comes from PrefixSuffixListColumn, and DispListView and DispListViewItem
    ''' walk that same collection, so all three must agree on which columns are visible.
    ''' </summary>
    Private Sub InitListView()
        'ListView初期化
        Call CFormUtility.SetListViewStyle(lstData, EditContextMenu, imgState, True)
        'ListView各列設定（初期状態にする）
        Call CPrefixSuffix.ResetListColumns(m_ParameterInfo.PrefixSuffixListColumn, lstData)

    End Sub
#End Region '初期処理

#Region "プロパティ(Index Only)"
    ReadOnly Property DataCount() As Integer
        Get
            ' Returns the last valid index, not the number of entries. With 10 prefix entries it
            ' gives 9, and with an empty list it gives -1, so the row loop in DispListView does
            ' not run. Only the prefix list is counted, so the suffix list needs at least as many
            ' entries.
            DataCount = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
        End Get
    End Property
#End Region

#Region " プロパティ(Indexあり) "
    '===============================================================================================
    ' 機能　　：編集フラグを取得する
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：EEditFlag     : 編集フラグ
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Property EditFlagData(ByVal intIndex As Integer) As EEditFlag
        Get
            ' Prefix and suffix at the same index form one row with one status. Both NotRegistered
            ' gives NotRegistered, one Registered with the other NotRegistered gives Registered, and any other
            ' pair reports the prefix flag. For example, Prefix Add with Suffix NotRegistered shows
            ' Add.
            Dim PrefixEF As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(intIndex).EditFlag
            ' Both lists are indexed with the same intIndex, so an index past the end of either
            ' list throws here.
            Dim SuffixEF As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(intIndex).EditFlag
            If PrefixEF = EEditFlag.NotRegistered And SuffixEF = EEditFlag.NotRegistered Then
                Return EEditFlag.NotRegistered
            ElseIf PrefixEF = EEditFlag.Registered And SuffixEF = EEditFlag.NotRegistered Then
                Return EEditFlag.Registered
            ElseIf PrefixEF = EEditFlag.NotRegistered And SuffixEF = EEditFlag.Registered Then
                Return EEditFlag.Registered
            Else
                Return PrefixEF
            End If
        End Get
        Set(ByVal value As EEditFlag)
            ' Both entries of the row always get the same flag, so after any write the getter sees
            ' an equal pair and returns that flag unchanged.
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(intIndex).EditFlag = value
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(intIndex).EditFlag = value
        End Set
    End Property
    '===============================================================================================
    ' 機能　　：オリジナルの編集フラグを取得する
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：EEditFlag     : 編集フラグ
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As EEditFlag
        Get
            ' DeviceDataB02 holds the values first read from the device and is only read here. The
            ' result is reduced to two states: NotRegistered when both entries are NotRegistered, Registered
            ' otherwise.
            Dim oScan As CScan = DirectCast(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, CScan)
            ' A pair that is not both NotRegistered counts as Registered. This is why
            ' btnEdit_AcsD_Click only has to handle those two original states.
            If oScan.PrefixSettingList.Item(intIndex).EditFlag = EEditFlag.NotRegistered And oScan.SuffixSettingList.Item(intIndex).EditFlag = EEditFlag.NotRegistered Then
                OriginalEditFlagData = EEditFlag.NotRegistered
            Else
                OriginalEditFlagData = EEditFlag.Registered
            End If
            oScan = Nothing
        End Get
    End Property
    '===============================================================================================
    ' 機能　　：先頭文字列を取得する
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：String     : 先頭文字列
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Property PrefixData(ByVal intIndex As Integer) As String
        Get
            ' The prefix text of row intIndex in the working data. Delete and the Edit dialog
            ' write through the setter.
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(intIndex).Prefix
        End Get
        Set(ByVal Value As String)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(intIndex).Prefix = Value
        End Set
    End Property
    '===============================================================================================
    ' 機能　　：末尾文字列を取得する
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：String     : 末尾文字列
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Property SuffixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(intIndex).Suffix
        End Get
        Set(ByVal Value As String)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(intIndex).Suffix = Value
        End Set
    End Property
    '===============================================================================================
    ' 機能　　：オリジナルの先頭文字列を取得する
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：String     : 先頭文字列
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private ReadOnly Property OriginalPrefixData(ByVal intIndex As Integer) As String
        Get
            ' The device-side prefix text, read from DeviceDataB02 and never written by this view.
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(intIndex).Prefix
        End Get
    End Property
    '===============================================================================================
    ' 機能　　：オリジナルの末尾文字列を取得する
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：String     : 末尾文字列
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private ReadOnly Property OriginalSuffixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(intIndex).Suffix
        End Get
    End Property

#End Region

#Region " メソッド "

    '===============================================================================================
    ' 機能　　：１アイテムのデータを画面表示用に取得する    
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：string          : 
    '
    ' 機能説明：
    '
    ' 備考　　：　列追加の時に合わせて変更が必要	
    '===============================================================================================
    Private Function GetItemData(ByVal intIndex As Integer, _
                            ByVal intItemNo As Integer) As String

        ' intItemNo selects the field and not the screen column. Column 0 always shows the status
        ' text, and the other visible columns map here through their ItemNo.
        Select Case intItemNo
            Case 0 : GetItemData = m_ParameterInfo.GetStatusMessage(EditFlagData(intIndex))
            ' The data index is zero-based but is shown as a two-digit number starting at 1. For
            ' example, index 4 shows "05" and index 11 shows "12". Values of three digits or more
            ' are not padded.
            Case 1 : GetItemData = (intIndex + 1).ToString.PadLeft(2, "0"c)
            Case 2 : GetItemData = PrefixData(intIndex)
            Case 3 : GetItemData = SuffixData(intIndex)
            Case Else : GetItemData = ""
        End Select

    End Function
    '===============================================================================================
    ' 機能　　：状態表示用のイメージコードを返す
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：integer    : イメージコード
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Function GetImageIndex(ByVal intIndex As Integer) As Integer

        ' Default used when the row flag matches no case below. Every current branch overwrites
        ' it.
        GetImageIndex = IMAGE_INDEX_NO_ENTRY

        Select Case EditFlagData(intIndex)
            Case EEditFlag.NotRegistered
                '未登録
                GetImageIndex = IMAGE_INDEX_NO_ENTRY
            Case EEditFlag.Deleted
                '削除済み
                GetImageIndex = IMAGE_INDEX_DELETE
            ' OnErrorDuplicate shows the same image as an empty row.
            Case EEditFlag.OnErrorDuplicate
                GetImageIndex = IMAGE_INDEX_NO_ENTRY
            ' Registered, Modified, Add and OnError all show the registered image.
            Case Else
                '登録済み
                GetImageIndex = IMAGE_INDEX_REGISTED
        End Select
    End Function
    '===============================================================================================
    ' 機能　　：一覧を表示する
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub DispListView()
        ' Rebuilds every row from the data. BeginUpdate and EndUpdate stop the control from
        ' redrawing once per added row.
        Me.Cursor = Cursors.WaitCursor
        With lstData
            .BeginUpdate()
            .Items.Clear()
            ' Clearing the sorter keeps rows in data order, so a row's position in the list equals
            ' its data index. isEnableDeleteButton relies on this.
            .ListViewItemSorter = Nothing

            Dim objListViewItem As ListViewItem
            Dim intCol As Integer
            For intRow As Integer = 0 To DataCount
                ' The first cell holds the status text (item 0) with the matching state image.
                ' Each visible column after column 0 adds one subitem, so hidden columns leave no
                ' gap in the subitems.
                objListViewItem = .Items.Add(GetItemData(intRow, 0), GetImageIndex(intRow))
                With objListViewItem
                    For intCol = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                        If m_ParameterInfo.PrefixSuffixListColumn(intCol).ColumnVisible Then
                            .SubItems.Add(GetItemData(intRow, m_ParameterInfo.PrefixSuffixListColumn(intCol).ItemNo))
                        End If
                    Next intCol
                    ' The data index is stored in Tag so that the handlers can find the row even
                    ' if display positions change.
                    .Tag = intRow
                End With
            Next

            .EndUpdate()

            ' After Items.Clear no row is selected, so the first row is always selected whenever
            ' the list has rows. This gives Edit a target straight away.
            If .Items.Count > 0 _
            AndAlso .SelectedItems.Count = 0 Then
                .Items.Item(0).Selected = True
            End If
        End With

        ' Must follow the selection step, because the enabled states depend on how many rows are
        ' selected.
        Call SetButtonsEnabled()
        Me.Cursor = Cursors.Default
    End Sub
    '===============================================================================================
    ' 機能　　：１リストアイテムの表示を行う
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Refreshes one existing row in place. It requires that the visible columns have not
        ' changed since DispListView built the row, because subitems are written by position.
        Dim intRow As Integer = objListViewItem.Tag
        Dim intCol As Integer
        Dim intSubItemNo As Integer
        With objListViewItem
            .ImageIndex = GetImageIndex(intRow)
            With .SubItems
                ' Subitem 0 is the status column. intSubItemNo advances only for visible columns,
                ' mirroring the way DispListView added them.
                intSubItemNo = 0
                .Item(intSubItemNo).Text = GetItemData(intRow, 0)
                For intCol = 1 To m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                    If m_ParameterInfo.PrefixSuffixListColumn(intCol).ColumnVisible Then
                        intSubItemNo += 1
                        .Item(intSubItemNo).Text = GetItemData(intRow, m_ParameterInfo.PrefixSuffixListColumn(intCol).ItemNo)
                    End If
                Next intCol
            End With
        End With
    End Sub

    '===============================================================================================
    ' 機能　　：コントロールのサイズが変更された時の処理
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
    End Sub
    '===============================================================================================
    ' 機能　　：ロード時の処理
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is filled only when the view loads, and button states are set at the end of
        ' DispListView.
        DispListView()
    End Sub
    '===============================================================================================
    ' 機能　　：ボタンの有効/無効制御を行う
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Public Sub SetButtonsEnabled()
        Dim intIndex As Integer

        ' One selected row allows Edit, and allows Delete unless the row is already Deleted or
        ' NotRegistered. No selection disables both. Several selected rows disable Edit and leave
        ' Delete to isEnableDeleteButton.
        Select Case lstData.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)

            Case 1
                SetEnabledEditButton(True) ' シングルアイテムを選択されている
                'アイテムの削除許可判断
                intIndex = lstData.SelectedItems(0).Tag
                ' Uses the merged row status, so a row whose prefix and suffix differ in flag is
                ' judged by the rules in EditFlagData.
                Select Case EditFlagData(intIndex)
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                        SetEnabledDeleteButton(False)            '削除の使用を許可しない
                    Case Else
                        SetEnabledDeleteButton(True)
                End Select

            Case Else
                SetEnabledEditButton(False)                'マルチアイテム選択状態
                SetEnabledDeleteButton(isEnableDeleteButton())

        End Select
    End Sub

    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        ' The main window's Modify menu entry follows the same state as the button and the context
        ' menu entry, so all three stay in step.
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        ' Same idea as for Edit: the button, the context menu entry and the main window's Remove
        ' menu entry are kept together.
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub
    '===============================================================================================
    ' 機能　　：ダブルクリック時の処理
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Routes the double click through the Edit button's click handler, then refreshes the
        ' button states because the dialog may have changed the row's flag.
        btnEdit_AcsD.PerformClick()
        Call SetButtonsEnabled()
    End Sub
    '===============================================================================================
    ' 機能　　：キーアップ時の処理
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        SetButtonsEnabled()
    End Sub
    '===============================================================================================
    ' 機能　　：マウスアップ時の処理
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        SetButtonsEnabled()
    End Sub
    '===============================================================================================
    ' 機能　　：編集が選択されたときの処理
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' The context menu entry reuses the button's click handler, so both run the same edit
        ' steps.
        btnEdit_AcsD.PerformClick()
    End Sub
    '===============================================================================================
    ' 機能　　：削除が選択されたときの処理
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        ' The context menu entry reuses the button's click handler, including the confirmation
        ' prompt.
        btnDelete_Acs.PerformClick()
    End Sub
    '===============================================================================================
    ' 機能　　：削除ボタンが選択されたときの処理
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Anything other than Yes leaves all data and the list untouched.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then
            Return
        End If

        Dim intRow As Integer

        For intCount As Integer = 0 To lstData.SelectedItems.Count - 1
            ' Tag gives the data index, which is independent of the row's display position.
            intRow = lstData.SelectedItems(intCount).Tag

            ' Registered and Modified become Delete. Add, OnErrorDuplicate and
            ' OnError become NotRegistered. Rows already Delete or NotRegistered keep their flag.
            Select Case EditFlagData(intRow)
                Case EEditFlag.Modified, EEditFlag.Registered
                    '登録済または編集済のデータを削除する場合、Delete(削除)にする
                    EditFlagData(intRow) = EEditFlag.Deleted
                Case EEditFlag.Appended
                    '新規追加のデータを削除する場合、NotRegistered(未登録)にする
                    EditFlagData(intRow) = EEditFlag.NotRegistered
                Case EEditFlag.OnErrorDuplicate, EEditFlag.OnError
                    EditFlagData(intRow) = EEditFlag.NotRegistered
            End Select

            ' Both texts are cleared for every selected row, including rows that were already
            ' Deleted or NotRegistered, whose flags stay as they were.
            PrefixData(intRow) = ""
            SuffixData(intRow) = ""

            ' Redraws the row so that its status text, image and emptied columns show the new
            ' state.
            Call DispListViewItem(lstData.SelectedItems(intCount))
        Next intCount

        ' The selection is unchanged, but the flags have changed, so Delete is usually disabled
        ' again for a single selected row.
        Call SetButtonsEnabled()
        lstData.Focus()
        'ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub
    '===============================================================================================
    ' 機能　　：編集ボタンが選択された時の処理
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' Assumes at least one selected row, because it reads SelectedItems(0). The Edit controls
        ' are enabled only when exactly one row is selected.
        Dim FSingleEdit As New GUI.Setting.Address.PrefixSuffix.FSingleEdit(m_ParameterInfo, m_DeviceInfo)
        Dim intRow As Integer = lstData.SelectedItems(0).Tag
        Dim intSetting As EEditFlag

        With FSingleEdit
            .EditIndex = intRow
            ' The dialog receives the working Scan data and the device original, each obtained
            ' through Copy, plus the row index to edit. Only the row's values read back after OK
            ' are applied to this view.
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy

            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy

            ' On Cancel the row keeps its data and flag, but the buttons, focus and tree are still
            ' refreshed below.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Only Registered or NotRegistered can come back here. If both edited entries equal the
                ' device originals, the row returns to its original flag. Otherwise Registered
                ' becomes Modified and NotRegistered becomes Add.
                intSetting = Me.OriginalEditFlagData(intRow)
                '編集後、データと元データが一致した時、初期データに戻す
                If .EditScan.PrefixSettingList(intRow).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intRow)) And _
                    .EditScan.SuffixSettingList(intRow).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intRow)) Then
                    ' Example: a device row has prefix "A". If the user changes it to "B", the
                    ' original state Registered makes the row Modified. If the user later edits it
                    ' back to "A", both entries match the originals again and the row returns to
                    ' Registered. On a NotRegistered original row, any change makes it Appended.
                    Me.EditFlagData(intRow) = intSetting
                Else
                    Select Case intSetting
                        Case EEditFlag.Registered
                            Me.EditFlagData(intRow) = EEditFlag.Modified
                        Case EEditFlag.NotRegistered
                            Me.EditFlagData(intRow) = EEditFlag.Appended
                    End Select
                End If

                '内容入れ替え
                Me.PrefixData(intRow) = .EditScan.PrefixSettingList(intRow).Prefix
                ' The texts are copied back after the flag is set, so the row redraw below shows
                ' both the new flag and the new values.
                Me.SuffixData(intRow) = .EditScan.SuffixSettingList(intRow).Suffix

                'アイテム表示用にする
                Call DispListViewItem(lstData.SelectedItems(0))

            End If
        End With

        ' Runs whether or not the dialog was confirmed, because the row flag may have changed the
        ' Delete state.
        Call SetButtonsEnabled()

        ' The dialog is disposed explicitly because it was shown modally with ShowDialog.
        FSingleEdit.Dispose()
        FSingleEdit = Nothing

        lstData.Focus()
        'ツリー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub
    '===============================================================================================
    ' 機能　　：削除可能かの判定を行う
    '
    ' 　  　　：POINT
    ' 　　　　：　１）
    ' 　　　　：　２）
    ' 　　　　：　３）
    '
    ' 返り値  ：無し
    '
    ' 機能説明：
    '
    ' 備考　　：
    '===============================================================================================
    Private Function isEnableDeleteButton() As Boolean
        ' Returns True as soon as any selected row can be deleted, and False if none can.
        Dim intIndex As Integer
        For intCnt As Integer = 0 To lstData.SelectedItems.Count - 1
            ' Uses the row's display position as the data index. This matches Tag because
            ' DispListView adds rows in data order with no sorter.
            intIndex = lstData.SelectedItems(intCnt).Index
            With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(intIndex)
                '削除可能であれば
                If .EditFlag = EEditFlag.Modified Or _
                    .EditFlag = EEditFlag.OnErrorDuplicate Or _
                    .EditFlag = EEditFlag.Registered Or _
                    .EditFlag = EEditFlag.Appended Then
                    ' Only the prefix entry's flag is checked here, not the merged row status.
                    ' Modified, OnErrorDuplicate, Registered and Appended enable Delete, and every
                    ' other flag leaves the decision to the remaining selected rows.
                    Return True
                End If
            End With
        Next intCnt
        ' Reached when no selected row has one of the flags listed above.
        Return False
    End Function
#End Region 'メソッド

End Class
End Namespace
