' Shows a device's scan prefix/suffix entries in a list view and lets the user edit, delete and
' pick a default entry. Each row's data index is stored in the item's Tag. Every read and write
' goes through indexed properties over the device's current PrefixSettingList and
' SuffixSettingList, which are compared with the DeviceDataB02 copy as a baseline. The default
' entry is kept as a "NoN" string on the device and cached in a field, and every change to it
' redraws the list so the "*" marker moves. After each change, button state is refreshed and
' UpdateTree is called with the device.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.PrefixSuffix
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine


Namespace GUI.MdiChild.AddressSetting
Public Class MfpPrefixSuffixSetting

#Region "定数の定義"

	''' <summary>
	''' Row images chosen by GetImageIndex from the state image list handed to SetListViewStyle:
	''' registered, deleted, and empty.
	''' </summary>
	Private Const IMAGE_INDEX_REGISTED As Integer = 0
	Private Const IMAGE_INDEX_DELETE As Integer = 1
	Private Const IMAGE_INDEX_NO_ENTRY As Integer = 2

#End Region

#Region "宣言"

    ''' <summary>
    ''' Cached copy of the device's default number string ("None" or "No1" to "No8").
    ''' ConvertPrefSufSettNoToInt reads this field rather than the device, so each place that
    ''' changes the device default also writes this field.
    ''' </summary>
    Private myDefaultPrefixSuffixDefaultNo As String
    ''' <summary>
    ''' Device default number as it stood when the form loaded.
    ''' </summary>
    Private myOriginalDefaultPrefixSuffixDefaultNo As String
    Private myMessageBox As CMessageBox

#End Region

