' Shows the scan e-mail body texts held in a device's permanent settings as a list, and lets the
' user edit them, delete them or mark one as the default. DispListView builds one row per entry of
' the live ContentSettingList and stores that entry's list index in the row's Tag. GetObjectIndex,
' GetObject, SelectedObject and DispListViewItem all use that Tag to reach an entry and redraw its
' row. Edits change EditFlag, Content and IsEntry on the live DeviceData, while DeviceDataB02
' supplies the pre-edit values that the edit handler compares against. myDefaultContentNo must be
' read from the e-mail default before rows or buttons are drawn, because GetItemData and
' SetButtonsEnabled both test against it.
Imports DRADEVIO.bt.psa.v4.DataObjectV65, DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.AddressSetting
Public Class MfpTextSetting
    Inherits AbstractMfpView

#Region "Constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor gets the three info objects first, so m_ParameterInfo and
        ' m_DeviceInfo can already be used when myInit runs after InitializeComponent has created
        ' the controls.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

#End Region

#Region "定数・変数定義"

    ''' <summary>イメージリスト(登録済み)</summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0
    ''' <summary>イメージリスト(削除)</summary>
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    ''' <summary>イメージリスト(未登録)</summary>
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2
    ''' <summary>MessageBox表示クラス</summary>
    Private myMessageBox As v4.Plugin.IcarusPh10Plugin.Library.CMessageBox

    ''' <summary>デフォルト設定時の操作前デフォルト設定</summary>
    Private myDefaultContentNo As String
    ''' <summary>デフォルト設定時の操作前Bフェーズコピー</summary>
    Private myOriginalDefaultContentNo As String

#End Region

#Region "初期処理"

    ''' <summary>
    ''' 全般の初期処理
    ''' </summary>
    ''' <history>
    ''' 2011/01/01　新規作成
    ''' </history>
    Private Sub myInit()

        ' The message box takes its title from the parameter info, so the delete confirmation
        ' carries the same caption as the rest of the plugin.
        Me.myMessageBox = New v4.Plugin.IcarusPh10Plugin.Library.CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)

        ' Style and resource text are applied to the whole form after the designer has built it,
        ' so they override the designer's settings.
        v4.Plugin.IcarusPh10Plugin.Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        v4.Plugin.IcarusPh10Plugin.Library.CFormUtility.SetResourceContext(Me, Me.EditContextMenu)

        ' The list's style and columns are set here, but rows are added only later by DispListView
        ' during Load.
        Call Me.InitListView()

        ' These list handlers are attached with AddHandler rather than Handles, once per
        ' constructed form, so each event runs its handler once.
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

    End Sub
#End Region

