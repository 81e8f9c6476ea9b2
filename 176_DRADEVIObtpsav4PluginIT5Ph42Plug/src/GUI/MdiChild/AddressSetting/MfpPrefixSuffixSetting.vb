' Shows a device's scan prefix and suffix slots in a list view and lets the user edit them, delete
' them and pick or clear one default slot. The slots in PrefixSettingList and SuffixSettingList
' are paired by index. Each list row's Tag holds that index, and the indexed properties below read
' and write both halves of a slot. The DeviceDataB02 copy of the scan settings is the baseline
' that edit and delete compare against to choose each slot's edit flag. The default slot is stored
' as a "None"/"NoN" string both in the device data and in a cached field, and that cache drives
' the "*" marker and the default buttons. Each action changes the data, redraws the affected rows,
' resets button states through SetButtonsEnabled and calls UpdateTree.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.PrefixSuffix

Namespace GUI.MdiChild.AddressSetting
''' <summary>
''' 頭語後置パラメータ設定用コントロール
''' </summary>
Public Class MfpPrefixSuffixSetting
	Inherits AbstractMfpView

	''' <summary>メンバ</summary>
	''' <remarks></remarks>
	Private Const IMAGE_INDEX_REGISTED As Integer = 0
	''' <summary>
	''' Together with IMAGE_INDEX_REGISTED, these are image indices into imgState, which
	''' InitListView hands to the list view. GetImageIndex picks one per row from its edit flag.
	''' </summary>
	Private Const IMAGE_INDEX_DELETE As Integer = 1
	Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
	''' <summary>
	''' Cached copy of the scan's PrefixSuffixDefaultNo string. ConvertPrefSufSettNoToInt reads only
	''' this field, so every place that changes the device value also sets this field. If it did
	''' not, the "*" marker and the default buttons would keep pointing at the old slot.
	''' </summary>
	Private myDefaultPrefixSuffixDefaultNo As String
	''' <summary>
	''' Default number as it stood after the first display in Load.
	''' </summary>
	Private myOriginalDefaultPrefixSuffixDefaultNo As String

    ''' <summary>
    ''' Built in myInit with the title from the parameter info. Used for the delete confirmation.
    ''' </summary>
    Private myMessageBox As Plugin.IT5Ph42Plugin.Library.CMessageBox

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">デバイス情報</param>
    ''' <param name="_DeviceInfo">デバイスのデータオブジェクト</param>
    ''' <param name="_ParameterInfo">パラメータファイルの値</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV613.CDevice, ByVal _ParameterInfo As CParameterInfo)
        '本体の初期化
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        'コンポーネントの初期化
        InitializeComponent()

        ' Runs after InitializeComponent because it uses lstData, ToolTip1 and EditContextMenu,
        ' which that call creates.
        myInit()
    End Sub

    ''' <summary>初期処理</summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ' The parameter info's MessageBoxTitle becomes the title of every dialog this control
        ' shows through myMessageBox.
        myMessageBox = New Library.CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)
        'ビジュアル周りの設定
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
        Library.CFormUtility.SetResourceContext(Me, EditContextMenu)
        'リストビュー地の初期化
        InitListView()
        ' Mouse and key releases recalculate the button states, so the buttons follow selection
        ' changes made with either mouse or keyboard. A double click opens the edit dialog.
        AddHandler lstData.MouseUp, AddressOf lstData_MouseUp
        AddHandler lstData.KeyUp, AddressOf lstData_KeyUp
        AddHandler lstData.DoubleClick, AddressOf lstData_DoubleClick
    End Sub


    ''' <summary>
    ''' リストビュー地の初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        'リストビューの設定
        Library.CFormUtility.SetListViewStyle(Me.lstData, EditContextMenu, imgState, True)
        '列ヘッダーの作成（リストビューに設定）
        Utility.CPrefixSuffix.ResetListColumns(Me.m_ParameterInfo.PrefixSuffixListColumn, lstData)
    End Sub


    ''' <summary>情報数</summary>
    ''' <value>0ベースの項目数 設定はなし</value>
    ''' <remarks>0ベースなので以下のようななコードになる For i as Integer=0 to DataCount</remarks>
    Public ReadOnly Property DataCount() As Integer
        Get
            ' Last valid slot index, not the slot count. Example: with 8 slots this returns 7, and
            ' with an empty list it returns -1, so a loop "0 To DataCount" makes no rows.
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
        End Get
    End Property


    ''' <summary>編集状況</summary>
    ''' <value>Enums.EEditFlag</value>
    ''' <remarks>duplicateメソッドして登録されていない時にNewflagを返す</remarks>
    Default Friend Property EditFlagData(ByVal intIndex As Integer) As EEditFlag
        Get
            ' Combines the flags of the prefix and suffix halves of one slot. If one half is
            ' NotRegistered and the other Registered, the slot counts as in use. In every other case the
            ' prefix flag decides. The setter writes the same flag to both halves, so after any
            ' set both halves agree.
            Dim PrefixEditFlag As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag
            Dim SuffixEditFlag As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag
            'Prefix = NotRegistered And Suffix = Newflagの場合はそのまま
            'Prefix = Registered And Suffix = Newflagの場合はNowUseflagにする (データがある状態)
            'Prefix = NotRegistered And Suffix = NowUseflagの場合はNowUseflagにする (データがある状態)
            'その他の場合はPrefixの状態を返す (PrefixとSuffixの編集状態が違う場合はあり得ない為) 
            If PrefixEditFlag = EEditFlag.NotRegistered And SuffixEditFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.NotRegistered
            ElseIf PrefixEditFlag = EEditFlag.Registered And SuffixEditFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.Registered
            ElseIf PrefixEditFlag = EEditFlag.NotRegistered And SuffixEditFlag = EEditFlag.Registered Then
                Return EEditFlag.Registered
            Else
                Return PrefixEditFlag
            End If
        End Get
        Set(ByVal value As EEditFlag)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag = value
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag = value
        End Set
    End Property


    ''' <summary>変更の可能性のある編集状況</summary>
    ''' <value>Enums.EEditFlag</value>
    ''' <remarks>PrefixとSuffix両方の状態を返す （NewflagかNowUseflag)</remarks>
    Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As EEditFlag
        Get
            ' Reads DeviceDataB02, the data as first read from the device, not the edited
            ' DeviceData. It reduces the slot to two states: NotRegistered only when both halves were
            ' NotRegistered, otherwise Registered. So callers can rely on getting one of those two
            ' values.
            Dim Scan As CScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
            If Scan.PrefixSettingList(intIndex).EditFlag = EEditFlag.NotRegistered And Scan.SuffixSettingList(intIndex).EditFlag = EEditFlag.NotRegistered Then
                Return EEditFlag.NotRegistered
            Else
                Return EEditFlag.Registered
            End If
        End Get
    End Property


    ''' <summary>プレフィックス</summary>
    ''' <value>最大扱いやStringのLength</value>
    ''' <remarks></remarks>
    Private Property PrefixData(ByVal intIndex As Integer) As String
        Get
            ' Works on the edited DeviceData, the same data EditFlagData reads and writes.
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
        Set(ByVal Value As String)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix = Value
        End Set
    End Property

    ''' <summary>サフィックス</summary>
    ''' <value>最大扱いやStringのLength</value>
    ''' <remarks></remarks>
    Private Property SuffixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
        Set(ByVal Value As String)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix = Value
        End Set
    End Property

    ''' <summary>プレフィックス</summary>
    ''' <value>変更扱いの時はfalse</value>
    ''' <remarks></remarks>
    Private ReadOnly Property OriginalPrefixData(ByVal intIndex As Integer) As String
        Get
            ' Reads the DeviceDataB02 copy, so these two properties keep returning the baseline
            ' text while DeviceData is edited.
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
        End Get
    End Property

    ''' <summary>サフィックス</summary>
    ''' <value>変更扱いの時はfalse</value>
    ''' <remarks></remarks>
    Private ReadOnly Property OriginalSuffixData(ByVal intIndex As Integer) As String
        Get
            Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
        End Get
    End Property

    ''' <summary>
    ''' Original+editFlag
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OriginalDataEqualsCurretnData(ByVal intIndex As Integer) As Boolean
        ' True only when the prefix text, the suffix text and the combined edit flag all match the
        ' baseline. A slot that is now Modified or Appended never matches, because
        ' OriginalEditFlagData only yields NotRegistered or Registered. A Nothing string on the
        ' current side would throw, since Equals is called on it.
        If Me.SuffixData(intIndex).Equals(Me.OriginalSuffixData(intIndex)) AndAlso _
           Me.PrefixData(intIndex).Equals(Me.OriginalPrefixData(intIndex)) AndAlso _
           Me.EditFlagData(intIndex).Equals(Me.OriginalEditFlagData(intIndex)) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>Original+editFlag</summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function haveData(ByVal intIndex As Integer) As Boolean
        ' False only when both the prefix and the suffix are empty. A single non-empty half counts
        ' as data.
        If (SuffixData(intIndex).Equals(String.Empty) Or SuffixData(intIndex).Equals("")) AndAlso _
            (PrefixData(intIndex).Equals(String.Empty) Or PrefixData(intIndex).Equals("")) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>項目データの取得</summary>
    ''' <param name="intIndex">インデックス</param>
    ''' <param name="intItemNo">項目ナンバー</param>
    ''' <returns>項目データ</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal intIndex As Integer, ByVal intItemNo As Integer) As String
        ' Item numbers come from the column definitions. 0 is the status text for the combined
        ' edit flag, 1 is the slot number with the default marker, 2 is the prefix and 3 is the
        ' suffix. Any other number gives an empty cell.
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(EditFlagData(intIndex))
            Case 1
                ' One-based slot number padded to two digits. Example: index 2 gives "03".
                Dim intPage As String = (intIndex + 1).ToString().PadLeft(2, "0"c)
                ' Example: the default is "No3" (index 2) and slot 2 is Registered, Appended or
                ' Modified, so the cell reads "03*". If that slot is Deleted, NotRegistered or in
                ' error, the cell reads "03 " instead. The trailing space keeps the width equal to
                ' a marked cell.
                If Me.ConvertPrefSufSettNoToInt = intIndex Then
                    If EditFlagData(intIndex).Equals(EEditFlag.Registered) Or EditFlagData(intIndex).Equals(EEditFlag.Appended) Or EditFlagData(intIndex).Equals(EEditFlag.Modified) Then
                        Return intPage & "*"
                    End If
                End If
                Return intPage & Space(1)
            Case 2
                Return PrefixData(intIndex)
            Case 3
                Return SuffixData(intIndex)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>イメージインデックスの取得</summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetImageIndex(ByVal intIndex As Integer) As Integer
        ' Deleted shows the delete icon. NotRegistered and OnError show the no-entry icon.
        ' Every other flag shows the registered icon.
        Dim ret As Integer = IMAGE_INDEX_NO_ENTRY
        Select Case EditFlagData(intIndex)
            Case EEditFlag.NotRegistered
                ret = IMAGE_INDEX_NO_ENTRY
            Case EEditFlag.Deleted
                ret = IMAGE_INDEX_DELETE
            Case EEditFlag.OnError
                ret = IMAGE_INDEX_NO_ENTRY
            Case Else
                ret = IMAGE_INDEX_REGISTED
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' リストビューに設定データを表示する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()

        ' The wait cursor is shown for the whole rebuild and reset to the default cursor after the
        ' button states are recalculated.
        Me.Cursor = Cursors.WaitCursor

        Dim intColumn, intRow As Integer

        With Me.lstData
            '描画を開始しない
            .BeginUpdate()

            'アイテムを初期化する
            .Items.Clear()

            'リストビューのソート用クラスを取り除く
            .ListViewItemSorter = Nothing

            'すべてのデータを追加
            Dim objLvi As ListViewItem
            ' Adds one row per slot in index order and stores each row's slot index in its Tag.
            ' Because the list is cleared and its sorter removed first, a row's position always
            ' equals its Tag, which other methods rely on.
            For intRow = 0 To Me.DataCount
                'LvitemをListViewに追加
                objLvi = .Items.Add(Me.GetItemData(intRow, 0), Me.GetImageIndex(intRow))
                ' Hidden columns add no sub-item, so each row holds exactly one sub-item per
                ' visible column after the first. DispListViewItem depends on that count and
                ' order.
                For intColumn = 1 To Me.m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                    If Me.m_ParameterInfo.PrefixSuffixListColumn(intColumn).ColumnVisible = True Then
                        objLvi.SubItems.Add(Me.GetItemData(intRow, Me.m_ParameterInfo.PrefixSuffixListColumn(intColumn).ItemNo))
                    End If
                Next
                'タグを更新する
                objLvi.Tag = intRow
                objLvi = Nothing
            Next

            '描画を再開する
            .EndUpdate()

            'データがある場合は選択する
            If .Items.Count > 0 Then
                ' Items.Clear has just removed every selection, so the first row is selected
                ' whenever there are rows. The default-setting handlers restore their own
                ' selection afterwards.
                If .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End If

        End With

        ' Button states depend on the new selection and the new flags, so they are recalculated
        ' after the rebuild.
        SetButtonsEnabled()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>リストアイテムの再描画</summary>
    ''' <param name="objListViewItem">更新するリストアイテム</param>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        ' Tag is the slot index that DispListView stored, so the row can be redrawn without
        ' searching.
        Dim intIndex As Integer = objListViewItem.Tag

        'アイコンインデックスの更新
        objListViewItem.ImageIndex = GetImageIndex(intIndex)

        'SubItemを更新する
        Dim intColumn, intSubItem As Integer
        With objListViewItem.SubItems
            'SubItem数をリストビューに表示されているカラム数に維持する
            intSubItem = 0
            ' Overwrites the existing sub-items in the same order DispListView created them,
            ' instead of adding new ones. This refreshes a row in place without rebuilding the
            ' list.
            .Item(intSubItem).Text = Me.GetItemData(intIndex, 0)
            For intColumn = 1 To Me.m_ParameterInfo.PrefixSuffixListColumn.Count - 1
                If Me.m_ParameterInfo.PrefixSuffixListColumn(intColumn).ColumnVisible = True Then
                    intSubItem = intSubItem + 1
                    .Item(intSubItem).Text = Me.GetItemData(intIndex, Me.m_ParameterInfo.PrefixSuffixListColumn(intColumn).ItemNo)
                End If
            Next
        End With

    End Sub

    ''' <summary>Sizechangedイベント</summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    ''' <summary>コントロールロード時の処理</summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub MfpTitleSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '既定Noの退避
        myDefaultPrefixSuffixDefaultNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo
        'リストビューに表示項目をセットする
        DispListView()
        '既存Noの退避
        myOriginalDefaultPrefixSuffixDefaultNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo

    End Sub 'MfpTitleSetting_Load

    ''' <summary>
    ''' ボタンの状態を更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()

        ' Zero rows selected disables every action. One row allows edit, plus delete and default
        ' handling by its flag. Several rows allow only delete, and only when isEnableDeleteButton
        ' finds a deletable row.
        Select Case Me.lstData.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultButton(False)
                SetEnabledRemoveDefaultButton(False)
            Case 1

                SetEnabledEditButton(True)

                ' Tag and SelectedIndices(0) name the same slot here, because rows are kept in
                ' slot order.
                Dim intIndex As Integer = lstData.SelectedItems(0).Tag
                Select Case Me.EditFlagData(intIndex)
                    ' An empty or already-deleted slot can be edited but not deleted, and it
                    ' cannot be made the default or have the default removed.
                    Case EEditFlag.Deleted, EEditFlag.NotRegistered
                        SetEnabledDeleteButton(False)
                        SetEnabledDefaultButton(False)
                        SetEnabledRemoveDefaultButton(False)
                    Case Else
                        SetEnabledDeleteButton(True)

                        ' Exactly one of "set default" and "remove default" is enabled: remove
                        ' when this row is the current default, set otherwise.
                        If Me.lstData.SelectedIndices(0) = Me.ConvertPrefSufSettNoToInt Then
                            SetEnabledRemoveDefaultButton(True)
                            SetEnabledDefaultButton(False)
                        Else
                            SetEnabledRemoveDefaultButton(False)
                            SetEnabledDefaultButton(True)
                        End If

                End Select
            Case Else

                SetEnabledEditButton(False)

                ' Edit needs a single row, because the edit handler reads only SelectedItems(0).
                SetEnabledDeleteButton(isEnableDeleteButton)
                SetEnabledDefaultButton(False)
                SetEnabledRemoveDefaultButton(False)
        End Select

    End Sub 'SetButtonEnable

    ''' <summary>編集用ボタンの設定</summary>
    ''' <param name="blnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)

        ' Also drives the edit entry in the parent device view's menu, so that menu always matches
        ' this control's selection.
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

    End Sub 'SetEnabledEditButton

    ''' <summary>
    ''' デフォルトボタンの有効化を行う
    ''' </summary>
    ''' <param name="blnEnabled">有効・無効</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDefaultButton(ByVal blnEnabled As Boolean)

        ' The toolbar button and its context-menu entry are enabled together.
        btnDefaultSetting_Acs.Enabled = blnEnabled
        ctmDefaultSetting.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' デフォルト解除ボタンの有効化を行う
    ''' </summary>
    ''' <param name="blnEnabled">有効・無効</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledRemoveDefaultButton(ByVal blnEnabled As Boolean)

        btnRemoveDefaultSetting_Acs.Enabled = blnEnabled
        ctmRemoveDefaultSetting.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' 削除ボタンの可否処理
    ''' </summary>
    ''' <param name="bEnabled">有効・無効</param>
    ''' <remarks></remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)

        ' Also switches the remove entry in the parent device view's menu.
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub 'SetEnabledDeleteButton

    ''' <summary>リストビューのダブルクリックイベントに対するボタン押し分け可不可判定用</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PerformClick raises Click only while the button can be selected, so the enabled state
        ' set by SetButtonsEnabled decides whether a double click opens the edit dialog.
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub

    ''' <summary>リストビューのキーイベントに対するボタン押し分け可不可判定用</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Keyboard selection changes (arrows, Ctrl+A) must update the buttons the same way mouse
        ' clicks do.
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' リストビューのマウスイベントに対するボタン押し分け可不可判定用
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' コンテキストメニューの編集クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Each context-menu entry forwards to its button, so the action logic lives in one handler
        ' and the button's enabled state also guards the menu path.
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' コンテキストメニューの削除クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' コンテキストメニューの既定解除クリック時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmRemoveDefaultSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemoveDefaultSetting.Click
        btnRemoveDefaultSetting_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' コンテキストメニューの既定クリック時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmDefaultSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        btnDefaultSetting_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' プリフィックス・サフィックスリストの削除ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        '削除確認
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then
            ' Any answer other than Yes leaves every slot unchanged.
            Exit Sub
        End If

        Dim intRow, intIndex As Integer
        With Me.lstData
            ' Handles every selected row, including rows whose delete would not change the flag.
            ' Their text is still cleared.
            For intRow = 0 To .SelectedItems.Count - 1
                intIndex = CType(.SelectedItems(intRow).Tag, Integer)
                ' Slots that exist on the device are marked for deletion. Added slots were never
                ' on the device, so they simply return to NotRegistered. Slots already flagged
                ' Deleted or NotRegistered keep their flag.
                Select Case Me.EditFlagData(intIndex)
                    Case EEditFlag.Modified, EEditFlag.Registered
                        Me.EditFlagData(intIndex) = EEditFlag.Deleted
                    Case EEditFlag.Appended
                        Me.EditFlagData(intIndex) = EEditFlag.NotRegistered
                    Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                        Me.EditFlagData(intIndex) = EEditFlag.NotRegistered
                End Select

                '初期化（削除時メモリ上のデータを初期化する）
                Me.PrefixData(intIndex) = ""
                ' Both halves are emptied whatever the flag became, so a deleted or reset slot
                ' shows no prefix or suffix.
                Me.SuffixData(intIndex) = ""

                '既定値の解除
                If intIndex = Me.ConvertPrefSufSettNoToInt() Then
                    ' Deleting the default slot sets the default to "None" in both the device data
                    ' and the cache. Example: the default is "No3" and row 2 is deleted, so both
                    ' become "None" and no row shows "*".
                    m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo = ConvertIntToPrefSufSettNo(-1)
                    myDefaultPrefixSuffixDefaultNo = ConvertIntToPrefSufSettNo(-1)
                End If

                ' Only the deleted rows are redrawn. When the default is cleared, the "*" marker
                ' was on one of these rows, so no other row needs a refresh.
                DispListViewItem(.SelectedItems(intRow))
            Next intRow
        End With

        SetButtonsEnabled()
        lstData.Focus()
        ' The tree view in the parent is refreshed after the data change.
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub 'btnDelete_Acs_Click

    ''' <summary>
    ''' プリフィックス・サフィックスリストの編集ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' The dialog gets copies of the current and baseline scan settings. Cancel discards the
        ' copies, and DeviceData stays untouched.
        Dim objSingleEdit As New FSingleEdit(m_ParameterInfo, m_DeviceInfo)
        Dim intIndex As Integer = CType(lstData.SelectedItems(0).Tag, Integer)
        With objSingleEdit
            .EditIndex = intIndex
            .EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            .OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                ' Baseline state of this slot, either NotRegistered or Registered. That is why the
                ' Select below always assigns a flag when the text differs.
                Dim bOriginalData As EEditFlag = OriginalEditFlagData(intIndex)

                ' If the edited slot equals the baseline, the baseline flag is restored, so
                ' undoing an edit by hand clears Modified or Appended. Example: a Registered slot
                ' edited to new text becomes Modified, and edited back to the original text it
                ' becomes Registered again. A baseline NotRegistered slot edited to new text
                ' becomes Appended.
                If .EditScan.PrefixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex)) _
                   And _
                   .EditScan.SuffixSettingList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex)) Then
                    'もとのデータと同じだった場合
                    EditFlagData(intIndex) = bOriginalData
                Else
                    'New　または 無変更からの移行だった場合のみ、変更とする
                    Select Case bOriginalData
                        Case EEditFlag.Registered
                            EditFlagData(intIndex) = EEditFlag.Modified
                        Case EEditFlag.NotRegistered
                            EditFlagData(intIndex) = EEditFlag.Appended
                    End Select
                End If
                ' Only this slot's prefix and suffix text are taken from the dialog's copy. The
                ' flag was set above, and any other change in the copy is dropped.
                PrefixData(intIndex) = .EditScan.PrefixSettingList(intIndex).Prefix
                SuffixData(intIndex) = .EditScan.SuffixSettingList(intIndex).Suffix
                DispListViewItem(lstData.SelectedItems(0))
            End If
        End With
        SetButtonsEnabled()
        ' The dialog is disposed on both OK and Cancel.
        objSingleEdit.Dispose()
        objSingleEdit = Nothing
        lstData.Focus()
        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub 'btnEdit_AcsD_Click

    ''' <summary>
    ''' 項目削除可不可判定メソッド
    ''' </summary>
    ''' <returns>項目削除可能かの返り値</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Since       2008/12/05
    ''' Contents    新規作成
    ''' </history>
    Private Function isEnableDeleteButton() As Boolean
        'デバイス情報の調達
        Dim intRow, intIndex As Integer
        With Me.lstData
            For intRow = 0 To .SelectedItems.Count - 1
                ' Uses the row position instead of Tag. The two are equal because DispListView
                ' adds rows in slot order with no sorter.
                intIndex = .SelectedItems(intRow).Index

                With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex)

                    ' Checks only the prefix half's flag. A single selected row flagged Modified,
                    ' OnError, Registered or Appended is enough to enable delete for the whole
                    ' selection.
                    If .EditFlag = EEditFlag.Modified Or _
                        .EditFlag = EEditFlag.OnError Or _
                        .EditFlag = EEditFlag.Registered Or _
                        .EditFlag = EEditFlag.Appended Then
                        Return True
                    End If

                End With
            Next intRow
        End With

        Return False
    End Function


    ''' <summary>
    ''' Clears the default in the device data and the cache, then redraws every row so that no row
    ''' keeps its "*".
    ''' </summary>
    Private Sub btnRemoveDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveDefaultSetting_Acs.Click

        '既定のタイトル・氏名が削除された場合、なしに設定
        Dim selectindex As Integer = Me.lstData.SelectedIndices(0)

        '既定値の解除
        Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo = Me.ConvertIntToPrefSufSettNo(-1)
        ' Both values must change together, because ConvertPrefSufSettNoToInt and the "*" marker
        ' read only the cache.
        Me.myDefaultPrefixSuffixDefaultNo = Me.ConvertIntToPrefSufSettNo(-1)

        ' DispListView leaves only the first row selected. The saved position is therefore
        ' re-selected afterwards, so the user stays on the same row.
        DispListView()
        setListViewItemStatus()

        Me.lstData.SelectedItems.Clear()
        Me.lstData.Items(selectindex).Selected = True

        Me.lstData.Focus()

        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Makes the selected row the default and redraws the list so that only that row carries the
    ''' "*" marker.
    ''' </summary>
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click

        Dim selectindex As Integer = Me.lstData.SelectedIndices(0)

        ' Row position converts to the stored string. Example: the third row (index 2) becomes
        ' "No3", and any index outside 0 to 7 becomes "None".
        Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo = Me.ConvertIntToPrefSufSettNo(Me.lstData.SelectedIndices(0))

        Me.myDefaultPrefixSuffixDefaultNo = Me.ConvertIntToPrefSufSettNo(Me.lstData.SelectedIndices(0))

        DispListView()
        setListViewItemStatus()

        Me.lstData.SelectedItems.Clear()
        Me.lstData.Items(selectindex).Selected = True

        Me.lstData.Focus()

        Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
    End Sub

    ''' <summary>
    ''' Maps "No1" to "No8" onto slot indices 0 to 7. "None" and any unrecognised string give -1,
    ''' which matches no row, so no row is marked as default.
    ''' </summary>
    Private Function ConvertPrefSufSettNoToInt() As Integer
        If Me.myDefaultPrefixSuffixDefaultNo = "None" Then
            Return -1
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No1" Then
            Return 0
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No2" Then
            Return 1
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No3" Then
            Return 2
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No4" Then
            Return 3
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No5" Then
            Return 4
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No6" Then
            Return 5
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No7" Then
            Return 6
        ElseIf Me.myDefaultPrefixSuffixDefaultNo = "No8" Then
            Return 7
        End If
        'デフォルトはNone
        Return -1
    End Function

    ''' <summary>
    ''' Inverse of ConvertPrefSufSettNoToInt. Indices 0 to 7 give "No1" to "No8". Any other value,
    ''' including the -1 used to clear the default, gives "None".
    ''' </summary>
    Private Function ConvertIntToPrefSufSettNo(ByVal intIndex As Integer) As String
        Select Case intIndex
            Case 0
                Return "No1"
            Case 1
                Return "No2"
            Case 2
                Return "No3"
            Case 3
                Return "No4"
            Case 4
                Return "No5"
            Case 5
                Return "No6"
            Case 6
                Return "No7"
            Case 7
                Return "No8"
        End Select
        'デフォルトNone
        Return "None"
    End Function

    ''' <summary>
    ''' Draws each row's state again (its edit state and the default mark), after the default
    ''' changed.
    ''' </summary>
    Private Sub setListViewItemStatus()
        ' Refreshes each row in place through DispListViewItem, using the current cache for the
        ' default marker.
        For Each objListViewItem As ListViewItem In Me.lstData.Items
            Me.DispListViewItem(objListViewItem)
        Next
    End Sub

End Class 'MfpPrefixSuffixSetting
End Namespace