#Region "コンストラクタ/解放処理"

	''' <summary>
	''' The base constructor runs first so that m_ParameterInfo and m_DeviceInfo are set before
	''' myInit reads them. myInit must follow InitializeComponent because it uses the designer's
	''' controls.
	''' </summary>
	Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
		MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

		'この呼び出しはデザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化を追加します。
		myInit()
	End Sub

#End Region

#Region "イベント処理"

	Private Sub myInit()

		' The message box is built with the title from the parameter info; the delete confirmation
		' uses it.
		Me.myMessageBox = New CMessageBox(Me.m_ParameterInfo.MessageBoxTitle)

		'コントロールのｽﾀｲﾙｻｲｽﾞの設定
		CFormUtility.SetControlStyle(Me, ToolTip1)

		'リソースの適用(ｺﾝﾃｷｽﾄﾒﾆｭｰ等にも適用する)
		CFormUtility.SetResourceContext(Me, EditContextMenu)

		' Columns are set up before any rows are added; DispListView runs later, from the Load
		' handler.
		Me.InitListView()

		' The mouse and key handlers only refresh button state, so selection changes made with
		' either input update the buttons. A double click runs the edit button.
		AddHandler Me.lstData.MouseUp, AddressOf Me.lstData_MouseUp
		AddHandler Me.lstData.KeyUp, AddressOf Me.lstData_KeyUp
		AddHandler Me.lstData.DoubleClick, AddressOf Me.lstData_DoubleClick


	End Sub

	Private Sub InitListView()

		'------------------
		' ListView設定
		'------------------
		CFormUtility.SetListViewStyle(lstData, EditContextMenu, imgState, True)
		' Columns come from PrefixSuffixListColumn, the same list that DispListView and
		' DispListViewItem walk to fill sub-items.
		CPrefixSuffix.ResetListColumns(Me.m_ParameterInfo.PrefixSuffixListColumn, lstData)

	End Sub

#End Region

#Region "プロパティ"

	'-----------------------------------
	' 行数プロパティ
	'-----------------------------------
	Public ReadOnly Property DataCount() As Integer
		Get
			' Returns the highest index, not the count: 8 entries give 7, so DispListView's
			' inclusive loop 0 To DataCount covers every entry. An empty list gives -1, and the
			' loop then adds no rows.
			Return m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
		End Get
	End Property

	''' <summary>
	''' Merges the prefix and suffix flags into one row state. Both NotRegistered gives
	''' NotRegistered, Registered paired with NotRegistered gives Registered, and otherwise the prefix
	''' flag decides. The setter writes
	''' both lists so they stay in step.
	''' </summary>
	Private Property EditFlagData(ByVal intIndex As Integer) As EEditFlag
		Get
			' Both lists are read at the same index, so this assumes the prefix and suffix lists
			' line up entry for entry.
			Dim prefixEditFlagData As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag
			Dim suffixEditFlagData As EEditFlag = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag

			If prefixEditFlagData = EEditFlag.NotRegistered And suffixEditFlagData = EEditFlag.NotRegistered Then
				Return EEditFlag.NotRegistered
			ElseIf prefixEditFlagData = EEditFlag.Registered And suffixEditFlagData = EEditFlag.NotRegistered Then

				Return EEditFlag.Registered
			ElseIf prefixEditFlagData = EEditFlag.NotRegistered And suffixEditFlagData = EEditFlag.Registered Then
				Return EEditFlag.Registered
			Else
				Return prefixEditFlagData
			End If

		End Get
		Set(ByVal Value As EEditFlag)
			m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).EditFlag = Value
			m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).EditFlag = Value
		End Set
	End Property

	''' <summary>
	''' Baseline state read from DeviceDataB02. Only NotRegistered or Registered can come back from here.
	''' </summary>
	Private ReadOnly Property OriginalEditFlagData(ByVal intIndex As Integer) As EEditFlag
		Get
			' Reads the baseline copy. The edit handler uses it to decide whether an edited row
			' returns to its baseline flag or becomes Modified or Appended.
			With Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
				If .PrefixSettingList(intIndex).EditFlag = EEditFlag.NotRegistered And .SuffixSettingList(intIndex).EditFlag = EEditFlag.NotRegistered Then
					Return EEditFlag.NotRegistered
				Else
					Return EEditFlag.Registered
				End If
			End With
		End Get
	End Property

	Private Property PrefixData(ByVal intIndex As Integer) As String
		Get
			' Reads and writes the current device data directly; there is no separate edit buffer
			' for the list.
			Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
		End Get
		Set(ByVal Value As String)
			Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix = Value
		End Set
	End Property

	Private Property SuffixData(ByVal intIndex As Integer) As String
		Get
			Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
		End Get
		Set(ByVal Value As String)
			Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix = Value
		End Set
	End Property

	Private ReadOnly Property OriginalPrefixData(ByVal intIndex As Integer) As String
		Get
			' Baseline text used only for comparison; nothing here writes to DeviceDataB02.
			Return Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intIndex).Prefix
		End Get
	End Property

	Private ReadOnly Property OriginalSuffixData(ByVal intIndex As Integer) As String
		Get
			Return Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intIndex).Suffix
		End Get
	End Property

	Private Function OriginalDataEqualsCurretnData(ByVal intIndex As Integer) As Boolean
		' True only when both the prefix and the suffix text match the baseline, compared with
		' String.Equals.
		If Me.SuffixData(intIndex).Equals(Me.OriginalSuffixData(intIndex)) AndAlso Me.PrefixData(intIndex).Equals(Me.OriginalPrefixData(intIndex)) Then
			Return True
		Else
			Return False
		End If

	End Function

	Private Function haveData(ByVal intIndex As Integer) As Boolean
		If Me.SuffixData(intIndex).Equals(String.Empty) Or Me.SuffixData(intIndex).Equals("") AndAlso _
		   Me.PrefixData(intIndex).Equals(String.Empty) Or Me.PrefixData(intIndex).Equals("") Then
			Return False
		Else
			Return True
		End If

	End Function

#End Region