#Region "リストビューの初期化"

    ''' <summary>リストビューを初期化する</summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub InitListView()

        ' Binds the edit context menu and the state image list to the list, so the IMAGE_INDEX
        ' constants pick icons from imgState.
        Call v4.Plugin.IcarusPh10Plugin.Library.CFormUtility.SetListViewStyle(lstTitle, Me.EditContextMenu, imgState, True)

        ' The columns come from ContentListColumn, and the same collection later decides which
        ' sub-items each row gets.
        Call v4.Plugin.IcarusPh10Plugin.Utility.CSubjectContent.ResetListColumns(m_ParameterInfo.ContentListColumn, lstTitle)

    End Sub

    ''' <summary>
    ''' 指定された宛先設定情報から、指定された項目のテキストを取得する
    ''' </summary>
    ''' <param name="objContentSetting">表示を取得する宛先設定情報</param>
    ''' <param name="intItemNo">表示を取得する項目の項目No</param>
    ''' <returns>項目のテキスト</returns>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Function GetItemData(ByVal objContentSetting As Device.AdminSetting.Permanent.Parameter.CContentSetting, ByVal intItemNo As Integer) As String

        ' The item number comes from ContentListColumn(..).ItemNo, so a column's position in the
        ' list and the field it shows are independent of each other.
        Select Case intItemNo

            Case 0
                '編集状態

                Return m_ParameterInfo.GetStatusMessage(objContentSetting.EditFlag)

            Case 1
                'No.

                '通信先デフォルト設定
                Dim myData As String = objContentSetting.ContentNo.PadLeft(2, "0"c)
                ' A default entry gets "*" and any other entry gets a space, so "03*" and "03 "
                ' have the same width and the column stays aligned.
                If objContentSetting.IsDefault(myDefaultContentNo) Then
                    myData += "*"
                Else
                    myData += Space(1)
                End If
                Return myData

            Case 2
                '本文

                Return objContentSetting.Content

            Case Else
                ' Any unknown item number gives an empty cell rather than an error.
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' 指定された宛先設定情報に応じてリストに表示する画像を取得する
    ''' </summary>
    ''' <param name="objContentSetting">表示を取得する宛先設定件情報</param>
    ''' <returns>リストに表示するアイコン</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' 2010/09/06　作成　MFP側一覧画面表示条件追加
    ''' </history>
    Private Function GetImageIndex(ByVal objContentSetting As Device.AdminSetting.Permanent.Parameter.CContentSetting) As Integer

        With objContentSetting

            ' Deleted and NotRegistered always show their own icon. Every other flag falls back on
            ' IsEntry, so an unregistered text shows the no-entry icon.
            Select Case .EditFlag

                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return IMAGE_INDEX_DELETE

                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return IMAGE_INDEX_NO_ENTRY

                Case Else
                    ' IsEntry is only consulted for flags other than Deleted and NotRegistered.
                    If Not .IsEntry Then
                        Return IMAGE_INDEX_NO_ENTRY
                    Else
                        Return IMAGE_INDEX_REGISTED
                    End If

            End Select

        End With

    End Function

    ''' <summary>
    ''' リスト表示件送信先設定情報一覧を更新する
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/28　新規作成
    ''' </history>
    Public Sub DispListView()

        ' The wait cursor covers the rebuild and is reset at the end of the method.
        Me.Cursor = Cursors.WaitCursor

        Dim intCount As Integer
        Dim objListViewItem As ListViewItem

        ' 通信先設定デフォルト番号
        Me.myDefaultContentNo = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo

        With lstTitle
            .BeginUpdate()
            .Items.Clear()
            ' With no sorter the rows stay in ContentSettingList order, which lets the default
            ' handler reselect a row by its position after a rebuild.
            .ListViewItemSorter = Nothing

            For Each objcontentSetting As Device.AdminSetting.Permanent.Parameter.CContentSetting In _
                Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList

                '1列目はCContentListColumnで固定
                objListViewItem = .Items.Add(Me.GetItemData(objcontentSetting, 0), Me.GetImageIndex(objcontentSetting))

                With objListViewItem
                    ' Starts at 1 because column 0 is already the item text. Hidden columns add no
                    ' sub-item, so a sub-item's position can differ from its column number.
                    For intCount = 1 To Me.m_ParameterInfo.ContentListColumn.Count - 1
                        If m_ParameterInfo.ContentListColumn(intCount).ColumnVisible Then
                            .SubItems.Add(Me.GetItemData(objcontentSetting, Me.m_ParameterInfo.ContentListColumn(intCount).ItemNo))
                        End If
                    Next

                    'リストビューのタグに、宛先設定情報のインデックスを設定
                    .Tag = CInt(objcontentSetting.ContentNo) - 1
                End With

            Next

            .EndUpdate()

            If .Items.Count > 0 Then
                ' Items were cleared above, so nothing is selected at this point and the first row
                ' is always selected whenever the list has rows.
                If (.SelectedItems.Count = 0) Then
                    .Items(0).Selected = True
                End If
            End If
        End With

        ' Runs after the first row has been selected, so the buttons match that selection.
        Call Me.SetButtonsEnabled()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' 指定されたリストビューの表示を更新する
    ''' </summary>
    ''' <param name="objListViewItem">更新するリストビュー</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim intCount As Integer
        Dim intSubItemCount As Integer

        ' Every lookup goes through the row's Tag, so the redraw reads the same entry that
        ' DispListView placed in this row.
        With Me.GetObject(GetObjectIndex(objListViewItem))

            With objListViewItem
                .ImageIndex = Me.GetImageIndex(Me.GetObject(GetObjectIndex(objListViewItem)))

                With .SubItems
                    .Item(0).Text = Me.GetItemData(Me.GetObject(Me.GetObjectIndex(objListViewItem)), 0)

                    ' Counts only the visible columns, so each text lands on the sub-item that
                    ' DispListView created for that column.
                    intSubItemCount = 0
                    For intCount = 1 To Me.m_ParameterInfo.ContentListColumn.Count - 1
                        If m_ParameterInfo.ContentListColumn.Item(intCount).ColumnVisible Then
                            intSubItemCount += 1
                            .Item(intSubItemCount).Text _
                            = Me.GetItemData(Me.GetObject(Me.GetObjectIndex(objListViewItem)), m_ParameterInfo.ContentListColumn(intCount).ItemNo)
                        End If
                    Next
                End With
            End With
        End With

    End Sub

    ''' <summary>
    ''' 指定されたインデックスに設定されている通信先設定情報にアクセスする
    ''' </summary>
    ''' <param name="intObjectIndex">通信先情報のインデックス</param>
    ''' <value>設定する通信先設定情報</value>
    ''' <returns>取得した通信先設定情報</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/28　新規作成
    ''' </history>
    Private Property GetObject(ByVal intObjectIndex As Integer) As Device.AdminSetting.Permanent.Parameter.CContentSetting

        Get

            ' Indexes the live DeviceData list, not the pre-edit copy in DeviceDataB02, so a
            ' change made through this property changes the device data that is later written
            ' back.
            Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(intObjectIndex)

        End Get
        Set(ByVal Value As Device.AdminSetting.Permanent.Parameter.CContentSetting)

            Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(intObjectIndex) = Value

        End Set

    End Property

    ''' <summary>
    ''' 指定されたリストビューに対応する通信先設定情報のインデックスを取得する
    ''' </summary>
    ''' <param name="intListViewItem">通信先設定情報を取得するリストビュー</param>
    ''' <returns>対応するインデックス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/28　新規作成
    ''' </history>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer

        ' The Tag was set as an Integer by DispListView, so this cast simply reads that index
        ' back.
        Return CType(intListViewItem.Tag, Integer)

    End Function

    ''' <summary>
    ''' リストビューで選択されている通信先設定情報を取得する
    ''' </summary>
    ''' <param name="intSelectedIndex">取得する通信先情報の選択されたインデックス(リストビューで複数選択されている場合、対象通信先情報の選択順が指定される)</param>
    ''' <returns>取得した通信先設定情報</returns>
    ''' <remarks>選択されていない場合はNULLが返されます</remarks>
    ''' <history>
    ''' 2010/05/28　新規作成
    ''' </history>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As Device.AdminSetting.Permanent.Parameter.CContentSetting

        Dim intIndex As Integer = SelectedObjectIndex(intSelectedIndex)

        ' A -1 from SelectedObjectIndex means nothing is selected, and it is turned into Nothing
        ' here.
        If intIndex < 0 Then
            Return Nothing
        End If

        Return Me.GetObject(intIndex)

    End Function

    ''' <summary>
    ''' リストビューで選択されている通信先設定情報のインデックスを取得する
    ''' </summary>
    ''' <param name="intSelectedIndex">取得する通信先情報の選択されたインデックス(リストビューで複数選択されている場合、対象通信先情報の選択順が指定される)</param>
    ''' <returns>取得したインデックス</returns>
    ''' <remarks>選択されていない場合-1が返されます</remarks>
    ''' <history>
    ''' 2010/05/28　新規作成
    ''' </history>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        If (lstTitle.SelectedItems.Count = 0) Then
            Return -1
        End If

        ' intSelectedIndex is a position within the current selection, not a row number, so 0
        ' always means the first selected row.
        Return Me.GetObjectIndex(lstTitle.SelectedItems.Item(intSelectedIndex))
    End Function
#End Region

#Region "フォームコントロールのイベント"
    ''' <summary>
    ''' フォームのサイズ変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/12/09 作成
    ''' </history>
    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>
    ''' フォームロードイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/11/24
    ''' </history>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Builds the rows first; the default number is captured after that, from the same e-mail
        ' setting that DispListView reads.
        Me.DispListView()

        ' 通信先設定デフォルト取得
        Me.myOriginalDefaultContentNo = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo

    End Sub
