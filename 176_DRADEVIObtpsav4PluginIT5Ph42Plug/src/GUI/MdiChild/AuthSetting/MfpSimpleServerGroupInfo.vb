' Shows the simple server group entries of the device's authentication settings in a ListView, one
' row per entry, and lets the user edit one entry in a dialog or mark selected entries as deleted.
' Rows are built from DeviceData, and each row's Tag holds the entry's zero-based list position,
' which GetObjectIndex and GetObject use to map a row back to its entry. Edits are compared
' against the original data kept in DeviceDataB02 to decide the edit flag. After every edit or
' delete, RollbackOrijin runs and then the tree view is updated. SetButtonsEnabled recomputes the
' edit and delete controls after loading and after each mouse, key, double-click, edit or delete
' action.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.AuthServer
Namespace GUI.MdiChild.AuthSetting
Public Class MfpSimpleServerGroupInfo
    Inherits AbstractMfpView

#Region " メンバー変数 "

    ''' <summary>
    ''' Created in myInit with the parameter's message box title and used only for the delete
    ''' confirmation.
    ''' </summary>
    Private myMessageBox As Library.CMessageBox

#End Region

#Region " コンストラクタ "

	Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV613.CDevice, ByVal _ParameterInfo As CParameterInfo)
		' The designer controls such as lstTitle and ToolTip1 must exist before myInit attaches
		' styles and handlers to them, so myInit runs after InitializeComponent.
		MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化を追加します。
		myInit()
	End Sub

#End Region

