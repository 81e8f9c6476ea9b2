' Lists the scan e-mail body texts kept in the device's working settings and lets the user edit,
' delete or make one the default. DispListView builds each row from ContentSettingList and stores
' the list index (content number minus one) in the row's Tag. GetObject, SelectedObject and the
' button handlers use that Tag to reach the data. Each action changes the working data, redraws
' the affected rows, resets the buttons through SetButtonsEnabled and asks the parameter info to
' refresh the attribute tree. Edits are compared against the matching entry in DeviceDataB02 to
' decide the new edit flag.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.SubjectContext
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Namespace GUI.MdiChild.AddressSetting
Public Class MfpTextSetting
    Inherits AbstractMfpView

    ''' <summary>
    ''' Icon indexes for a row. GetImageIndex picks one from the row's edit flag and entry state.
    ''' </summary>
    Private Const IMAGE_INDEX_REGISTED As Integer = 0 'ListViewの“登録”状態の場合のイメージインデックス
    Private Const IMAGE_INDEX_DELETE As Integer = 1 'ListViewの“削除”状態の場合のイメージインデックス
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2 'ListViewの“未登録”状態の場合のイメージインデックス

    ''' <summary>
    ''' メッセージ表示クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private myMessageBox As DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library.CMessageBox

    ''' <summary>
    ''' デフォルトの宛先登録No.
    ''' </summary>
    ''' <remarks></remarks>
    Private myDefaultContentNo As String
    ''' <summary>デフォルト宛先が表示された際点灯していたもの</summary>
    Private myOriginalDefaultContentNo As String

    '/**
    'コンストラクタ
    '@param  	[in]{CDeviceManagement}	_DeviceManagement:		デバイス管理
    '@param  	[in]{CDevice}		_DeviceInfo:	デバイス情報
    '@return 	なし
    'コメント	コンストラクタ
    'Constructor*/
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">デバイス管理</param>
    ''' <param name="_DeviceInfo">デバイス情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base class is built first, because myInit and the list code read m_ParameterInfo and
        ' m_DeviceInfo.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' Controls must exist before myInit styles them and attaches handlers to lstTitle.
        Me.InitializeComponent()

        myInit()

    End Sub

    Private Sub myInit()
        ' Every yes/no prompt on this view uses this box, titled from the parameter info.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        'スタイル設定
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        '一覧の表示	
        InitListView()

        ' Mouse, key and double-click on the list are wired here rather than with Handles. All
        ' three end in SetButtonsEnabled, so the buttons follow the selection.
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick
    End Sub

    ''' <summary>
    ''' ListViewの列ヘッダーを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        'ListView の設定
        CFormUtility.SetListViewStyle(lstTitle, EditContextMenu, imgState, True)

        'ListViewのカラムの設定(ユーザー設定する場合)
        CSubjectContent.ResetListColumns(m_ParameterInfo.ContentListColumn, lstTitle)
    End Sub

    '/**
    'ListView(一覧)項目の取得
    '<p> intItemNo が属性一覧の機能 Ver1.00				   <br>
    '		１列目が編集フラグ必要ないので編集フラグはデータとしていれて 	   <br>
    '		半透明表示をする時にそれを判定する仕組みにする <p>
    '@param		[in]{CContentSetting}	objContentSetting:	本文情報
    '@param		[in]{int}				intItemNo		ListView列インデックス
    '@return	text										ListView（一覧）の項目
    'コメント	  ListView（一覧）項目の取得
    '*/
    ''' <summary>
    '''  ListView（一覧）項目の取得
    ''' </summary>
    ''' <param name="objContentSetting">メール本文情報</param>
    ''' <param name="intItemNo">ListView列インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objContentSetting As CContentSetting, ByVal intItemNo As Integer) As String

        ' intItemNo is the column's data item number from ContentListColumn, not its screen
        ' position. Unknown numbers give an empty cell.
        Select Case intItemNo
            Case 0  '状態
                Return m_ParameterInfo.GetStatusMessage(objContentSetting.EditFlag)
            Case 1  '番号
                ' The number is padded to two digits and followed by one marker character: "3"
                ' shows as "03*" when it is the default and as "03 " otherwise. "12" keeps its two
                ' digits.
                Dim strJoinText As String = objContentSetting.ContentNo.PadLeft(2, "0"c)
                If objContentSetting.IsDefault(myDefaultContentNo) Then
                    strJoinText &= "*"
                Else
                    strJoinText &= Space(1)
                End If
                Return strJoinText
            Case 2  '本文
                Return objContentSetting.Content
            Case Else
                Return ""
        End Select
    End Function '-> End -> Function GetItemData(ByVal objContentSetting As CContentSetting, ByVal intItemNo As Integer) As String

    ''' <summary>
    ''' ListViewのイメージインデックスを返す
    ''' </summary>
    ''' <param name="objContentSetting">メール本文情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetImageIndex(ByVal objContentSetting As CContentSetting) As Integer

        'CIS側の情報のみを対象にリストを更新する場合は、IsSettingをTrueにする。
        Dim blnIsCISInfo As Boolean = True

        ' Starts as "not registered", which is the result if no case below matches.
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        With objContentSetting
            Select Case .EditFlag
                Case EEditFlag.NotRegistered
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    intImageIndex = IMAGE_INDEX_DELETE
                Case Else
                    ' IsEntry is matched against False and then against blnIsCISInfo (True), so an
                    ' entry row gets the registered icon and a non-entry row gets the
                    ' not-registered icon.
                    Select Case .IsEntry
                        Case False
                            intImageIndex = IMAGE_INDEX_NO_ENTRY
                        Case blnIsCISInfo
                            intImageIndex = IMAGE_INDEX_REGISTED
                    End Select
            End Select
        End With

        Return intImageIndex
    End Function '-> End -> Function GetImageIndex(ByVal objContentSetting As CContentSetting) As Integer

    '/**
    'ListView(一覧)へのデータの設定
    '@return	なし
    'コメント	ListView(一覧)へのデータの設定
    'DispListView*/
    ''' <summary>
    ''' ListView(一覧)へのデータの設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()

        ' The default number is read again on every rebuild so the "*" marker in GetItemData
        ' follows the latest default setting.
        Me.Cursor = Cursors.WaitCursor

        'デフォルトのメールアドレスUID取得	
        myDefaultContentNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo


        With lstTitle
            .BeginUpdate()
            .Items.Clear()
            ' The sorter is cleared so rows stay in ContentSettingList order. The default-setting
            ' handler relies on that order when it reselects a row by position.
            .ListViewItemSorter = Nothing

            Dim objLvi As ListViewItem
            For Each objContentSetting As CContentSetting In m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList

                'アイテム追加
                objLvi = .Items.Add(GetItemData(objContentSetting, 0), GetImageIndex(objContentSetting))
                ' The status text goes in as the item text (sub-item 0). Only visible columns from
                ' position 1 onward add sub-items, so sub-item positions count visible columns
                ' only.
                With objLvi

                    '項目設定
                    '１列目は状態なので無視する
                    For intColumnCount As Integer = 1 To m_ParameterInfo.ContentListColumn.Count - 1

                        If m_ParameterInfo.ContentListColumn.Item(intColumnCount).ColumnVisible Then
                            .SubItems.Add(GetItemData(objContentSetting, m_ParameterInfo.ContentListColumn.Item(intColumnCount).ItemNo))
                        End If
                    Next
                    ' The Tag maps the row back to its list entry: ContentNo "03" gives Tag 2.
                    ' This assumes content numbers are numeric and run 1, 2, 3… in list order,
                    ' because GetObject uses the Tag as a list index.
                    .Tag = CInt(objContentSetting.ContentNo) - 1
                End With

            Next

            .EndUpdate()
            ' After a rebuild nothing is selected, so the first row is selected. This lets
            ' SetButtonsEnabled enable edit for it.
            If (.Items.Count > 0) AndAlso (.SelectedItems.Count = 0) Then
                .Items.Item(0).Selected = True
            End If
        End With

        SetButtonsEnabled()

        Me.Cursor = Cursors.Default
    End Sub

    '/**
    'アイテムの表示の変更(ListViewItem)
    '@param  	[in]	objListViewItem:	ListViewItem
    '@return	なし
    'コメント	アイテムの表示の変更(ListViewItem)
    'DispListViewItem*/
    ''' <summary>
    ''' アイテムの表示の変更(ListViewItem)
    ''' </summary>
    ''' <param name="objListViewItem">ListViewItem</param>
    ''' <remarks></remarks>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        ' Rewrites an existing row in place. It must walk the visible columns in the same order as
        ' DispListView, or texts land in the wrong sub-items.
        Dim intSubItemIndex As Integer

        '該当のオブジェクトを取得
        Dim objContentSetting As CContentSetting = Me.GetObject(GetObjectIndex(objListViewItem))

        '項目表示
        With objListViewItem
            .ImageIndex = GetImageIndex(objContentSetting)

            With .SubItems
                intSubItemIndex = 0
                '状態
                .Item(intSubItemIndex).Text = GetItemData(objContentSetting, 0)

                '１列目は状態なので無視する
                For intColumnCount As Integer = 1 To m_ParameterInfo.ContentListColumn.Count - 1
                    ' Hidden columns have no sub-item, so the index advances only for visible
                    ' ones, as in DispListView.
                    If m_ParameterInfo.ContentListColumn.Item(intColumnCount).ColumnVisible Then
                        intSubItemIndex += 1
                        .Item(intSubItemIndex).Text = GetItemData(objContentSetting, m_ParameterInfo.ContentListColumn.Item(intColumnCount).ItemNo)
                    End If
                Next

            End With
        End With

    End Sub

    '/**
    'オブジェクトの取得(CContentSetting)
    '@param  	[in]{int}	intObjectIndex:	CContentSettingのインデックス
    '@return	CContentSetting				CContentSetting
    'コメント	オブジェクトの取得(CContentSetting)
    'GetObject*/
    ''' <summary>
    ''' オブジェクトの取得(CContentSetting)
    ''' </summary>
    ''' <param name="intObjectIndex">CContentSettingのインデックス</param>
    ''' <value></value>
    ''' <returns>CContentSetting</returns>
    ''' <remarks></remarks>
    Private Property [GetObject](ByVal intObjectIndex As Integer) As CContentSetting
        Get
            ' Indexes the working settings list directly. An index outside the list raises an
            ' exception.
            Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intObjectIndex)
        End Get
        Set(ByVal Value As CContentSetting)
            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intObjectIndex) = Value
        End Set
    End Property

    '/**
    'ObjectIndex
    '@param  	[in]{System.Windows.Forms.ListViewItem}	intListViewItem:	指定のListViewアイテム
    '@return	Integer									indexを返す
    'コメント	指定のListViewアイテムの格納インデックスを返す
    'GetObjectIndex*/
    ''' <summary>
    ''' ObjectIndex
    ''' </summary>
    ''' <param name="intListViewItem">指定のListViewアイテム</param>
    ''' <returns>indexを返す</returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Returns the list index stored by DispListView, not the row's position in the ListView.
        Return CInt(intListViewItem.Tag)
    End Function


    '/**
    'オブジェクトの取得(CContentSetting)
    '@param  	[in]{int}			intSelectedIndex:	ListView一覧の選択された行
    '@return	CContentSetting		CContentSetting
    'コメント	オブジェクトの取得(CContentSetting)
    'SelectedObject*/
    ''' <summary>
    ''' オブジェクトの取得(CContentSetting)
    ''' </summary>
    ''' <param name="intSelectedIndex">ListView一覧の選択された行</param>
    ''' <returns>CContentSetting</returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CContentSetting
        '選択された格納インデックスの取得
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        ' A -1 from SelectedObjectIndex means nothing is selected. Callers then get Nothing
        ' instead of an entry.
        If intObjectIndex < 0 Then
            Return Nothing
        End If

        'ContentSettingデータの取得
        Return GetObject(intObjectIndex)

    End Function

    '/**
    'オブジェクトの選択行から取得(CContentSetting)
    '@param  	[in]{int}	intSelectedIndex:	ListView一覧の選択された行
    '@return	Integer		ObjectIndexを返す
    'コメント	オブジェクトの選択行から取得(CContentSetting)
    'SelectedObjectIndex*/
    ''' <summary>
    ''' オブジェクトの選択行から取得(CContentSetting)
    ''' </summary>
    ''' <param name="intSelectedIndex">ListView一覧の選択された行</param>
    ''' <returns>ObjectIndexを返す</returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        '選択データがなければ戻る
        If (lstTitle.SelectedItems.Count = 0) Then
            Return -1
        End If

        ' intSelectedIndex is a position within the current selection, not a row number. 0 is the
        ' first selected row.
        Return GetObjectIndex(lstTitle.SelectedItems.Item(intSelectedIndex))

    End Function

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>
    ''' The list is filled only once the form loads. The default number at that moment is kept for
    ''' later comparison.
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '一覧性の表示
        DispListView()
        '開いた時のデフォルトNo.
        myOriginalDefaultContentNo = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo
    End Sub

    ''' <summary>
    ''' Sets edit, delete and default each from the selection. One selected row enables edit; the
    ''' default button is on only if that row is not already the default and exists; delete needs
    ''' the row to exist. With several rows, only delete can be on, and only if some selected row is
    ''' an entry.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Select Case lstTitle.SelectedItems.Count
            '範囲選択がない場合　ボタンをOFF
            Case 0
                '編集ボタン
                SetEnabledEditButton(False)
                '消去ボタン
                SetEnabledDeleteButton(False)
                'デフォルト設定ボタン
                SetEnabledDefaultSettingButton(False)
                '一つのみ選択されている場合
            Case 1
                ' With exactly one row selected, SelectedObject(0) always finds an object here.
                Dim objSelectContentSetting As CContentSetting = SelectedObject(0)
                '編集ボタン
                SetEnabledEditButton(True)
                'デフォルト設定ボタン
                SetEnabledDefaultSettingButton(Not objSelectContentSetting.IsDefault(myDefaultContentNo))
                '削除
                If objSelectContentSetting.IsExist Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                    SetEnabledDefaultSettingButton(False)
                End If
                '複数選択時
            Case Else
                ' Edit and default work on one row only, so they are off for multi-select.
                SetEnabledEditButton(False)
                SetEnabledDefaultSettingButton(False)
                SetEnabledDeleteButton(Me.isEnableDeleteButton())
        End Select
    End Sub


    ''' <summary>
    ''' Each Enable helper keeps the toolbar button, the context menu item and the parent view's
    ''' Edit menu item in the same state.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        btnDelete_Acs.Enabled = bEnabled
        ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        btnDefaultSetting_Acs.Enabled = bEnabled
        ctmDefaultSetting.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' A double-click acts like the Edit button. Button state is reset afterwards because the
    ''' dialog may have changed the row.
    ''' </summary>
    Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Context menu items forward to the buttons through PerformClick, so each action's logic lives
    ''' only in the button handler.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmDefaultSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        btnDefaultSetting_Acs.PerformClick()
    End Sub


    ''' <summary>
    ''' 選択された一覧の項目を消去します
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        '本文消去しますか?
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> DialogResult.Yes Then
            ' The user declined, so nothing changes.
            Exit Sub
        End If

        ' Each selected row is processed through its Tag. Rows keep their selection, so
        ' SelectedItems(i) still refers to the same row when it is redrawn below.
        For i As Integer = 0 To lstTitle.SelectedItems.Count - 1
            Dim objItem As CContentSetting = SelectedObject(i)

            '状態を削除に変更
            Select Case objItem.EditFlag
                ' A row already on the device becomes Deleted, so the deletion can be sent.
                Case EEditFlag.Modified, EEditFlag.Registered
                    objItem.EditFlag = EEditFlag.Deleted
                ' A row only added in this session goes back to NotRegistered, since there is
                ' nothing on the device to remove.
                Case EEditFlag.Appended
                    objItem.EditFlag = EEditFlag.NotRegistered
                ' A row in an error state also goes back to NotRegistered. Any other flag is left
                ' as it is.
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    objItem.EditFlag = EEditFlag.NotRegistered
            End Select

            'デフォルトを無効に
            objItem.SetDefault(False)

            '一覧の表示
            DispListViewItem(lstTitle.SelectedItems.Item(i))
        Next

        'ボタンの状態設定
        SetButtonsEnabled()
        ' The focus returns to the list so the keyboard can continue.
        lstTitle.Focus()

        '属性ツリーの表示
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub


    ''' <summary>
    ''' デフォルトの本文を設定します
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        '選択されていた行
        Dim intTempSelectIndex As Integer = lstTitle.SelectedIndices.Item(0)

        '当該選択を保存
        With m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ScanDefault.SendDetailMode.Email
            ' Reads the number from the selected body ("03" gives 3, stored as "3"). This button
            ' is enabled only for rows that are not the default.
            .ContentNo = CInt(Me.SelectedObject(0).ContentNo).ToString()
        End With
        '一覧表示の更新	
        DispListView()

        'デフォルト宛先を選択
        '選択されリセットされる
        lstTitle.SelectedItems.Clear()
        ' The rebuild clears the selection and reselects row 0. The old row position is restored
        ' here, which holds because row order matches ContentSettingList.
        lstTitle.Items.Item(intTempSelectIndex).Selected = True

        ' Redraws every row from its data so the "*" marker and icons match the new default.
        setListViewItemStatus()
        'ボタンの状態設定
        SetButtonsEnabled()
        lstTitle.Focus()

        '属性ツリーの表示
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

    ''' <summary>
    ''' Shows each row's state (its edit status, number and icon) from the data.
    ''' </summary>
    Private Sub setListViewItemStatus()
        ' Uses the same per-row redraw as the edit and delete handlers.
        For Each objListViewItem As ListViewItem In lstTitle.Items
            DispListViewItem(objListViewItem)
        Next
    End Sub

    ''' <summary>
    ''' intIndex のものを取得します
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CContentSetting
        ' Reads from DeviceDataB02, which the edit handler treats as the baseline for deciding
        ' whether an entry changed.
        Return m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(intIndex)
    End Function


    ''' <summary>
    ''' 選択された本文編集を行います
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' The dialog receives copies of both the working and the baseline scan settings. Nothing
        ' in the working data changes unless OK is returned and the code below copies the result
        ' back.
        Dim objFrm As New FContentEdit(m_ParameterInfo, m_DeviceInfo, DefDevicePermanentSetting_Scan.ContentInfoList.ContentInfo.Content)
        Dim intIndex As Integer = SelectedObjectIndex(0)

        'インデックスの選択
        objFrm.EditIndex = intIndex
        ' EditIndex comes from the row's Tag, so it indexes the same entry in both copies.
        objFrm.EditScan = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy
        objFrm.OriginalScan = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy

        ' Cancel leaves the data untouched, but buttons, focus and the tree are still refreshed
        ' below.
        If objFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'カレントオブジェクトの変更
            Dim objContentSetting As CContentSetting = Me.GetObject(intIndex)
            ' The baseline flag is the starting point for the new flag.
            Dim editFlag As EEditFlag = GetOriginalInfo(intIndex).EditFlag

            '本文が変わっていない時、元に戻す
            If objFrm.EditScan.ContentSettingList(intIndex).Content.Equals(GetOriginalInfo(intIndex).Content) Then
                ' The text matches the baseline, so the entry gets the baseline flag back instead
                ' of counting as changed.
                objContentSetting.EditFlag = editFlag
            Else
                ' A changed text turns Registered into Modified and NotRegistered into Appended.
                ' Any other baseline flag is left unchanged.
                Select Case editFlag
                    Case EEditFlag.Registered
                        objContentSetting.EditFlag = EEditFlag.Modified
                    Case EEditFlag.NotRegistered
                        objContentSetting.EditFlag = EEditFlag.Appended
                End Select
            End If
            ' The edited text is copied back and the entry is marked present, which gives it the
            ' registered icon and lets delete be enabled.
            objContentSetting.Content = objFrm.EditScan.ContentSettingList(intIndex).Content
            objContentSetting.IsEntry = True

            '一覧の表示
            DispListViewItem(lstTitle.SelectedItems.Item(0))
        End If
        ' Runs on both OK and Cancel. The dialog is disposed because ShowDialog does not dispose
        ' it.
        SetButtonsEnabled()
        objFrm.Dispose()

        lstTitle.Focus()

        '属性ツリーの表示
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' 削除が有効な状態であればTrue 無効ならFalseを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isEnableDeleteButton() As Boolean
        ' Here the lookup uses the ListView row position (Index), not the Tag.
        For i As Integer = 0 To lstTitle.SelectedItems.Count - 1

            '一つでも無ければ降り直す
            If Me.GetObject(lstTitle.SelectedItems.Item(i).Index).IsEntry Then
                ' Delete is enabled as soon as one selected row is an entry. If none is, the loop
                ' ends and the function returns False, the Boolean default.
                Return True
            End If
        Next
    End Function

End Class
End Namespace
