' Lists the scan e-mail body texts from the device's permanent settings in lstTitle and lets the
' user edit them, clear them, or make one the default. Rows are built from ContentSettingList in
' list order. Each row's Tag holds the list position that the edit, delete and selection helpers
' read back. On Load the whole list is drawn; after each action the touched rows are redrawn, the
' button, context-menu and main-menu items are re-enabled to match the selection, and the device
' tree is refreshed through UpdateTree.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.SubjectContext
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement


Namespace GUI.MdiChild.AddressSetting

Partial Public Class MfpTextSetting : Inherits AbstractMfpView


#Region "Contants"
    ''' <summary>
    ''' These are positions in the imgState image list that GetImageIndex picks from for each row's
    ''' icon.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
#End Region

#Region "Fields"
    ''' <summary>
    ''' Built in myInit with the parameter info's title; the delete button uses it to ask for
    ''' confirmation.
    ''' </summary>
    Private myMessageBox As CMessageBox
#End Region

#Region "Constructor"
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo,
                   ByVal _DeviceInfo As CDevice,
                   ByVal _ParameterInfo As CParameterInfo)

        MyBase.new(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'デザイナの初期化
        Me.InitializeComponent()

        ' myInit reads m_ParameterInfo and the designer controls, so it must run after both the
        ' base constructor and InitializeComponent.
        Call myInit()

    End Sub
#End Region

#Region "CMfpViewインタフェース"
    ''' <summary>既定：内容No</summary>
    Private myDefaultContentNo As String

    ''' <summary>既定：内容No(最初)</summary>
    Private myOriginalDefaultContentNo As String
#End Region

#Region "Methods"

    Private Sub myInit()
        myMessageBox = New CMessageBox(MyBase.m_ParameterInfo.MessageBoxTitle)

        ' コントロールのパラメータを設定
        Call CFormUtility.SetControlStyle(Me, ToolTip1)

        ' コンテキストメニューのパラメータを設定
        Call CFormUtility.SetResourceContext(Me, EditContextMenu)

        ' リストビューを初期化
        Call InitListView()

        ' イベントハンドラを設定
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' MouseUp and KeyUp are both hooked because the selection can change by mouse or by
        ' keyboard; each re-runs SetButtonsEnabled.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        ' A double click goes through the edit button, so it only edits while that button is
        ' enabled.
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

#Region "ListView操作"

    ''' <summary>
    ''' リストビューを初期化します。
    ''' </summary>
    Private Sub InitListView()
        Call CFormUtility.SetListViewStyle(Me.lstTitle, Me.EditContextMenu, Me.imgState, True)
        ' Columns come from ContentListColumn, and DispListView and DispListViewItem walk the same
        ' list to fill them, so the columns made here match that walk.
        Call CSubjectContent.ResetListColumns(MyBase.m_ParameterInfo.ContentListColumn, Me.lstTitle)
    End Sub

    ''' <summary>
    ''' 各項目のテキストを取得します。
    ''' </summary>
    ''' <param name="objContentSetting">件名本文情報</param>
    ''' <param name="intItemNo">取得する項目Index(0:編集状態)</param>
    Private Function GetItemData(ByVal objContentSetting As CContentSetting, _
                                 ByVal intItemNo As Integer) As String

        ' intItemNo is the ItemNo of a ContentListColumn entry: 0 gives the edit state, 1 the
        ' number with its default mark, 2 the body text, and any other value an empty cell.
        Select Case intItemNo
            Case 0
                ' 編集状態
                Return MyBase.m_ParameterInfo.GetStatusMessage(objContentSetting.EditFlag)

            ' The number is padded to two digits and given a one-character mark, so ContentNo "3"
            ' becomes "03*" when it is the default and "03 " when it is not, keeping every number
            ' three characters wide.
            Case 1
                ' 項目No
                Dim strNo As String = objContentSetting.ContentNo.PadLeft(2, "0"c)

                ' デフォルト設定
                If objContentSetting.IsDefault(Me.myDefaultContentNo) Then
                    strNo += "*"
                Else
                    ' myDefaultContentNo is refreshed from the device's e-mail default in
                    ' DispListView, so the mark is only current after that method has run.
                    strNo += Space(1)
                End If

                Return strNo

            Case 2
                ' 本文
                Return objContentSetting.Content

            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 項目のアイコンのイメージインデックスを取得します。
    ''' </summary>
    ''' <param name="objContentSetting">件名本文情報</param>
    Private Function GetImageIndex(ByVal objContentSetting As CContentSetting) As Integer
        Dim ret As Integer = IMAGE_INDEX_NO_ENTRY

        ' A row set back to NotRegistered (for example an appended text that was cleared) shows
        ' the red delete icon, and a Deleted row shows as empty; for any other flag, IsEntry alone
        ' decides between the registered and the empty icon.
        Select Case objContentSetting.EditFlag
            Case CEnumDefine.EEditFlag.NotRegistered
                '無登録に変更(赤)
                ret = IMAGE_INDEX_DELETE

            Case CEnumDefine.EEditFlag.Deleted
                ret = IMAGE_INDEX_NO_ENTRY

            Case Else
                If (objContentSetting.IsEntry) Then
                    ' 登録済み
                    ret = IMAGE_INDEX_REGISTED
                Else
                    ' 無登録or削除
                    ret = IMAGE_INDEX_NO_ENTRY

                End If
        End Select

        Return ret
    End Function

    ''' <summary>
    ''' リストビューを内容更新します。
    ''' </summary>
    Public Sub DispListView()
        ' Column 0 of ContentListColumn is the edit state, which always goes into the row's main
        ' text, so the sub-item loop starts at 1.
        Const START_OFFSET As Integer = 1
        Dim intColumnCount As Integer
        '待機カーソルを表示
        Me.Cursor = Cursors.WaitCursor
        '既定の内容Noを取得
        Me.myDefaultContentNo = MyBase.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo
        '描写停止
        With Me.lstTitle
            ' The default number is read just before this, so the '*' marks drawn below match the
            ' current default; BeginUpdate holds repainting until every row is added.
            .BeginUpdate()
            .Items.Clear()
            ' With no sorter, rows stay in ContentSettingList order, so a row's Index equals its
            ' list position; isEnableDeleteButton and the reselection in
            ' btnDefaultSetting_Acs_Click depend on that.
            .ListViewItemSorter = Nothing

            ' リスト選択を更新
            For Each obj As CContentSetting In MyBase.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList
                ' Each row's Tag is set below to ContentNo minus one, e.g. ContentNo "05" gives
                ' Tag 4, and GetObjectIndex reads it back as the ContentSettingList index, so
                ' entry n is looked up at position n-1.
                Dim li As ListViewItem

                ' サブアイテム以外を設定
                li = .Items.Add(Me.GetItemData(obj, 0), _
                                Me.GetImageIndex(obj))

                '表示項目の数だけ繰り返し
                For intColumnCount = START_OFFSET To MyBase.m_ParameterInfo.ContentListColumn.Count - 1
                    '表示項目の場合にのみ表示
                    If Not MyBase.m_ParameterInfo.ContentListColumn.Item(intColumnCount).ColumnVisible Then Continue For

                    ' Hidden columns add no sub-item, so the sub-items hold only the visible
                    ' columns in order; DispListViewItem counts them the same way.
                    li.SubItems.Add(Me.GetItemData(obj, MyBase.m_ParameterInfo.ContentListColumn.Item(intColumnCount).ItemNo))
                Next intColumnCount

                ' アイテムにデータを結びつけ
                li.Tag = CInt(obj.ContentNo) - 1
                li = Nothing

            Next obj

            ' リスト選択を許可
            .EndUpdate()

            ' Clear left nothing selected, so a non-empty list always gets its first row selected,
            ' which lets SetButtonsEnabled turn on the single-row actions.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With

        Call Me.SetButtonsEnabled()

        ' ポインタを元へ
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' リストビューアイテムを更新します。
    ''' </summary>
    ''' <param name="objListViewItem">更新するリストビューアイテム</param>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' The row's Tag, not its position in the list, picks the entry to draw.
        Dim target As CContentSetting = Me.GetObject(Me.GetObjectIndex(objListViewItem))
        Dim intColumnCount As Integer
        ' intSubItemCount is the sub-item position: 0 is the main text, and it advances only for
        ' visible columns, as DispListView added them; e.g. with column 1 hidden and column 2
        ' visible, column 2's text goes to sub-item 1.
        Dim intSubItemCount As Integer

        With objListViewItem
            ' イメージインデックス設定
            .ImageIndex = Me.GetImageIndex(target)

            ' サブアイテム以外を設定
            intSubItemCount = 0
            With .SubItems
                '編集状態は常に表示
                .Item(intSubItemCount).Text = Me.GetItemData(target, 0)

                '表示項目の数だけ繰り返し
                For intColumnCount = 1 To MyBase.m_ParameterInfo.ContentListColumn.Count - 1
                    '表示項目の場合にのみ表示
                    If Not MyBase.m_ParameterInfo.ContentListColumn.Item(intColumnCount).ColumnVisible Then Continue For

                    intSubItemCount += 1
                    .Item(intSubItemCount).Text = Me.GetItemData(target, MyBase.m_ParameterInfo.ContentListColumn.Item(intColumnCount).ItemNo)

                Next intColumnCount
            End With
        End With
    End Sub

    ''' <summary>
    ''' 内容情報コレクションを参照します。
    ''' </summary>
    ''' <param name="intObjectIndex">インデックス</param>
    Private Property GetObject( _
        ByVal intObjectIndex As Integer) As CContentSetting
        Get
            ' Reads and writes the working data in DeviceData; GetOriginalInfo reads the
            ' DeviceDataB02 entry at the same index.
            Return CType( _
                MyBase.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item( _
                    intObjectIndex), CContentSetting)
        End Get
        Set(ByVal Value As CContentSetting)
            MyBase.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item( _
                                    intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' オブジェクトインデックス(内容情報コレクションでの位置)を取得します。
    ''' </summary>
    ''' <param name="intListViewItem">リストビューアイテム</param>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Returns the list position that DispListView stored in the row's Tag.
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' 選択されている内容情報オブジェクトを取得します。
    ''' </summary>
    ''' <param name="intSelectedIndex">選択インデックス(複数選択があった場合に有効)</param>
    ''' <returns>内容情報オブジェクト(未選択の場合はNothing)</returns>
    Private Function SelectedObject( _
        ByVal intSelectedIndex As Integer) As CContentSetting
        ' With nothing selected this returns Nothing, so callers must handle Nothing whenever the
        ' selection can be empty.
        Dim intIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intIndex < 0 Then Return Nothing

        Return Me.GetObject(intIndex)
    End Function

    ''' <summary>
    ''' 選択されている内容情報インデックスを取得します。
    ''' </summary>
    ''' <param name="intSelectedIndex">選択インデックス(複数選択があった場合に有効)</param>
    ''' <returns>内容情報インデックス(未選択の場合は-1)</returns>
    Private Function SelectedObjectIndex( _
        ByVal intSelectedIndex As Integer) As Integer
        ' Returns -1 instead of indexing an empty SelectedItems; intSelectedIndex must be below
        ' the selected count.
        If Me.lstTitle.SelectedItems.Count = 0 Then
            Return -1
        End If
        Return Me.GetObjectIndex(Me.lstTitle.SelectedItems(intSelectedIndex))
    End Function
#End Region


#Region "イベントODCハンドラ"

    ''' <summary>
    ''' リサイズ時発生
    ''' </summary>
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, _
                                            ByVal e As EventArgs) _
        Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' 読み込み時発生
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, _
                                     ByVal e As EventArgs) _
        Handles Me.Load

        '内容選択リストビューに関する初期化
        Call Me.DispListView()

        ' 既定の内容No(最初)を取得
        Me.myOriginalDefaultContentNo = MyBase.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo

    End Sub

    ''' <summary>
    ''' 選択数によってボタンを使用可、不可にする
    ''' </summary>
    Public Sub SetButtonsEnabled()
        '選択数に応じてボタンの有効無効を設定
        Select Case lstTitle.SelectedItems.Count
            ' With no selection every action is off.
            Case 0
                '未選択
                Call Me.SetEnabledEditButton(False)
                Call Me.SetEnabledDeleteButton(False)
                Call Me.SetEnabledDefaultSettingButton(False)

            ' With one row selected, edit is always on; delete needs the entry to be IsExist, and
            ' making it the default needs it to be IsExist and not already the default.
            Case 1
                '1項目選択
                Dim li As CContentSetting = Me.SelectedObject(0)

                Call Me.SetEnabledEditButton(True)
                Call Me.SetEnabledDefaultSettingButton(Not li.IsDefault(Me.myDefaultContentNo))
                If li.IsExist Then
                    Call Me.SetEnabledDeleteButton(True)
                Else
                    Call Me.SetEnabledDeleteButton(False)
                    Call Me.SetEnabledDefaultSettingButton(False)
                End If
                li = Nothing

            ' With several rows selected, only delete can be on, and only when at least one
            ' selected entry IsEntry.
            Case Else
                '複数選択
                Call Me.SetEnabledEditButton(False)
                Call Me.SetEnabledDefaultSettingButton(False)

                Call Me.SetEnabledDeleteButton(isEnableDeleteButton())

        End Select

    End Sub

    ''' <summary>
    ''' Each of these three setters keeps the form button, its context-menu item and the device
    ''' view's Edit menu item in step, so SetButtonsEnabled always changes all three together.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        Me.btnDefaultSetting_Acs.Enabled = bEnabled
        Me.ctmDefaultSetting.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub


    ''' <summary>
    ''' PerformClick raises Click only when the button can be selected, so a double click does
    ''' nothing while editing is disabled; afterwards the buttons are refreshed for any change the
    ''' dialog made.
    ''' </summary>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, _
                                     ByVal e As EventArgs)
        '編集ボタン押下
        Me.btnEdit_AcsD.PerformClick()
        ' コンテキストメニューの活性制御
        Call Me.SetButtonsEnabled()

    End Sub

    Private Sub lstTitle_KeyUp(ByVal sender As Object, _
                               ByVal e As KeyEventArgs)
        ' コンテキストメニューの活性制御
        Call Me.SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_MouseUp(ByVal sender As Object, _
                                 ByVal e As MouseEventArgs)
        ' コンテキストメニューの活性制御
        Call Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Each context-menu item forwards to its button, so menu and button run the same handler.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        '本文編集
        Me.btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        '本文消去
        Me.btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        'デフォルト設定
        Me.btnDefaultSetting_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' Asks once, then marks every selected entry; entries stay in the list, and only their flags
    ''' and default state change.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        Dim tmp As Integer
        Dim obj As CContentSetting
        '削除確認ダイアログ
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes Then
            Return
        End If
        ' SelectedItems(tmp) gives both the entry and the row to redraw, so the same row is
        ' changed and drawn on each pass.
        For tmp = 0 To Me.lstTitle.SelectedItems.Count - 1
            obj = SelectedObject(tmp)

            ' NotRegistered and Appended become NotRegistered. Registered, Deleted and Modified
            ' become Deleted. Other flags stay as they are.
            Select Case obj.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered _
                   , Device.Common.CEnumDefine.EEditFlag.Appended
                    '無登録→無登録or無登録→削除(未設定→無登録に変更or追加)
                    obj.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case Device.Common.CEnumDefine.EEditFlag.Registered
                    '登録済み→削除
                    obj.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted

                Case Device.Common.CEnumDefine.EEditFlag.Deleted _
                   , Device.Common.CEnumDefine.EEditFlag.Modified
                    '削除→削除or削除→無登録(削除→未設定or無登録に変更)
                    obj.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted

            End Select
            ' A cleared entry also has its own default state turned off.
            obj.SetDefault(False) 'デフォルトもOFF
            obj = Nothing

            ' 再描画
            Call Me.DispListViewItem(Me.lstTitle.SelectedItems(tmp))

        Next tmp

        Call Me.SetButtonsEnabled()

        Me.lstTitle.Focus()

        ' The device tree is refreshed after the working data changed; the edit and default
        ' actions end with the same call.
        Call MyBase.m_ParameterInfo.UpdateTree(MyBase.m_DeviceInfo, False, False, False)

    End Sub

    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        ' The selected row position is saved because DispListView below clears the list and
        ' selects the first row.
        Dim celIndex As Integer = Me.lstTitle.SelectedIndices(0)
        ' CInt followed by ToString drops leading zeros, so ContentNo "03" is stored as "3".
        MyBase.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo = CInt(Me.SelectedObject(0).ContentNo).ToString()
        ' Rebuilding rereads the new default, so the '*' moves to this row and off the old one.
        Me.DispListView()
        ' This undoes DispListView's first-row selection and selects the saved row again, which
        ' works because the rebuild keeps the same row order.
        Me.lstTitle.SelectedItems.Clear()
        Me.lstTitle.Items(celIndex).Selected = True
        setListViewItemStatus()

        Call Me.SetButtonsEnabled()
        Me.lstTitle.Focus()

        Call MyBase.m_ParameterInfo.UpdateTree(MyBase.m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' The DeviceDataB02 entry at the same index is the baseline that btnEdit_AcsD_Click compares
    ''' the edited text against.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CContentSetting
        Return MyBase.m_DeviceInfo.DeviceDataB02. _
            DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(intIndex)
    End Function

    ''' <summary>
    ''' SetButtonsEnabled enables edit only for a single selected row. The dialog works on the
    ''' EditScan it is given, and the working entry changes only when the dialog returns OK.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim edit As New FContentEdit(MyBase.m_ParameterInfo, _
                                     MyBase.m_DeviceInfo, _
                                     Validater.DefDevicePermanentSetting_Scan.ContentInfoList.ContentInfo.Content)
        ' This is the list position of the selected row, which the dialog uses to find the entry
        ' in EditScan and OriginalScan.
        Dim intIndex As Integer = Me.SelectedObjectIndex(0)

        edit.EditIndex = intIndex
        ' The dialog gets the working Scan as EditScan and the DeviceDataB02 Scan as OriginalScan,
        ' each through Copy().
        edit.EditScan = MyBase.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
        edit.OriginalScan = MyBase.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()

        If edit.ShowDialog() = DialogResult.OK Then
            Dim intFlag As CEnumDefine.EEditFlag

            Dim obj As CContentSetting = Me.GetObject(intIndex)
            ' The flag is judged against the DeviceDataB02 entry. Content equal to it restores
            ' that entry's flag. Otherwise NotRegistered becomes Appended and Registered becomes
            ' Modified, and any other flag is kept.
            intFlag = Me.GetOriginalInfo(intIndex).EditFlag
            If edit.EditScan.ContentSettingList.Item(intIndex). _
                Content.Equals(Me.GetOriginalInfo(intIndex).Content) Then
                '変更なし
                obj.EditFlag = intFlag
            Else
                Select Case intFlag
                    Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        '無登録
                        obj.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended

                    Case Device.Common.CEnumDefine.EEditFlag.Registered
                        '削除
                        obj.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified

                End Select
            End If

            ' Only Content is taken back from the dialog's EditScan; nothing else the dialog holds
            ' is written to the working entry.
            obj.Content = edit.EditScan.ContentSettingList.Item(intIndex).Content
            ' An edited entry always counts as entered, so its row shows the registered icon
            ' unless its flag is NotRegistered or Deleted.
            obj.IsEntry = True
            obj = Nothing

            ' Only the edited row is redrawn.
            Call Me.DispListViewItem(Me.lstTitle.SelectedItems(0))
        End If

        Call Me.SetButtonsEnabled()

        ' The dialog is disposed whether or not it returned OK.
        edit.Dispose()
        edit = Nothing

        Me.lstTitle.Focus()

        Call MyBase.m_ParameterInfo.UpdateTree(MyBase.m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' Each selected row's Index is used as the ContentSettingList position, which matches the Tag
    ''' lookup because rows are added in list order.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean

        Dim intCount As Integer

        For intCount = 0 To Me.lstTitle.SelectedItems.Count - 1
            '登録されている場合を一つでも含んでいればTrueを返す．登録済みであれば消去ボタンは使用可能のため
            If (Me.GetObject(Me.lstTitle.SelectedItems(intCount).Index).IsEntry) Then
                Return True
            End If
        Next

        Return False

    End Function

#End Region
#End Region

    ''' <summary>
    ''' Draws each row's state again (its edit state and the default mark), after the default
    ''' changed.
    ''' </summary>
    Private Sub setListViewItemStatus()
        ' Each existing row is redrawn in place from its Tag, without rebuilding the list or
        ' changing the selection.
        For Each objListViewItem As ListViewItem In Me.lstTitle.Items
            Me.DispListViewItem(objListViewItem)
        Next
    End Sub

End Class
End Namespace