#Region " 画面初期化 "

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' --------------------------------------------------------------------
    Private Sub myInit()

        'msgBox初期化
        myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

        'コントロール属性設定
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)

        'コンテキストメニューリソース設定
        Library.CFormUtility.SetResourceContext(Me, EditContextMenu)

        'ListViewクリア
        InitListView()

        'ListView操作時イベントセット
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' These handlers are attached here in code rather than with Handles, so they take effect
        ' only once myInit has run.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        ' A double-click goes through the edit button, so it takes the same path and obeys the
        ' same enabled state as pressing Edit.
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

    End Sub

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' ListView初期化
    ''' </summary>
    ''' --------------------------------------------------------------------
    Private Sub InitListView()

        '２）下部エリアリストView
        'ListView初期化
        Library.CFormUtility.SetListViewStyle(Me.lstTitle, EditContextMenu, Me.ctlIconList.Items, True)
        'ListViewカラムの設定
        IT5Ph42Plugin.Utility.CAuthSimpleServerGroupInfo.ResetListColumns(m_ParameterInfo.SimpleServerGroupInfoListColumn, Me.lstTitle)

    End Sub

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' アイテムデータの取得
    ''' </summary>
    ''' <param name="objSimpleServerGroupInfo">オブジェクト</param>
    ''' <param name="intItemNo">項目定数</param>
    ''' <returns>アイテムの文字列(アイテムがない場合はString.Empty)</returns>
    ''' --------------------------------------------------------------------
    Private Function GetItemData(ByVal objSimpleServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo, ByVal intItemNo As Integer) As String
		' Maps a column's item number to display text for one entry, so DispListView and
		' DispListViewItem fill cells the same way.
		Select Case intItemNo
			Case IT5Ph42Plugin.Utility.CAuthSimpleServerGroupInfo.ESimpleServerGroupItem.No_EditStatus
				Return m_ParameterInfo.GetStatusMessage(objSimpleServerGroupInfo.EditFlag)
			Case IT5Ph42Plugin.Utility.CAuthSimpleServerGroupInfo.ESimpleServerGroupItem.No_Index
				' Index is a string that is zero-padded to two characters, with a trailing space
				' added, so "3" becomes "03 " and "12" stays "12 ".
				Return objSimpleServerGroupInfo.Index.PadLeft(2, "0"c) & Space(1)
			Case IT5Ph42Plugin.Utility.CAuthSimpleServerGroupInfo.ESimpleServerGroupItem.No_Name
				Return m_ParameterInfo.GetSimpleServerGroupName(objSimpleServerGroupInfo)
			Case IT5Ph42Plugin.Utility.CAuthSimpleServerGroupInfo.ESimpleServerGroupItem.No_ConnectSetting
				Return m_ParameterInfo.GetSimpleServerGroupConnectSetting(objSimpleServerGroupInfo)
			' An item number that matches no known column produces an empty cell instead of an
			' error.
			Case Else
				Return String.Empty
		End Select
	End Function

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' ListView表示
    ''' </summary>
    ''' --------------------------------------------------------------------
    Private Sub DispListView()

		Cursor = Cursors.WaitCursor

		'リストに一覧表示
		With lstTitle
			.BeginUpdate()
			.Items.Clear()
			' Clearing the sorter keeps rows in the same order as SimpleServerGroupInfoList.
			.ListViewItemSorter = Nothing
			Dim objSimpleServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo

			For Each objSimpleServerGroupInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList

				' The first cell is always the edit status text, and its icon is chosen from
				' EditFlag. The visibility setting of column definition 0 is never checked.
				Dim objLitItem As ListViewItem = .Items.Add(GetItemData(objSimpleServerGroupInfo, IT5Ph42Plugin.Utility.CAuthSimpleServerGroupInfo.ESimpleServerGroupItem.No_EditStatus), Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objSimpleServerGroupInfo.EditFlag))
				' The loop starts at 1 because definition 0 is the item text itself. Hidden
				' columns add no subitem, so the subitems hold only the visible columns, in order.
				For intColumnIndex As Integer = 1 To m_ParameterInfo.SimpleServerGroupInfoListColumn.Count - 1
					If m_ParameterInfo.SimpleServerGroupInfoListColumn(intColumnIndex).ColumnVisible Then
						objLitItem.SubItems.Add(GetItemData(objSimpleServerGroupInfo, m_ParameterInfo.SimpleServerGroupInfoListColumn(intColumnIndex).ItemNo))
					End If
				Next
				' The Tag stores the list position derived from Index, for example Index "03"
				' gives CInt 3 minus 1, which is 2. GetObject reads the list at that position, so
				' Index must match the entry's place in the list.
				objLitItem.Tag = CInt(objSimpleServerGroupInfo.Index) - 1

				objLitItem = Nothing

			Next

			.EndUpdate()

			' Items.Clear leaves nothing selected, so a non-empty list always gets its first row
			' selected. An empty list leaves both buttons disabled.
			If .Items.Count > 0 Then
				If .SelectedItems.Count = 0 Then
					.Items(0).Selected = True
				End If
			End If

		End With

		'ボタン状態変更
		SetButtonsEnabled()

		Cursor = Cursors.Default

	End Sub

	''' --------------------------------------------------------------------
	''' <summary>
	''' 描画
	''' </summary>
	''' <param name="objListViewItem">リストアイテム</param>
	''' --------------------------------------------------------------------
	Public Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
		' Rewrites an existing row in place rather than rebuilding the list. The entry is found
		' through the row's Tag, and its icon is refreshed from the current EditFlag.
		Dim objSimpleServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo = GetObject(GetObjectIndex(objListViewItem))
		objListViewItem.ImageIndex = Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objSimpleServerGroupInfo.EditFlag)

		With objListViewItem.SubItems
			Dim intSubItemIndex As Integer = 0
			.Item(intSubItemIndex).Text = GetItemData(objSimpleServerGroupInfo, IT5Ph42Plugin.Utility.CAuthSimpleServerGroupInfo.ESimpleServerGroupItem.No_EditStatus)
			' intSubItemIndex advances only for visible columns, which matches how DispListView
			' added the subitems.
			For intColumnIndex As Integer = 1 To m_ParameterInfo.SimpleServerGroupInfoListColumn.Count - 1
				If m_ParameterInfo.SimpleServerGroupInfoListColumn(intColumnIndex).ColumnVisible Then
					intSubItemIndex += 1
                    .Item(intSubItemIndex).Text = GetItemData(objSimpleServerGroupInfo, m_ParameterInfo.SimpleServerGroupInfoListColumn(intColumnIndex).ItemNo)
                End If
            Next
        End With
    End Sub

#End Region

#Region " オブジェクト操作 "

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' コレクションオブジェクトアイテムの取得/設定
    ''' </summary>
    ''' <param name="intObjectIndex"></param>
    ''' <value>intObjectIndex</value>
    ''' --------------------------------------------------------------------
    Private Property [GetObject](ByVal intObjectIndex As Integer) As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo
        Get
            ' The index is a zero-based list position as stored in a row's Tag. The setter
            ' replaces the whole entry object at that position.
            Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo)
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intObjectIndex) = Value
        End Set
    End Property

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' インデックス取得
    ''' </summary>
    ''' <param name="intListViewItem">ListViewIndex</param>
    ''' <returns>ObjectIndex</returns>
    ''' --------------------------------------------------------------------
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' The Tag holds the Integer written by DispListView and is returned as is.
        Return intListViewItem.Tag
    End Function

    ''' <summary>
    ''' Returns Nothing when no row is selected. Otherwise it returns the entry behind the given
    ''' selected row.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo
        Dim intSelectedObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intSelectedObjectIndex < 0 Then
            Return Nothing
        Else
            Return [GetObject](intSelectedObjectIndex)
        End If
    End Function

    ''' <summary>
    ''' intSelectedIndex is a position within the selected rows, not within the whole list. The
    ''' function returns -1 when nothing is selected.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstTitle.SelectedItems.Count = 0 Then
            Return -1
        Else
            Return GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
        End If

    End Function

#End Region

#Region " リストビューイベント "

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' The list is filled on Load, which also sets the initial selection and button state.
    ''' </summary>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'リストに一覧表示
        DispListView()

    End Sub

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' ボタン状態制御
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public Sub SetButtonsEnabled()
		' With no selection, both edit and delete are disabled. With one selection, edit is
		' enabled and delete is enabled only if the entry IsExist. With several selections, edit
		' is always disabled.
		Select Case lstTitle.SelectedItems.Count
			Case 0
				SetEnabledEditButton(False)
				SetEnabledDeleteButton(False)
			Case 1
				Dim objSelectedObject As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo = SelectedObject(0)

				SetEnabledEditButton(True)
				If objSelectedObject.IsExist Then
					SetEnabledDeleteButton(True)
				Else
					SetEnabledDeleteButton(False)
				End If
			Case Else
				' Only bolDeleted decides the delete button here. The other two outputs are filled
				' in but not read by this method.
				Dim objDataExist As CParameterInfo.DataExistStatus = Nothing
				Dim bolAllEdited As Boolean = Nothing
				Dim bolDeleted As Boolean = Nothing

				' 選択行のステータスを取得
				GetSelectedRowStatus(objDataExist, bolAllEdited, bolDeleted)

				' For example, with three rows selected and none of them IsExist, bolDeleted is
				' True and delete is disabled. With two existing rows and no IsDeleted row, delete
				' is enabled.
				SetEnabledDeleteButton(Not bolDeleted)
				SetEnabledEditButton(False)
		End Select
	End Sub

	''' --------------------------------------------------------------------
	''' <summary>
	''' リストの選択状態を検査する関数
	''' </summary>
	''' <param name="objDataExist">
	''' データが存在しないのか、
	''' 存在して未セーブ時に削除されているのか、
	''' 存在してセーブ時に削除されているのか、
	''' 存在して削除されていないのか 
	''' </param>
	''' <param name="bolAllEdited">選択項目がすべて編集済みか</param>
	''' <param name="bolDeleted">選択項目がすべて削除されている</param>
	''' <remarks></remarks>
	''' --------------------------------------------------------------------
	Private Sub GetSelectedRowStatus( _
	 ByRef objDataExist As CParameterInfo.DataExistStatus, _
	 ByRef bolAllEdited As Boolean, _
	 ByRef bolDeleted As Boolean)

		' 選択行の数を確認するカウンタ
		Dim lstEditedCounter As Integer = 0
		Dim lstExistCounter As Integer = 0
		Dim lstDeletedCounter As Integer = 0

		' Counts how many selected rows are IsEntry, IsExist and IsDeleted. SelectedObject is
		' called once per selected position.
		For intRowIndex As Integer = 0 To lstTitle.SelectedItems.Count - 1
			Dim objRowDataTempEdited As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo = SelectedObject(intRowIndex)
			Dim bolEdited As Boolean = IIf(objRowDataTempEdited.IsEntry, True, False)
			Dim bolExist As Boolean = IIf(objRowDataTempEdited.IsExist, True, False)
			Dim bolSaveDeleted As Boolean = IIf(objRowDataTempEdited.IsDeleted, True, False)

			If bolEdited = True Then lstEditedCounter += 1
			If bolExist = True Then lstExistCounter += 1
			If bolSaveDeleted = True Then lstDeletedCounter += 1

		Next intRowIndex

		' NoEntryData means none of the selected rows exists, and ExistEntryData means at least
		' one does.
		If lstExistCounter = 0 Then
			objDataExist = CParameterInfo.DataExistStatus.NoEntryData
		Else
			objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
		End If

		' bolAllEdited is True only when every selected row IsEntry.
		If lstEditedCounter = lstTitle.SelectedItems.Count Then
			bolAllEdited = True
		Else
			bolAllEdited = False
		End If

		' bolDeleted is True when no selected row exists, or when at least one selected row is
		' IsDeleted, whether or not that row itself exists. For example, one existing row plus one
		' IsDeleted row gives True.
		If lstExistCounter > 0 Then
			If lstDeletedCounter > 0 Then
				bolDeleted = True
			Else
				bolDeleted = False
			End If
		Else
			bolDeleted = True
		End If

	End Sub

	''' <summary>
	''' Keeps the edit button, the context menu item and the main window's Modify menu item in the
	''' same enabled state.
	''' </summary>
	Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
		Me.btnEdit_Acs.Enabled = blnEnabled
		Me.ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

	''' <summary>
	''' Keeps the delete button, the context menu item and the main window's Remove menu item in the
	''' same enabled state.
	''' </summary>
	Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub

	''' <summary>
	''' PerformClick raises Click only when the button is enabled, so a double-click with no
	''' selection or several selections does nothing. Buttons are then recomputed.
	''' </summary>
	Private Sub lstTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.btnEdit_Acs.PerformClick()
		SetButtonsEnabled()
	End Sub

	''' <summary>
	''' Keyboard selection changes do not raise MouseUp, so button state is recomputed here as well.
	''' </summary>
	Private Sub lstTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		SetButtonsEnabled()
	End Sub

	Private Sub lstTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		SetButtonsEnabled()
	End Sub

	Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
		' Goes through the button so that its enabled state guards the edit handler, which reads
		' the first selected row.
		Me.btnEdit_Acs.PerformClick()
	End Sub

	Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
		' Goes through the button so that the delete confirmation and the enabled-state guard
		' apply.
		Me.btnDelete_Acs.PerformClick()
	End Sub

	Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

		'削除確認メッセージを表示
		If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

			' Entries are never removed from the list. Each selected entry only changes its flag,
			' is reset, and is redrawn in its own row.
			For intRowIndex As Integer = 0 To lstTitle.SelectedItems.Count - 1
				' After the flag changes, SetDefault resets the entry's properties to new-entry
				' defaults, so a deleted entry shows default values.
				With SelectedObject(intRowIndex)
					Select Case .EditFlag
                        ' Existing entries become Deleted. New entries become NotRegistered.
                        ' Any other flag is left unchanged.
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                            .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                            .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					End Select

					' プロパティを新規登録時データに設定
					.SetDefault()
				End With

				' リストビュー(各行)にデータを設定
				DispListViewItem(lstTitle.SelectedItems(intRowIndex))
			Next

			'ボタン状態変更
			SetButtonsEnabled()

			' For example, deleting an Appended entry makes it NotRegistered. If every flag now
			' matches the original, RollbackOrijin restores the original contents.
			RollbackOrijin()
			lstTitle.Focus()

			'ツリー表示を更新
			m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
		End If

	End Sub

	''' <summary>
	''' Returns the entry at the same list position in DeviceDataB02, which is the reference that
	''' edits are compared with.
	''' </summary>
	Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo
		Return m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intIndex)
	End Function 'オリジナルデータの読込処理

	Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_Acs.Click

		' The edit button is enabled only when exactly one row is selected, so position 0 is that
		' row.
		Dim intObjectIndex As Integer = SelectedObjectIndex(0)

		Dim objFMFPSimpleServerGroupEdit = New FEditSimpleServerGroup(m_ParameterInfo, m_DeviceInfo)

		With objFMFPSimpleServerGroupEdit
			' The dialog works on a copy, so a cancelled dialog leaves the stored entry unchanged.
			' Only OK writes it back through DialogToObject.
			.EditSimpleServerGroupInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intObjectIndex).Copy()

			If .ShowDialog() = Windows.Forms.DialogResult.OK Then
				' ダイアログデータのコピー
				DialogToObject(.EditSimpleServerGroupInfo, intObjectIndex)

				'イメージリストが正しく反映される為、再表示
				DispListViewItem(lstTitle.SelectedItems(0))
			End If

			'ボタン状態変更
			SetButtonsEnabled()

			' A form shown with ShowDialog is not disposed on close, so it is disposed here after
			' its result has been read.
			.Dispose()
		End With
		objFMFPSimpleServerGroupEdit = Nothing

		' Runs after every dialog, even a cancelled one, followed by a tree refresh so the tree
		' reflects the current flags.
		RollbackOrijin()
		lstTitle.Focus()

		'ツリー表示を更新
		m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

	End Sub

	Private Sub DialogToObject(ByRef objSimpleServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo, ByVal intObjectIndex As Integer)
		' The flag is read from the loaded entry, not the current one, so an entry loaded as
		' Registered becomes Modified however many times it is edited.
		Dim _ENUM_EDIT_FLAG As DataObjectV613.Device.Common.CEnumDefine.EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag
		' Equality with the original entry means the net change is none. For example, a Registered
		' entry edited and then set back stays Registered instead of becoming Modified.
		If objSimpleServerGroupInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
			'編集していない場合は元の状態に戻す
			objSimpleServerGroupInfo.EditFlag = _ENUM_EDIT_FLAG
		Else
            '編集されている場合は_ENUM_EDIT_FLAGを操作する
            Select Case _ENUM_EDIT_FLAG
            ' Only Registered and NotRegistered change here. A changed entry with any other loaded
            ' flag keeps the flag set in the dialog.
            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                objSimpleServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                objSimpleServerGroupInfo.IsEntryInfo = True
            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                objSimpleServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                objSimpleServerGroupInfo.IsEntryInfo = True
            End Select
		End If

		'オブジェクトに戻す
		Me.GetObject(intObjectIndex) = objSimpleServerGroupInfo

	End Sub

	''' --------------------------------------------------------------------
	''' <summary>
	''' 編集内容をoriginalに巻き戻す
	''' </summary>
	''' <returns>True:編集状態がoriginalと異なる(巻き戻しなし)</returns>
	''' <remarks></remarks>
	''' --------------------------------------------------------------------
	Private Function RollbackOrijin() As Boolean

		'編集後に復元されていた場合、元に戻す
		If m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList) = False Then

			' 他の行の状態をチェック
			For intRowIndex As Integer = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Count - 1
				' If any row's EditFlag or IsEntry differs from the original, the function returns
				' True at once and nothing is restored.
				With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
					If .SimpleServerGroupInfoList(intRowIndex).EditFlag.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intRowIndex).EditFlag) = False Then
						Return True
					ElseIf .SimpleServerGroupInfoList(intRowIndex).IsEntry.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intRowIndex).IsEntry) = False Then
						Return True
					End If
				End With
			Next intRowIndex

			' This loop is reached only when every row's flag and IsEntry match the original. It
			' copies back each original entry whose contents still differ, so the working list
			' does not share objects with DeviceDataB02.
			For intRowIndex As Integer = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Count - 1
				With m_DeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
					If .SimpleServerGroupInfoList(intRowIndex).Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intRowIndex)) = True Then
						Continue For
					Else
						.SimpleServerGroupInfoList(intRowIndex) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(intRowIndex).Copy
					End If
				End With
			Next intRowIndex
		End If
		' Returns False when the lists were already equal or when rows were restored.
		Return False
	End Function

	''' --------------------------------------------------------------------
	''' <summary>
	''' 再表示
	''' </summary>
	''' <remarks></remarks>
	''' --------------------------------------------------------------------
	Public Sub Refrash()
	End Sub

#End Region

End Class
End Namespace