#Region "メソッド"

	''' <summary>
	''' intItemNo is the ItemNo of a column, not its position. 0 is the status text, 1 the entry
	''' number, 2 the prefix and 3 the suffix. Any other number gives an empty cell.
	''' </summary>
	Private Function GetItemData(ByVal intIndex As Integer, ByVal intItemNo As Integer) As String

		Select Case intItemNo
			Case 0

				' The status text is looked up from the merged flag, so it reflects both the
				' prefix flag and the suffix flag.
				Return Me.m_ParameterInfo.GetStatusMessage(Me.EditFlagData(intIndex))

			Case 1
				' Numbers are 1-based and padded to two digits: index 2 gives "03".
				Dim no As String = (intIndex + 1).ToString.PadLeft(2, "0")
				' With default "No3", ConvertPrefSufSettNoToInt returns 2, so row index 2 shows
				' "03*" when its flag is Registered, Appended or Modified. In any other state it
				' shows "03 ", the same as a row that is not the default.
				If Me.ConvertPrefSufSettNoToInt() = intIndex Then
					If EditFlagData(intIndex).Equals(EEditFlag.Registered) _
							Or EditFlagData(intIndex).Equals(EEditFlag.Appended) _
							Or EditFlagData(intIndex).Equals(EEditFlag.Modified) Then
						Return no & "*"
					End If
				End If
				Return no & Space(1)

			Case 2
				Return Me.PrefixData(intIndex)

			Case 3
				Return Me.SuffixData(intIndex)

			Case Else
				Return ""
		End Select

	End Function

	Private Function GetImageIndex(ByVal intIndex As Integer) As Integer
		' Starts from the empty image; only Deleted and the states not listed get a different one.
		' For example, Modified shows the registered image.
		Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

		Select Case Me.EditFlagData(intIndex)
			Case EEditFlag.NotRegistered
				intImageIndex = IMAGE_INDEX_NO_ENTRY
			Case EEditFlag.Deleted
				intImageIndex = IMAGE_INDEX_DELETE
			' AddEdited shows the same image as NotRegistered; Deleted gets its own image and every
			' other state the registered image.
			Case EEditFlag.AddEdited
				intImageIndex = IMAGE_INDEX_NO_ENTRY
			Case Else
				intImageIndex = IMAGE_INDEX_REGISTED

		End Select

		Return intImageIndex

	End Function

	'================================================
	' ListViewに内容を設定
	'================================================
	Public Sub DispListView()

		Dim intIndex As Integer
		Dim itmX As ListViewItem
		Dim intC As Integer
		Dim intMax As Integer
		' The wait cursor is shown while every row is rebuilt.
		Me.Cursor = Cursors.WaitCursor

		With lstData
			.BeginUpdate()
			.Items.Clear()
			' Removing the sorter keeps items in data order, so item position equals Tag.
			' SetButtonsEnabled and the default handlers rely on this when they compare
			' SelectedIndices with the default index.
			.ListViewItemSorter = Nothing
			intMax = Me.DataCount
			For intIndex = 0 To intMax
				' Column 0 always holds the status text and the row image. Only the visible
				' columns after it get sub-items, so a sub-item's position can differ from its
				' column's ItemNo.
				itmX = .Items.Add(GetItemData(intIndex, 0), GetImageIndex(intIndex))
				With itmX
					For intC = 1 To Me.m_ParameterInfo.PrefixSuffixListColumn.Count - 1
						If Me.m_ParameterInfo.PrefixSuffixListColumn(intC).ColumnVisible = True Then
							.SubItems.Add(GetItemData(intIndex, Me.m_ParameterInfo.PrefixSuffixListColumn(intC).ItemNo))
						End If
					Next
					' The Tag keeps the data index, which the edit, delete and redraw code use to
					' reach the underlying entry.
					.Tag = intIndex
				End With
			Next
			.EndUpdate()
			' Items.Clear drops the selection, so after a rebuild row 0 is normally selected. The
			' default handlers capture the selected index before calling this method and select
			' that row again afterwards.
			If .Items.Count > 0 Then
				If .SelectedItems.Count = 0 Then
					.Items(0).Selected = True
				End If
			End If
		End With
		Me.SetButtonsEnabled()
		Me.Cursor = Cursors.Default

	End Sub

	Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
		Dim intIndex As Integer
		Dim iCol As Integer
		Dim intSub As Integer

		' Reuses the Tag set by DispListView to find which entry this row shows.
		intIndex = objListViewItem.Tag

		' ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ
		objListViewItem.ImageIndex = GetImageIndex(intIndex)

		With objListViewItem.SubItems
			intSub = 0
			.Item(intSub).Text = GetItemData(intIndex, 0)
			' Walks the visible columns in the same order as DispListView, so sub-item numbers
			' line up with the cells that were created there.
			For iCol = 1 To Me.m_ParameterInfo.PrefixSuffixListColumn.Count - 1
				If Me.m_ParameterInfo.PrefixSuffixListColumn(iCol).ColumnVisible = True Then
					intSub += 1
					.Item(intSub).Text = GetItemData(intIndex, Me.m_ParameterInfo.PrefixSuffixListColumn(iCol).ItemNo)
				End If
			Next
		End With

	End Sub

	Private Sub MfpTitleSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

	End Sub

	'================================================
	'フォームロード時、データを持つ設定情報の表示
	'================================================
	Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' The cache is filled before the first DispListView, because the "*" marker and the
		' default buttons read it.
		Me.myDefaultPrefixSuffixDefaultNo = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo
		Me.DispListView()
		Me.myOriginalDefaultPrefixSuffixDefaultNo = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo
	End Sub

	'================================================
	' ボタンのenabled設定
	'================================================
	Public Sub SetButtonsEnabled()
		Dim intSelectedIndex As Integer

		' No selection disables every action. A single selection enables edit plus the actions its
		' state allows. A multiple selection disables edit and the default buttons, and enables
		' delete only when isEnableDeleteButton finds a selected row that can be deleted.
		Select Case lstData.SelectedItems.Count
			Case 0
				' 選択項目無し
				Me.SetEnabledEditButton(False)
				Me.SetEnabledDeleteButton(False)
				Me.SetEnabledDefaultButton(False)
				Me.SetEnabledRemoveDefaultButton(False)

			Case 1
				' 選択項目有り
				Me.SetEnabledEditButton(True)

				' The state is read through the Tag, but the default comparison below uses the
				' item position; the two agree because rows are kept in data order.
				intSelectedIndex = lstData.SelectedItems(0).Tag

				Select Case Me.EditFlagData(intSelectedIndex)

					Case EEditFlag.Deleted, EEditFlag.NotRegistered

						' 消去済み or No Entry の場合
						Me.SetEnabledDeleteButton(False)
						Me.SetEnabledDefaultButton(False)
						SetEnabledRemoveDefaultButton(False)

					Case Else
						Me.SetEnabledDeleteButton(True)
						' Set-default and remove-default are exclusive: a row that is already the
						' default offers only remove-default, and any other live row offers only
						' set-default.
						If lstData.SelectedIndices(0) = Me.ConvertPrefSufSettNoToInt() Then
							SetEnabledRemoveDefaultButton(True)
							SetEnabledDefaultButton(False)
						Else
							SetEnabledRemoveDefaultButton(False)
							SetEnabledDefaultButton(True)
						End If
				End Select

			Case Else
				'複数選択
				Me.SetEnabledEditButton(False)
				Me.SetEnabledDeleteButton(isEnableDeleteButton())
				Me.SetEnabledDefaultButton(False)
				Me.SetEnabledRemoveDefaultButton(False)
		End Select

	End Sub

	''' <summary>
	''' Keeps the edit button, the context menu item and the main window's menu item in the same
	''' state.
	''' </summary>
	Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
		Me.btnEdit_AcsD.Enabled = blnEnabled
		Me.ctmEdit.Enabled = blnEnabled
		Me.m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
	End Sub

	''' <summary>
	''' The set-default and remove-default pairs only touch this form's own button and context menu
	''' item.
	''' </summary>
	Private Sub SetEnabledDefaultButton(ByVal blnEnabled As Boolean)
		Me.btnDefaultSetting_Acs.Enabled = blnEnabled
		Me.ctmDefaultSetting.Enabled = blnEnabled
	End Sub

	Private Sub SetEnabledRemoveDefaultButton(ByVal blnEnabled As Boolean)
		Me.btnRemoveDefaultSetting_Acs.Enabled = blnEnabled
		Me.ctmRemoveDefaultSetting.Enabled = blnEnabled
	End Sub

	Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
		Me.btnDelete_Acs.Enabled = bEnabled
		Me.ctmDelete.Enabled = bEnabled
		Me.m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled

	End Sub

	''' <summary>
	''' Runs the edit button's handler and then refreshes the buttons for the state that follows the
	''' edit.
	''' </summary>
	Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.btnEdit_AcsD.PerformClick()
		Me.SetButtonsEnabled()
	End Sub

	Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		Me.SetButtonsEnabled()
	End Sub

	Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		Me.SetButtonsEnabled()
	End Sub

	''' <summary>
	''' Each context menu item clicks its button, so the action logic lives only in the button
	''' handlers.
	''' </summary>
	Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
		Me.btnEdit_AcsD.PerformClick()
	End Sub

	Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
		Me.btnDelete_Acs.PerformClick()
	End Sub

	Private Sub ctmRemoveDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmRemoveDefaultSetting.Click
		Me.btnRemoveDefaultSetting_Acs.PerformClick()
	End Sub

	Private Sub ctmDefaultSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
		Me.btnDefaultSetting_Acs.PerformClick()
	End Sub

	Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

		' Modified and Registered become Deleted; Appended, AddEdited and NewDelete become
		' NotRegistered; Deleted and NotRegistered keep their flag. The text is cleared in every case.
		If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then
			Dim intTagIndex As Integer
			Dim intListViewSelectedIndex As Integer

			' Each selected row is handled by itself. The confirmation is asked once for the whole
			' selection.
			For intListViewSelectedIndex = 0 To lstData.SelectedItems.Count - 1
				intTagIndex = lstData.SelectedItems(intListViewSelectedIndex).Tag

				Select Case EditFlagData(intTagIndex)
					Case EEditFlag.Modified, EEditFlag.Registered
						EditFlagData(intTagIndex) = EEditFlag.Deleted
					Case EEditFlag.Appended
						EditFlagData(intTagIndex) = EEditFlag.NotRegistered
					Case EEditFlag.AddEdited, EEditFlag.NewDelete
						EditFlagData(intTagIndex) = EEditFlag.NotRegistered
				End Select
				PrefixData(intTagIndex) = ""
				SuffixData(intTagIndex) = ""

				'デフォルトのNo削除
				If intTagIndex = Me.ConvertPrefSufSettNoToInt() Then
					Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo = ConvertIntToPrefSufSettNo(-1)
					' The default is cleared only when the deleted entry was the default. The cache
					' is cleared along with the device value so the "*" goes away.
					Me.myDefaultPrefixSuffixDefaultNo = ConvertIntToPrefSufSettNo(-1)
				End If

				' Only the affected row is redrawn, not the whole list.
				DispListViewItem(lstData.SelectedItems(intListViewSelectedIndex))
			Next intListViewSelectedIndex
			Me.SetButtonsEnabled()
			lstData.Focus()
			' Called once after all the selected rows are processed.
			Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)
		End If

	End Sub

	Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

		' The dialog gets copies of both the current and the baseline scan settings, so a cancel
		' leaves the device data as it was.
		Dim fSingleEdit As New FSingleEdit(Me.m_ParameterInfo, Me.m_DeviceInfo)
		Dim intEditIndex As Integer
		Dim oldEditFlag As EEditFlag

		' Edit is enabled only when exactly one row is selected, so the first selected item is the
		' one to edit.
		intEditIndex = lstData.SelectedItems(0).Tag
		With fSingleEdit
			.EditIndex = intEditIndex
			.EditScan = Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Copy()
			.OriginalScan = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()

			If .ShowDialog = DialogResult.OK Then
				oldEditFlag = Me.OriginalEditFlagData(intEditIndex)

				' Both entries are compared with the baseline through their own Equals. When both
				' match, the flag goes back to the baseline state, so editing a value back to what
				' it was removes the change mark.
				If (.EditScan.PrefixSettingList(intEditIndex).Equals(Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(intEditIndex))) _
					And (.EditScan.SuffixSettingList(intEditIndex).Equals(Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(intEditIndex))) Then
					Me.EditFlagData(intEditIndex) = oldEditFlag
				Else
					' A Registered baseline becomes Modified and a NotRegistered baseline becomes
					' Appended.
					' The old row flag is ignored, so an entry deleted and then edited ends up
					' Modified.
					Select Case oldEditFlag
						Case EEditFlag.Registered
							Me.EditFlagData(intEditIndex) = EEditFlag.Modified
						Case EEditFlag.NotRegistered
							Me.EditFlagData(intEditIndex) = EEditFlag.Appended
					End Select
				End If
				' The edited text is copied back in every OK case, whether or not the flag
				' changed.
				PrefixData(intEditIndex) = .EditScan.PrefixSettingList(intEditIndex).Prefix
				SuffixData(intEditIndex) = .EditScan.SuffixSettingList(intEditIndex).Suffix
				Me.DispListViewItem(lstData.SelectedItems(0))
			End If

		End With

		Me.SetButtonsEnabled()
		' The dialog is shown modally, so it is disposed only once it has closed and its copies
		' have been read.
		fSingleEdit.Dispose()

		lstData.Focus()

		Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False, False)

	End Sub

	Private Function isEnableDeleteButton() As Boolean
		Dim i As Integer
		Dim listViewIndex As Integer
		For i = 0 To Me.lstData.SelectedItems.Count - 1
			' Uses the item position as the data index, which matches the Tag because rows are
			' kept in data order. Only the prefix entry's flag is checked.
			listViewIndex = Me.lstData.SelectedItems(i).Index
			With Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(listViewIndex)
				If .EditFlag = EEditFlag.Modified _
					Or .EditFlag = EEditFlag.AddEdited _
					Or .EditFlag = EEditFlag.Registered _
					Or .EditFlag = EEditFlag.Appended Then

					Return True
				End If
			End With
		Next
		Return False
	End Function

	Private Sub btnRemoveDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveDefaultSetting_Acs.Click

		Dim intIndex As Integer

		' The index is captured before DispListView, because that rebuild clears the selection and
		' selects row 0.
		intIndex = lstData.SelectedIndices(0)

		' The device and the cache are both set to "None", which ConvertPrefSufSettNoToInt maps to
		' -1, so no row shows "*".
		Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo = ConvertIntToPrefSufSettNo(-1)
		Me.myDefaultPrefixSuffixDefaultNo = ConvertIntToPrefSufSettNo(-1)

		' A full rebuild is followed by a pass over every row.
		Me.DispListView()

		Me.setListViewItemStatus()

		' The selection is cleared first so that, after the rebuild, only the row the user acted
		' on is selected.
		lstData.SelectedItems.Clear()
		lstData.Items(intIndex).Selected = True

		lstData.Focus()

		Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

	End Sub

	Private Sub btnDefaultSetting_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click

		Dim intIndex As Integer

		intIndex = lstData.SelectedIndices(0)

		' The position becomes the stored string: index 4 gives "No5". The cache gets the same
		' value, so the next redraw marks that row.
		Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo = ConvertIntToPrefSufSettNo(lstData.SelectedIndices(0))
		Me.myDefaultPrefixSuffixDefaultNo = ConvertIntToPrefSufSettNo(lstData.SelectedIndices(0))

		Me.DispListView()

		Me.setListViewItemStatus()

		lstData.SelectedItems.Clear()
		lstData.Items(intIndex).Selected = True

		lstData.Focus()

		Me.m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

	End Sub

	''' <summary>
	''' Maps the cached string to a data index: "No1" to "No8" give 0 to 7. "None" and any other
	''' string give -1, which matches no row.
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
		Else
			Return -1
		End If
	End Function

	''' <summary>
	''' The inverse of ConvertPrefSufSettNoToInt for indexes 0 to 7. Any other value, including -1,
	''' gives "None", which is how the handlers clear the default.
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
			Case Else
				Return "None"
		End Select
	End Function

#End Region

	''' <summary>
	''' Draws each row's state again (its edit state and the default mark), after the default
	''' changed.
	''' </summary>
	Private Sub setListViewItemStatus()
		For Each objListViewItem As ListViewItem In Me.lstData.Items
			Me.DispListViewItem(objListViewItem)
		Next
	End Sub

End Class
End Namespace