#End Region

#Region "ボタンのテキストの設定"

    ''' <summary>
    ''' 選択されているアイテムの状況に応じて各ボタンの表示設定を更新する
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    ''' <summary>
    ''' Draws each row's state again (its edit state and the default mark), after the default text
    ''' changed.
    ''' </summary>
    Private Sub setListViewItemStatus()
        ' Redraws every row, because changing the default moves the "*" mark and can alter rows
        ' other than the selected one.
        For Each objListViewItem As ListViewItem In Me.lstTitle.Items
            Me.DispListViewItem(objListViewItem)
        Next
    End Sub

    Public Sub SetButtonsEnabled()

        ' The button state depends only on how many rows are selected and on the entries behind
        ' them.
        Select Case Me.lstTitle.SelectedItems.Count

            Case 0
                ' 宛先がすべて未選択の場合
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
                Me.SetEnabledDefaultSettingButton(False)

            Case 1
                ' 宛先が１つ選択されている場合
                With Me.SelectedObject(0)
                    ' Exactly one row is selected here, which is the only case in which editing is
                    ' allowed, because the edit handler works on the first selected row.
                    Me.SetEnabledEditButton(True)

                    '表示件目次デフォルト設定
                    Me.SetEnabledDefaultSettingButton(Not .IsDefault(Me.myDefaultContentNo))

                    ' An entry that does not exist can be neither deleted nor made the default, so
                    ' this branch overrides the default-button state set just above.
                    If .IsExist Then
                        Me.SetEnabledDeleteButton(True)
                    Else
                        Me.SetEnabledDeleteButton(False)
                        'デフォルト設定ボタンはdisable
                        Me.SetEnabledDefaultSettingButton(False)
                    End If
                End With

            Case Else
                ' 宛先が２つ以上選択されている場合
                Me.SetEnabledEditButton(False)
                ' Making a text the default needs a single row, so it is disabled together with
                ' editing whenever several rows are selected.
                Me.SetEnabledDefaultSettingButton(False)

                '複数選択で表示件消去ボタン表示判定
                Me.SetEnabledDeleteButton(isEnableDeleteButton())

        End Select

    End Sub

    ''' <summary>
    ''' 編集ボタンの表示状態を設定する
    ''' </summary>
    ''' <param name="blnEnabled">設定する表示状態. True=表示 False=非表示</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)

        ' Each setter keeps three controls in step: the form button, the list's context menu item
        ' and the matching item in the main form's Edit menu.
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' 消去ボタンの表示状態を設定する
    ''' </summary>
    ''' <param name="bEnabled">設定する表示状態. True=表示 False=非表示</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)

        ' Same three-way update as the edit button, for delete.
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled

    End Sub

    ''' <summary>
    ''' デフォルト設定ボタンの表示状態を設定する
    ''' </summary>
    ''' <param name="bEnabled">設定する表示状態. True=表示 False=非表示</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)

        ' Same three-way update, for the default-setting action.
        Me.btnDefaultSetting_Acs.Enabled = bEnabled
        Me.ctmDefaultSetting.Enabled = bEnabled
        Me.m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled

    End Sub

#End Region

#Region "リストビューのイベント"

    ''' <summary>リストビューのダブルクリックされたときに編集を開始する</summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub lstTitle_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Double click goes through the edit button, so the edit logic lives in one handler and a
        ' disabled edit button also stops the double click.
        Me.btnEdit_AcsD.PerformClick()
        ' Refreshes the buttons again once the edit dialog has closed.
        Me.SetButtonsEnabled()

    End Sub

    ''' <summary>キーが離されたときに選択項目数を確認してボタンの表示設定を行う</summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Keyboard selection changes do not go through the mouse handler, so the buttons are
        ' refreshed here as well.
        Call Me.SetButtonsEnabled()

    End Sub

    ''' <summary>マウスのボタンが離された時に選択項目数を確認してボタンの表示設定を行う</summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Clicking can change the selection, so the buttons are recalculated on every mouse
        ' release.
        Call Me.SetButtonsEnabled()

    End Sub

#End Region

#Region "コンテキストメニュー用イベントハンドラ"

    ''' <summary>編集ボタンクリック[ctmEdit]</summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Each context menu item forwards to its form button, so the enabled states and the logic
        ' stay shared.
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>消去ボタンクリック[ctmDelete]</summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>デフォルト設定ボタンクリック[ctmDefaultSetting]</summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/05/29　新規作成
    ''' </history>
    Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        btnDefaultSetting_Acs.PerformClick()
    End Sub

#End Region


#Region "宛先消去・デフォルト設定イベントハンドラ"
    ''' <summary>
    ''' 消去ボタンクリック[btnDelete_Acs]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history>
    '''     2010/09/07  1.02    宛先カウントの管理方法の変更(m_objMfpCounter>m_DeviceInfo.DeviceDataB02)
    ''' </history>
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Any answer other than Yes leaves every entry unchanged.
        If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes Then
            Exit Sub
        End If

        ' Each selected row is handled on its own; its entry is reached through the row's Tag, not
        ' through the row's position.
        For intCount As Integer = 0 To Me.lstTitle.SelectedItems.Count - 1

            ' Modified and Registered become Deleted. Appended, OnError and OnErrorDuplicate become NotRegistered. Any
            ' other flag is left as it is, but the default mark is cleared in every case.
            With Me.SelectedObject(intCount)
                '編集フラグの変更
                Select Case .EditFlag

                    Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                         Device.Common.CEnumDefine.EEditFlag.Registered
                        '変更, 登録済み

                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted

                    Case Device.Common.CEnumDefine.EEditFlag.Appended
                        '新規登録

                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                         Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        '新規登録済・削除, 強制削除

                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                End Select

                'デフォルト番号の設定解除
                .SetDefault(False)

            End With

            ' Redraws only the changed row, so the icon and the "*" mark follow the new flag and
            ' the cleared default.
            Me.DispListViewItem(lstTitle.SelectedItems(intCount))

        Next

        ' Buttons are recalculated after all flags have changed, since delete and default depend
        ' on IsExist and IsDefault.
        Me.SetButtonsEnabled()
        Me.lstTitle.Focus()

        'メインフォームのツリーを更新する
        m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)

    End Sub
    ''' <summary>
    ''' デフォルト設定ボタンクリック[btnDefaultSetting_Acs]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history>
    '''     2010/09/17  1.02    デフォルト番号格納方法変更
    ''' </history>
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click

        '選択項目取得
        Dim myIndex As Integer = Me.lstTitle.SelectedIndices(0)

        With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email

            ' Reads the number back from the second column and rounds it through Integer, which
            ' drops the leading zero that GetItemData added.
            .ContentNo = CInt(Me.lstTitle.SelectedItems(0).SubItems(1).Text).ToString

        End With

        'リスト再表示
        Me.DispListView()

        Me.lstTitle.SelectedItems.Clear()
        ' Restores the selection the user had, which works because the rows are rebuilt in the
        ' same list order.
        Me.lstTitle.Items(myIndex).Selected = True

        Me.setListViewItemStatus()

        Me.SetButtonsEnabled()
        Me.lstTitle.Focus()

        'メインフォームのツリーを更新する
        m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' 修正前情報 取得
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2010/11/24 作成
    ''' </history>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As Device.AdminSetting.Permanent.Parameter.CContentSetting
        ' Reads from DeviceDataB02 at the same index used for the live data, so both lists must
        ' keep the same order.
        Return Me.m_DeviceInfo.DeviceDataB02 _
               .DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intIndex)
    End Function

#End Region

#Region "本文編集ボタン押下"

    ''' <summary>
    ''' 編集ボタンクリック[btnEdit_Acs,ctmEdit,lstTitle_DoubleClick]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history>
    '''     2010/09/07  1.02    宛先カウントの管理方法の変更(m_objMfpCounter>m_DeviceInfo.DeviceDataB02)
    '''     2011/02/16          ボタン連打修正
    ''' </history>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

        ' The dialog edits the body field using the validation rule for content entries.
        Dim wFrm As v4.Plugin.IcarusPh10Plugin.GUI.Setting.Address.SubjectContext.FContentEdit = New v4.Plugin.IcarusPh10Plugin.GUI.Setting.Address.SubjectContext.FContentEdit(Me.m_ParameterInfo, Me.m_DeviceInfo, Validater.DefDevicePermanentSetting_Scan.ContentInfoList.ContentInfo.Content)
        ' Taken from the first selected row; SetButtonsEnabled only enables editing when exactly
        ' one row is selected.
        Dim index As Integer = Me.SelectedObjectIndex(0)

        With wFrm

            ' 編集する要素を呼び出し元で設定する

            '編集Index
            .EditIndex = index
            '編集スキャフォルダ
            .EditScan = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
            '修正前スキャフォルダ
            .OriginalScan = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' 更新後に呼び出し元で反映すべき要素をのみ反映する
                ' 元デバイス情報（参照）編集値反映
                Dim selectedTitle As Device.AdminSetting.Permanent.Parameter.CContentSetting = Me.GetObject(index)
                Dim editFlag As Device.Common.CEnumDefine.EEditFlag = Me.GetOriginalInfo(index).EditFlag

                ' The body is compared with the pre-edit state in DeviceDataB02. If it matches,
                ' the original flag comes back, so a Registered text edited from "A" to "B" becomes
                ' Modified, and edited back to "A" it is Registered again. If it differs, Registered becomes
                ' Modified and NotRegistered becomes Appended. Any other flag keeps its current value.
                If .EditScan.ContentSettingList(index).Content.Equals(Me.GetOriginalInfo(index).Content) Then
                    selectedTitle.EditFlag = editFlag
                Else
                    Select Case editFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered
                            selectedTitle.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            selectedTitle.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                    End Select
                End If

                selectedTitle.Content = .EditScan.ContentSettingList(index).Content
                ' Any confirmed edit marks the entry as present, which brings back the registered
                ' icon and lets the entry be deleted.
                selectedTitle.IsEntry = True

                Call Me.DispListViewItem(lstTitle.SelectedItems(0))

            End If
        End With

        Call Me.SetButtonsEnabled()
        ' The dialog is shown modally and disposed here, whether it returned OK or not.
        wFrm.Dispose()
        wFrm = Nothing
        lstTitle.Focus()

        'メインフォームのツリーを更新する
        m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)

    End Sub
#End Region

#Region "消去可能判定"

    ''' <summary>
    ''' Returns True as soon as one selected row's entry has IsEntry set; if none does, the loop
    ''' ends and the function returns the Boolean default, False.
    ''' </summary>
    Private Function isEnableDeleteButton() As Boolean

        For intCount As Integer = 0 To Me.lstTitle.SelectedItems.Count - 1

            ' Looks up the entry by the row's position in the list rather than by its Tag.
            If Me.GetObject(Me.lstTitle.SelectedItems.Item(intCount).Index).IsEntry Then

                Return True

            End If

        Next

    End Function
#End Region
End Class
End Namespace
