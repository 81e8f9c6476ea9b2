' Shows the device's program keys in a ListView filtered by send mode, and lets the user edit,
' delete, copy and paste them while keeping an edit flag on each key. Each list row's Tag holds
' the key's index in ProgramKeyCollection, and GetObject, SelectedObject and GetObjectIndex turn
' rows back into collection entries. An edit is compared with a baseline from CreateOriginalInfo,
' which reads DeviceDataB02, to choose the key's new flag. After each change GetDataCount
' refreshes myEntryCount and myEmptyCount. SetButtonsEnabled then uses those counts, the selection
' and myProgramKeyCopyCollection to set the form's buttons, the context menu and the main view's
' menu together.
#Region " Imports "

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility

#End Region

Namespace GUI.MdiChild.AddressSetting
	Public Class MfpProgramKeySetting

#Region " フィールド "

		''' <summary>
		''' Filled by the copy button with copies of the selected keys that are entries. It is empty
		''' until a copy is made and is recreated on Load. Its count enables paste and is checked
		''' against the empty rows below the selection.
		''' </summary>
		Private myProgramKeyCopyCollection As DataObjectV401.Device.Address.CProgramKeyCollection
		''' <summary>
		''' Shows every confirmation and error on this page, titled with
		''' m_ParameterInfo.MessageBoxTitle.
		''' </summary>
		Private myMessageBox As Library.CMessageBox

		''' <summary>
		''' Built over clbSendModeFilter. IsView asks it whether a key's send mode is checked, which
		''' decides the rows DispListView adds.
		''' </summary>
		Private myFilter As GUI.Common.CFilter

		''' <summary>
		''' Unit text put after the total in the count label. It is taken from the label's own text
		''' during myInit.
		''' </summary>
		Private myItemUnit As String
		Private mySpltUnit As String
		''' <summary>
		''' Set by Utility.CProgramKey.DataCount in GetDataCount. GetSelectedRowStatus compares the
		''' number of selected existing keys with it to decide LimitOver for copy.
		''' </summary>
		Private myEmptyCount As Integer

		''' <summary>
		''' Also set by DataCount. It is the first number in the count label, and the Find button is
		''' disabled while it is zero.
		''' </summary>
		Private myEntryCount As Integer

		''' <summary>
		''' Send mode names filled by CProgramKey.CreateSendModeList. They seed the filter, and the
		''' last element stands for keys that are not entries in IsView.
		''' </summary>
		Private mySendModeList As String()
#End Region

#Region "コンストラクタ"

		''' <summary>
		''' Passes the device and parameter objects to the base page before InitializeComponent,
		''' then runs myInit, which needs the designer's controls to exist.
		''' </summary>
		Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV401.CDevice, ByVal _ParameterInfo As CParameterInfo)
			MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
			' この呼び出しは、Windows フォーム デザイナで必要です。
			InitializeComponent()
			' InitializeComponent() 呼び出しの後で初期化を追加します。
			myInit()
		End Sub

#End Region

#Region " 初期設定 "
		''' <summary>
		''' Runs once from the constructor. The send mode list must be built before
		''' myFilter.Initialize receives it, and the list view columns are set before any row is
		''' added.
		''' </summary>
		Private Sub myInit()

			myProgramKeyCopyCollection = New DataObjectV401.Device.Address.CProgramKeyCollection
			' Created after the base constructor has set m_ParameterInfo, whose title every
			' message from this page uses.
			myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

			myFilter = New GUI.Common.CFilter(Me.clbSendModeFilter, m_ParameterInfo)

			' コントロールへのデザインパターンの設定
			Call Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)

			' コントロールへのリソース文字列の設定
            Call Library.CFormUtility.SetResourceContext(Me, Me.EditContextMenu)

			' The empty string and m_DeviceInfo are passed through unchanged; the call fills
			' mySendModeList.
			Call CProgramKey.CreateSendModeList(mySendModeList, m_ParameterInfo, "", m_DeviceInfo)

			' Applies the list style and the columns from ProgramKeyListColumn. DispListView and
			' DispListViewItem later rely on that column list to place subitems.
			Call InitListView()

			' フィルター初期化
			Call myFilter.Initialize(mySendModeList, m_ParameterInfo.AbbrType.ProgramKey)

			' リストカウント用単位文字列の作成
			myItemUnit = Space(1) & Me.lblProgramItemCount.Text
			' Gives the label the form "entry / total unit", as built in DispEntryCount.
			mySpltUnit = Space(1) & "/" & Space(1)

			' イベントハンドラ定義
			AddHandler Me.clbSendModeFilter.ItemCheck, AddressOf clbSendModeFilter_ItemCheck
			' The handlers are attached only after the filter has been initialized, so any
			' checking done inside Initialize does not reach clbSendModeFilter_ItemCheck.
			AddHandler Me.lstProgramKey.MouseUp, AddressOf lstProgramKey_MouseUp
			AddHandler Me.lstProgramKey.KeyUp, AddressOf lstProgramKey_KeyUp
			AddHandler Me.lstProgramKey.DoubleClick, AddressOf lstProgramKey_DoubleClick

		End Sub
#End Region

#Region "リストビュー関連(初期設定 / 表示)"

		Private Sub InitListView()
			'リストビューを初期化する
            Call Library.CFormUtility.SetListViewStyle(Me.lstProgramKey, Me.EditContextMenu, Me.ctlIconList.Items, True)

			' リストカラムリセット
			Call CProgramKey.ResetListColumns(m_ParameterInfo.ProgramKeyListColumn, Me.lstProgramKey)

		End Sub

		''' <summary>
		''' An entry is shown when its own send mode is checked in the filter. A key that is not an
		''' entry is judged by the last element of mySendModeList, so all such keys show or hide
		''' together. This relies on mySendModeList having at least one element.
		''' </summary>
		Private Function IsView(ByVal objProgramKey As DataObjectV401.Device.Address.CProgramKey) As Boolean

			Dim bolExistFilter As Boolean

			If objProgramKey.IsEntry Then

				bolExistFilter = myFilter.IsCheckSendMode(objProgramKey.SendConfiguration.AddressInfo.SendMode)

			Else

				bolExistFilter = myFilter.IsCheckSendMode(mySendModeList(UBound(mySendModeList)))

			End If

			If bolExistFilter Then

				Return True

			Else

				Return False

			End If

		End Function

		''' <summary>
		''' Maps a column's ItemNo to the text shown for one key. 0 is the edit status, 1 the
		''' displayed number, 2 the name, 3 the send mode name and 4 the phone or mail address,
		''' resolved against the abbreviation and group collections. Any other number gives an empty
		''' string.
		''' </summary>
		Private Function GetItemData(ByVal objProgramKey As DataObjectV401.Device.Address.CProgramKey, ByVal intItemNo As Integer, ByVal objAbbrCollection As DataObjectV401.Device.Address.CAbbrCollection, ByVal objGroupAbbrCollection As DataObjectV401.Device.Address.CGroupAbbrCollection) As String

			Select Case intItemNo
				Case 0 ' 編集ステータス
					Return m_ParameterInfo.GetStatusMessage(objProgramKey.EditFlag)
				Case 1 ' 番号
					Return objProgramKey.DispKeyNo
				Case 2 ' 名称
					Return objProgramKey.Name
				Case 3 ' 送信方式
					Return m_ParameterInfo.GetSendModeNameProgramKey(objProgramKey.SendConfiguration.AddressInfo.SendMode, objProgramKey.IsEntry)
				Case 4 'Tel/Mailアドレス情報
					Return m_ParameterInfo.GetAddressPhone(objProgramKey.SendConfiguration.AddressInfo, objAbbrCollection, objGroupAbbrCollection)
				Case Else

					Return ""
			End Select

		End Function

		''' <summary>
		''' Rebuilds every row from ProgramKeyCollection, keeping only the keys IsView accepts.
		''' Because filtered keys have no row, list indices do not match collection indices, and
		''' every other method reaches a key through the row's Tag. Rebuilding clears the selection,
		''' so the button state and counts are refreshed afterwards.
		''' </summary>
		Public Sub DispListView()
			Dim lstItem As ListViewItem
			Dim intCnt As Integer
			Dim objProgramKey As DataObjectV401.Device.Address.CProgramKey

			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

			With lstProgramKey

				.BeginUpdate()

				.Items.Clear()
				' With the sorter removed, rows are added in collection order.
				' SearchPasteItemByList and GetSelectedRowStatus scan rows downward in that order.
				.ListViewItemSorter = Nothing

				For Each objProgramKey In m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                    If IsView(objProgramKey) Then
                        ' Column 0, the edit status, becomes the item text. The other visible
                        ' columns become subitems.
                        lstItem = .Items.Add(GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection), UCtlIconListAddress.GetImageIndex(objProgramKey))
                        With lstItem

                            ' Iternateに対応するサブアイテムの追加
                            For intCnt = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
                                ' Hidden columns get no subitem, so subitem positions count only
                                ' visible columns.
                                If m_ParameterInfo.ProgramKeyListColumn(intCnt).ColumnVisible Then
                                    .SubItems.Add(GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(intCnt).ItemNo, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection))
                                End If
                            Next
                            ' オブジェクトへのリンク情報としてのタグデータ設定
                            .Tag = CInt(objProgramKey.KeyNo) - 1

                        End With
                    End If

                Next
                ' Ends the batch update begun above, so the list repaints once after all rows are
                ' added.
                .EndUpdate()

			End With

			' Setボタン関連の操作
			Call SetButtonsEnabled()

			' データ数表示
			Call GetDataCount()

			Me.Cursor = System.Windows.Forms.Cursors.Default

		End Sub

		''' <summary>
		''' Refreshes one existing row in place from the key its Tag points to. It writes into the
		''' subitems DispListView created, so the visible column set must be the same as when the
		''' row was built.
		''' </summary>
		Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
			Dim objProgramKey As DataObjectV401.Device.Address.CProgramKey
			Dim intItemCnt As Integer
			Dim intSubItemCnt As Integer

			objProgramKey = Me.GetObject(Me.GetObjectIndex(objListViewItem))

			With objListViewItem

				' イメージインデックス設定
				.ImageIndex = UCtlIconListAddress.GetImageIndex(objProgramKey)

				With .SubItems

					' Kept apart from the column index because hidden columns have no subitem. For
					' example, with column 1 hidden and column 2 visible, column 2's text goes to
					' subitem 1.
					intSubItemCnt = 0

					' Tagで設定されたデータを元に編集ステータスに関する表示文字列設定
					.Item(intSubItemCnt).Text = Me.GetItemData(objProgramKey, 0, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
					For intItemCnt = 1 To m_ParameterInfo.ProgramKeyListColumn.Count - 1
						If m_ParameterInfo.ProgramKeyListColumn(intItemCnt).ColumnVisible Then
							intSubItemCnt += 1
							.Item(intSubItemCnt).Text = Me.GetItemData(objProgramKey, m_ParameterInfo.ProgramKeyListColumn(intItemCnt).ItemNo, m_DeviceInfo.DeviceData.Address.AbbrCollection, m_DeviceInfo.DeviceData.Address.GroupAbbrCollection)
						End If
					Next

				End With

			End With

			' The parameter is passed ByVal, so clearing it here does not affect the caller's
			' reference.
			objListViewItem = Nothing

		End Sub


		''' <summary>
		''' Rewrites the text and icon of every current row without clearing the list, so the
		''' selection and the filtered row set stay as they are.
		''' </summary>
		Public Sub ReDispListView()
			Dim intCnt As Integer
			Dim objListView As System.Windows.Forms.ListView = lstProgramKey

			If objListView.Items.Count > 0 Then
				For intCnt = 0 To objListView.Items.Count - 1
					Call DispListViewItem(objListView.Items.Item(intCnt))
				Next
			End If

			objListView = Nothing

		End Sub

#End Region

#Region "イベントハンドラ(ページ)"
		Private Sub MfpAbbrSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

		End Sub
		''' <summary>
		''' Recreating the copy collection drops anything held before the page loads. DispListView
		''' then builds the rows and sets the buttons.
		''' </summary>
		Private Sub MfpProgramKeySetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
			myProgramKeyCopyCollection = New DataObjectV401.Device.Address.CProgramKeyCollection
			Call Me.GetDataCount()
			Call Me.DispListView()

		End Sub

#End Region

#Region "ボタン関連"

		''' <summary>
		''' Sets the enabled state of edit, delete, copy, paste and find from the current selection.
		''' It must run after GetDataCount, because myEmptyCount and myEntryCount are read here and
		''' in GetSelectedRowStatus.
		''' </summary>
		Public Sub SetButtonsEnabled()
			Dim bolAllEdited As Boolean
			Dim bolEnableEdit As Boolean
			Dim eDataEmptyAll As CParameterInfo.DataEmptyStatus
			Dim eDataEmptyUnder As CParameterInfo.DataEmptyStatus
			Dim eDataExist As CParameterInfo.DataExistStatus

			With Me.lstProgramKey
				Select Case .SelectedItems.Count
					Case 0

						' 編集・削除・コピー・貼り付け無効
						Call SetEnabledEditButton(False)
						Call SetEnabledDeleteButton(False)
						Call SetEnabledCopyButton(False)
						Call SetEnabledPasteButton(False)

					Case 1
						' GetSelectedRowStatus needs at least one selected row, which is why it is
						' only called in the non-empty cases.
						Call GetSelectedRowStatus(eDataEmptyAll, eDataEmptyUnder, eDataExist, bolAllEdited, bolEnableEdit)

						' This is the same collection object that SelectedObject(0) returns again
						' below.
						Dim objSelectedProgramKey As DataObjectV401.Device.Address.CProgramKey = Me.SelectedObject(0)

						' 単一選択
						' 編集ボタン状態
						If Me.SelectedObject(0).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted Then
							' 削除状態のデータ
							Call SetEnabledEditButton(False)

						Else
							' （通常と同じ状態）
							Call SetEnabledEditButton(bolEnableEdit)

						End If

						If objSelectedProgramKey.IsExist Then
							' 有効データが選択状態のとき
							Call SetEnabledDeleteButton(True)
							' With one row selected, bolAllEdited is true only when that key is an
							' entry. eDataEmptyAll is LimitOver when 1 exceeds myEmptyCount, that
							' is when myEmptyCount is 0.
							Call SetEnabledCopyButton(bolAllEdited And IsEmptyPastedData(eDataEmptyAll))
							Call SetEnabledPasteButton(False)

						Else
							' 無効データが選択状態のとき
							Call SetEnabledDeleteButton(False)
							Call SetEnabledCopyButton(False)
							' An empty key marked Deleted cannot take a paste, even when copied
							' keys exist.
							If Me.SelectedObject(0).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted Then
								Call SetEnabledPasteButton(False)
							Else
								' Paste is enabled only when keys have been copied and there are
								' at least as many empty rows from the selection downward as there
								' are copies.
								Call SetEnabledPasteButton(IsExistCopyData(eDataEmptyUnder))
							End If

						End If

						objSelectedProgramKey = Nothing

					Case Else

						' With several rows, edit needs every key to be an entry with an editable
						' send mode. Delete needs at least one existing key.
						Call GetSelectedRowStatus(eDataEmptyAll, eDataEmptyUnder, eDataExist, bolAllEdited, bolEnableEdit)

						' 複数選択
						' 編集・削除・コピーボタン状態
						Call SetEnabledEditButton(bolAllEdited And bolEnableEdit)        ' 選択データが全て使用状態ならば有効
						Call SetEnabledDeleteButton(IsExistRegistedData(eDataExist))    ' 選択データに１件でも使用状態のデータが存在すれば有効
						Call SetEnabledCopyButton(bolAllEdited And IsEmptyPastedData(eDataEmptyAll)) ' 選択データが全て使用状態ならば有効
						' 貼り付けボタン状態
						' 複数選択時は一律Disableにする
                        Call SetEnabledPasteButton(False)
				End Select
			End With

			' 検索ボタン
			If myEntryCount = 0 Then
				Call SetEnabledFindButton(False)
			Else
				Call SetEnabledFindButton(True)
			End If

		End Sub
		''' <summary>
		''' Any value other than the two handled falls through and returns False, the default for
		''' Boolean.
		''' </summary>
		Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
			Select Case objDataExist

				Case CParameterInfo.DataExistStatus.NoEntryData
					Return False

				Case CParameterInfo.DataExistStatus.ExistEntryData
					Return True

			End Select

		End Function

		''' <summary>
		''' Normal enables copy and LimitOver disables it. An unhandled value returns the Boolean
		''' default, False.
		''' </summary>
		Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
			Select Case objDataEmpty

				Case CParameterInfo.DataEmptyStatus.LimitOver
					Return False

				Case CParameterInfo.DataEmptyStatus.Normal
					Return True

			End Select

		End Function

		''' <summary>
		''' The empty-copy check comes first, so no copies always means no paste, whatever the
		''' status says.
		''' </summary>
		Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

			If Me.myProgramKeyCopyCollection.Count = 0 Then
				' コピーデータ無し
				Return False

			Else
				' コピーデータあり
				Select Case objDataEmpty

					Case CParameterInfo.DataEmptyStatus.LimitOver
						Return False

					Case CParameterInfo.DataEmptyStatus.Normal
						Return True

				End Select

			End If

		End Function

		''' <summary>
		''' Each SetEnabled method keeps three controls in step: the page button, the matching
		''' context menu item and the main view's Edit menu item.
		''' </summary>
		Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
			' 編集ボタン
			Me.btnEdit_AcsD.Enabled = blnEnabled
			Me.ctmEdit.Enabled = blnEnabled
			m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
		End Sub

		Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
			' 削除ボタン
			Me.btnDelete_Acs.Enabled = bEnabled
			Me.ctmDelete.Enabled = bEnabled
			m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
		End Sub

		Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
			' コピーボタン
			Me.btnCopy_Acs.Enabled = bEnabled
			Me.ctmCopy.Enabled = bEnabled
			m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
		End Sub

		Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
			' 貼り付けボタン
			Me.btnPaste_Acs.Enabled = bEnabled
			Me.ctmPaste.Enabled = bEnabled
			m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
		End Sub

		Private Sub SetEnabledFindButton(ByVal bEnabled As Boolean)
			' 検索ボタン
			Me.btnFind_AcsD.Enabled = bEnabled
			Me.ctmSearch.Enabled = bEnabled
			m_ParameterInfo.FDeviceView.mnuEditSearch.Enabled = bEnabled
		End Sub

		''' <summary>
		''' Counts over the selected rows: keys that are entries, keys that exist, and keys whose
		''' send mode IsEnableSendMode accepts. It turns those counts into the copy, delete, edit
		''' and paste flags returned ByRef.
		''' </summary>
		Private Sub GetSelectedRowStatus(ByRef objDataEmptyAll As CParameterInfo.DataEmptyStatus, ByRef objDataEmptyUnder As CParameterInfo.DataEmptyStatus, ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolEnableEdit As Boolean)

			Dim intCnt As Integer
			Dim intEntryCnt As Integer = 0
			Dim intFreeCount As Integer = 0
			Dim intProgramKeyCount As Integer = 0
			Dim intEnableEdit As Integer = 0
			Dim intIndex As Integer = 0
			Dim objSelectedProgramKey As DataObjectV401.Device.Address.CProgramKey

			With Me.lstProgramKey
				For intCnt = 0 To .SelectedItems.Count - 1
					objSelectedProgramKey = Me.SelectedObject(intCnt)
					' 選択中の行の有効データ数のカウント
					If objSelectedProgramKey.IsEntry Then
						intEntryCnt = intEntryCnt + 1
					End If

					' 選択中の行の最大使用可能データ数のカウント
					If objSelectedProgramKey.IsExist Then
						intFreeCount = intFreeCount + 1
					End If

					'編集可能データのカウント
					If m_ParameterInfo.IsEnableSendMode("", objSelectedProgramKey.SendConfiguration.AddressInfo.SendMode, m_DeviceInfo, Me.SelectedObject(intCnt)) Then
						intEnableEdit = intEnableEdit + 1
					End If
					objSelectedProgramKey = Nothing
				Next

				' For example, selecting three existing keys while myEmptyCount is 2 gives
				' LimitOver, so copy is disabled.
				If intFreeCount > myEmptyCount Then
					objDataEmptyAll = CParameterInfo.DataEmptyStatus.LimitOver
				Else
					objDataEmptyAll = CParameterInfo.DataEmptyStatus.Normal
				End If

				' ExistEntryData as soon as one selected key exists, which enables delete when
				' several rows are selected.
				If intFreeCount = 0 Then
					objDataExist = CParameterInfo.DataExistStatus.NoEntryData
				Else
					objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
				End If

				If intEntryCnt = .SelectedItems.Count Then
					' 選択されている全てのデータが有効データのとき
					bolAllEdited = True

				Else
					' 選択されている全てのデータに１件以上の無効データがあるとき
					bolAllEdited = False

				End If

				' 選択されている行より下に存在する空きデータの数の取得
				For intIndex = .SelectedIndices.Item(0) To .Items.Count - 1
					If Not (Me.GetObject(Me.GetObjectIndex(.Items.Item(intIndex))).IsExist) Then
						intProgramKeyCount = intProgramKeyCount + 1
					End If
				Next

				'末尾最終行のキー番号が所有している短縮データ数より大きい場合「Disable」にします。
				If myProgramKeyCopyCollection.Count > intProgramKeyCount Then
					objDataEmptyUnder = CParameterInfo.DataEmptyStatus.LimitOver

				Else
					objDataEmptyUnder = CParameterInfo.DataEmptyStatus.Normal

				End If

				If intEnableEdit = .SelectedItems.Count Then
					' 編集可能ボタンを押下するとすべてのデータが編集可能なとき
					bolEnableEdit = True
				Else
					bolEnableEdit = False
				End If

			End With

		End Sub

#End Region

#Region "コレクション関連"

		''' <summary>
		''' Indexed by collection index, which is the value stored in a row's Tag. The setter
		''' replaces the entry in the live device collection.
		''' </summary>
		Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV401.Device.Address.CProgramKey
			Get
				Return m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex)
			End Get
			Set(ByVal Value As DataObjectV401.Device.Address.CProgramKey)
				m_DeviceInfo.DeviceData.Address.ProgramKeyCollection(intObjectIndex) = Value
			End Set
		End Property

		''' <summary>
		''' Reads the collection index that DispListView stored as KeyNo minus 1.
		''' </summary>
		Private Function GetObjectIndex(ByVal intListViewItem As System.Windows.Forms.ListViewItem) As Integer
			Return CInt(intListViewItem.Tag)
		End Function

		''' <summary>
		''' Returns Nothing when no row is selected. Otherwise it follows the selected row's Tag
		''' into the collection.
		''' </summary>
		Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV401.Device.Address.CProgramKey
			Dim intObjectIndex As Integer

			intObjectIndex = SelectedObjectIndex(intSelectedIndex)

			If intObjectIndex < 0 Then
				Return Nothing

			Else
				Return Me.GetObject(intObjectIndex)

			End If

		End Function

		''' <summary>
		''' Returns -1 when nothing is selected. A position past the selection count is not checked
		''' here.
		''' </summary>
		Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

			If Me.lstProgramKey.SelectedItems.Count = 0 Then
				Return -1
			Else
				Return Me.GetObjectIndex(Me.lstProgramKey.SelectedItems(intSelectedIndex))
			End If

		End Function

#End Region

#Region "データ数の表示"

		''' <summary>
		''' Counts across the whole ProgramKeyCollection, so the send mode filter does not change
		''' these numbers. The third count is not used on this page.
		''' </summary>
		Public Sub GetDataCount()
			Dim intInvalidCnt As Integer
			' デバイスタイプ無視対応（アドレス帳）
			Call Utility.CProgramKey.DataCount(Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection, Me.myEntryCount, Me.myEmptyCount, intInvalidCnt)

			'データ数の表示
			Call DispEntryCount(myEntryCount)

		End Sub

		''' <summary>
		''' For example, 12 entries in a collection of 100 keys gives "12 / 100" followed by the
		''' unit text.
		''' </summary>
		Private Sub DispEntryCount(ByVal intEntryCount As Integer)

			' 登録状態データ数／全データ数の表示

			Me.lblProgramItemCount.Text = intEntryCount.ToString & Me.mySpltUnit & Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection.Count & Me.myItemUnit

		End Sub

#End Region

#Region "イベントハンドラ(ボタン)"

		Private Sub btnFind_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind_AcsD.Click
            ' The search dialog works directly on lstProgramKey, using the columns from
            ' GetFindColumn for item numbers 0 and 2.
            Dim objFindKeyWord As New Common.FFindKeyWord(Me.m_ParameterInfo.MessageBoxTitle, Me.m_ParameterInfo.HelpFolderPath, Me.lstProgramKey, Me.m_ParameterInfo.GetFindColumn(0, m_ParameterInfo.ProgramKeyListColumn), Me.m_ParameterInfo.GetFindColumn(2, m_ParameterInfo.ProgramKeyListColumn), "")
            With objFindKeyWord
                .FindWord = Me.m_ParameterInfo.FindKeyWord
                .ShowDialog()
                ' The search word is stored back into m_ParameterInfo, so the next search opens
                ' with it.
                m_ParameterInfo.FindKeyWord = .FindWord
                .Dispose()
            End With
            ' Re-reads the selection after the dialog closes, because the dialog works on
            ' lstProgramKey.
            Call SetButtonsEnabled()
		End Sub

		''' <summary>
		''' Uses the same collection index as ProgramKeyCollection, so both collections must list
		''' keys in the same order.
		''' </summary>
		Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV401.Device.Address.CProgramKey
			' DeviceDataB02保持データの取得
			Return Me.m_DeviceInfo.DeviceDataB02.Address.ProgramKeyCollection.Item(intIndex)
		End Function

		Private Function CreateOriginalInfo(ByVal intIndex As Integer, ByVal objEditProgramKey As DataObjectV401.Device.Address.CProgramKey) As DataObjectV401.Device.Address.CProgramKey
			' 戻り値で返されるCProgramKeyは、渡された引数のobjEditProgramKeyとIndexのキー番号を引き継いだオリジナルデータになる
			Dim objNewProgramKey As DataObjectV401.Device.Address.CProgramKey

			Dim objOriginalProgramKey As DataObjectV401.Device.Address.CProgramKey = Me.GetOriginalInfo(intIndex)

			' The baseline comes from DeviceDataB02. For an unregistered key (NotRegistered), the edited
			' key is reset to defaults, so any entered value counts as a change. A Registered key that
			' is now Deleted also gets defaults but keeps the Registered flag. Every other case returns a
			' copy of the stored original.
			Select Case objOriginalProgramKey.EditFlag
				Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					' 新規編集状態のデータ

					' 新規編集ではFDeviceB02(保持データ)にも切り替えた時のデフォルト値を設定
					objNewProgramKey = objEditProgramKey.Copy()
					Call Utility.CProgramKey.SettingDefault(objNewProgramKey)
					objNewProgramKey.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return objNewProgramKey

				Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered

					' FDeviceB02（保持データ）では差がないため、FDeviceから判断
					Select Case objEditProgramKey.EditFlag
						Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
							' 編集->削除状態のデータ

							' 削除ではFDeviceB02(保持データ)にも切り替えた時のデフォルト値を設定
							objNewProgramKey = objEditProgramKey.Copy()
							Call Utility.CProgramKey.SettingDefault(objNewProgramKey)
							' Keeping Registered means that a changed edit is later flagged
							' Modified in the edit handler.
							objNewProgramKey.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
							Return objNewProgramKey

						Case Else
							' （通常と同じ状態） のデータ
							Return Me.GetOriginalInfo(intIndex).Copy()

					End Select

				Case Else
					' （通常と同じ状態） のデータ
					Return Me.GetOriginalInfo(intIndex).Copy()

			End Select
		End Function

		''' <summary>
		''' Edits one key through the single-edit dialog, or the refer settings of several keys
		''' through FSelectReferMulti. It then chooses each key's flag by comparing the result with
		''' its CreateOriginalInfo baseline.
		''' </summary>
		Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
			Dim bRet As Integer
			Dim objSelectMode As GUI.Setting.Address.ProgramKey.FSelectMode
			Dim intIndex As Integer
			Dim objProgramKeySingle As Setting.Address.ProgramKey.FSingleEdit = New Setting.Address.ProgramKey.FSingleEdit(Me.m_ParameterInfo, Me.m_DeviceInfo)
			' オリジナルデータはオブジェクトモデルアドレス帳にあるEditFlagと編集されたデータの比較により決定される
			' 現状ではFDeviceB02にてオリジナルデータを保持している、アドレスは分離予定データのため
			Dim objNewProgramKey As DataObjectV401.Device.Address.CProgramKey
			Dim eOrgKeyEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag

			Dim refer As String
			If (lstProgramKey.SelectedItems.Count = 1) Then
				' 選択行数が 1 のとき

				intIndex = Me.SelectedObjectIndex(0)

				' 0 means the key already exists and opens straight in the edit dialog. 1 means a
				' new key was set up through FSelectMode. -1 means FSelectMode was cancelled, so
				' the edit dialog is skipped.
				bRet = 0
				If Not (SelectedObject(0).IsExist) Then
					' 新規モード選択
					objSelectMode = New Setting.Address.ProgramKey.FSelectMode(Me.m_ParameterInfo, Me.m_DeviceInfo)
					With objSelectMode
						' 新規モードキャンセル処理を行う時点で全てのEditFlagは"0"なので、EditFlagの設定はまだしない
						.EditProgramKey = Me.GetObject(intIndex).Copy
						If .ShowDialog() = DialogResult.OK Then
							bRet = 1
							'set data
							objProgramKeySingle.EditProgramKey = .EditProgramKey
						Else
							bRet = -1
						End If
					End With
					objSelectMode.Dispose()
					objSelectMode = Nothing
				End If
				' 単一編集処理
				If (bRet > -1) Then
					With objProgramKeySingle
						If bRet = 0 Then
							.EditProgramKey = Me.GetObject(intIndex).Copy
						End If
						'Copy Data for DeviceData(temp data)
						objNewProgramKey = Me.CreateOriginalInfo(intIndex, .EditProgramKey)

						' GroupAbbr設定を新規にSetする
						.OriginalProgramKey = objNewProgramKey

						' Only an OK result writes back. On cancel the collection keeps its entry,
						' but the buttons are still refreshed and the tree is still updated below.
						If .ShowDialog() = DialogResult.OK Then

							eOrgKeyEditFlag = objNewProgramKey.EditFlag

							' 参照方法がオリジナルと同じ場合は、使用しない参照レベル/グループをオリジナルの値に戻す
							'  （参照を変えただけでは編集扱いにならない）
							If .EditProgramKey.ReferLicence.UseReferLicence.Equals(objNewProgramKey.ReferLicence.UseReferLicence) Then
								If .EditProgramKey.ReferLicence.UseReferLicence = "Group" Then
									.EditProgramKey.ReferLicence.ReferPossibleLevel = objNewProgramKey.ReferLicence.ReferPossibleLevel
								ElseIf .EditProgramKey.ReferLicence.UseReferLicence = "Level" Then
									.EditProgramKey.ReferLicence.ReferGroupNo = objNewProgramKey.ReferLicence.ReferGroupNo
								End If
							End If
							' The flag follows the baseline. No change keeps the baseline flag. A
							' change from Registered gives Modified, and a change from NotRegistered gives Appended. Any
							' other baseline flag leaves the flag as the dialog returned it.
							If .EditProgramKey.Equals(objNewProgramKey) Then
								' 編集中のデータにも変化のないとき
								.EditProgramKey.EditFlag = eOrgKeyEditFlag

							Else
								' 編集中のデータに変化のあるとき
								Select Case eOrgKeyEditFlag

									Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
										.EditProgramKey.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
										Exit Select

									Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
										.EditProgramKey.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended : Exit Select
								End Select
							End If
							'====================================
							' リストへの再登録
							'====================================
							Me.GetObject(intIndex) = .EditProgramKey
							'リストコレクションの更新
							Me.GetDataCount()
                            ' データのリストの再表示
							Me.DispListViewItem(Me.lstProgramKey.SelectedItems(0))

						End If
					End With
				End If

				' Runs on every single-row path, including a cancelled FSelectMode.
				Me.SetButtonsEnabled()


				objProgramKeySingle.Dispose()
				objProgramKeySingle = Nothing

				' ListView にフォーカスを戻す
				With Me.lstProgramKey
					.Focus()
				End With

				' MdiMainFormの機能制御のための情報更新
				Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

			ElseIf lstProgramKey.SelectedItems.Count > 1 Then
				' 選択行数が 2 以上のとき
				refer = GetRefer()

				' Sized to the selection count and filled with each key's collection index in the
				' loop below.
				Dim intIndexArray(lstProgramKey.SelectedItems.Count - 1) As Integer

				Dim strReferPossibleLevel As String
				Dim objSelectRefer As Setting.Address.UserControl.FSelectReferMulti
				strReferPossibleLevel = Me.GetReferPossibleLevel(refer)

				' The dialog opens preset with the refer mode shared by all selected keys and its
				' shared value. Each one is an empty string when the keys differ.
				objSelectRefer = New Setting.Address.UserControl.FSelectReferMulti(Me.m_DeviceInfo, refer, strReferPossibleLevel, Me.m_ParameterInfo)
				objSelectRefer.IsGroupEdit = False
				Try
					If objSelectRefer.ShowDialog() = DialogResult.OK Then
						Dim intProgramKey As Integer

						For intProgramKey = 0 To Me.lstProgramKey.SelectedItems.Count - 1
							Dim MultiProgramKey As DataObjectV401.Device.Address.CProgramKey
							MultiProgramKey = SelectedObject(intProgramKey)

							intIndex = Me.SelectedObjectIndex(intProgramKey)
							' DeviceDataB02（保持データ）の取得
							intIndexArray(intProgramKey) = intIndex
							' The baseline is built before the refer fields below are changed.
							' MultiProgramKey is the live collection object, and the NotRegistered case
							' copies it, so doing this later would put the new refer values into
							' the baseline and hide the change.
							objNewProgramKey = Me.CreateOriginalInfo(intIndex, MultiProgramKey)

							'参照レベル/グループの設定（ListData）
							With MultiProgramKey
								' Only the field that matches the chosen mode is updated; the
								' other field keeps its previous value.
								.ReferLicence.UseReferLicence = objSelectRefer.UseReferLicence
								If (.ReferLicence.UseReferLicence = "Level") Then
									.ReferLicence.ReferPossibleLevel = objSelectRefer.ReferPossibleLevel
								ElseIf (.ReferLicence.UseReferLicence = "Group") Then
									.ReferLicence.ReferGroupNo = objSelectRefer.ReferGroupNo
								End If
							End With

							' The flag rules are the same as for a single edit: no change keeps
							' the baseline flag, Registered becomes Modified and NotRegistered
							' becomes Appended.
							eOrgKeyEditFlag = objNewProgramKey.EditFlag

							If MultiProgramKey.Equals(objNewProgramKey) Then
								' 編集中のデータにも変化のないとき
								MultiProgramKey.EditFlag = eOrgKeyEditFlag

							Else
								' 編集中のデータに変化のあるとき
								Select Case eOrgKeyEditFlag

									Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
										MultiProgramKey.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
										Exit Select

									Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
										MultiProgramKey.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended : Exit Select
								End Select


							End If
							'====================================
							' リストへの再登録
							'====================================
							Me.GetObject(intIndex) = MultiProgramKey
							' データのリストの再表示
							Me.DispListViewItem(Me.lstProgramKey.SelectedItems(intProgramKey))

						Next
						'リストコレクションの更新
						Me.GetDataCount()
					End If

					Me.SetButtonsEnabled()

				Finally

					' The single-edit form is created at the top of the handler for both paths, so
					' it is disposed here as well.
					objProgramKeySingle.Dispose()
					objSelectRefer.Dispose()
					objSelectRefer = Nothing
				End Try

				' ListView にフォーカスを戻す
				With Me.lstProgramKey
					.Focus()
				End With

				' MdiMainFormの機能制御のための情報更新
				Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

			End If

		End Sub

		''' <summary>
		''' Returns the UseReferLicence value shared by every selected key. It returns an empty
		''' string when the first key has none or when any later key differs; for example, "Level",
		''' "Level", "Group" gives an empty string.
		''' </summary>
		Private Function GetRefer() As String
			Dim refer As String
			Dim intIndexTarget As Integer
			Dim programKey As DataObjectV401.Device.Address.CProgramKey
			refer = ""
			intIndexTarget = 0
			programKey = SelectedObject(intIndexTarget)

			refer = programKey.ReferLicence.UseReferLicence
			If (refer = "") Then
				Return refer
			End If
			For intIndexTarget = 1 To lstProgramKey.SelectedItems.Count - 1

				programKey = SelectedObject(intIndexTarget)
				If Not refer = programKey.ReferLicence.UseReferLicence Then
					refer = ""
					Exit For
				End If

			Next
			Return refer
		End Function

		''' <summary>
		''' For "Level" it compares ReferPossibleLevel across the selection; any other non-empty
		''' mode compares ReferGroupNo. It returns the shared value, or an empty string on the first
		''' mismatch.
		''' </summary>
		Private Function GetReferPossibleLevel(ByVal strTargetRefer As String) As String
			Dim refer As String
			Dim intIndexTarget As Integer
			Dim programKey As DataObjectV401.Device.Address.CProgramKey
			refer = ""
			If (strTargetRefer = "") Then
				Return refer
			End If
			intIndexTarget = 0
			programKey = SelectedObject(intIndexTarget)
			If strTargetRefer = "Level" Then
				refer = programKey.ReferLicence.ReferPossibleLevel
			Else
				refer = programKey.ReferLicence.ReferGroupNo
			End If
			For intIndexTarget = 1 To lstProgramKey.SelectedItems.Count - 1
				programKey = SelectedObject(intIndexTarget)
				If strTargetRefer = "Level" Then
					If Not refer = programKey.ReferLicence.ReferPossibleLevel Then
						refer = ""
						Exit For
					End If

				Else
					If Not refer = programKey.ReferLicence.ReferGroupNo Then
						refer = ""
						Exit For
					End If
				End If
			Next

			Return refer
		End Function

		''' <summary>
		''' After a Yes answer each selected key is cleared in place: its flag is mapped, its name
		''' is emptied, its send mode is set to "None" and SettingDefault is applied. The key stays
		''' in the collection and its row stays in the list.
		''' </summary>
		Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
            Dim objProgramKey As DataObjectV401.Device.Address.CProgramKey

			' アドレス帳からデータの削除
			If Me.myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
                Dim intCnt As Integer

                For intCnt = 0 To Me.lstProgramKey.SelectedItems.Count - 1
                    objProgramKey = Me.SelectedObject(intCnt)
                    With objProgramKey
                        Select Case .EditFlag
                            ' Registered keys become Deleted. Keys that were only added, or that
                            ' are in OnErrorDuplicate or OnError, go back to NotRegistered because the device never
                            ' held them. Other flags are left as they are.
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' 通常、編集->削除
                                .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' 新規->未登録
                                .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                                ' 新規->未登録
                                .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            ' Keys with any other flag keep it but are still cleared by the steps
                            ' below.
                            Case Else
                                ' （通常と同じ状態）

                        End Select

                        ' 削除処理部分--- Abbr項目全てを初期化する
                        .Name = ""
                        .SendConfiguration.AddressInfo.SendMode = "None"

                    End With
                    '---------------------------------------------------------------------------------
                    ' DeviceDataB02側にも正しく値が入るようにデフォルト値を設定しておく（削除処理なので元々のデータはない）
                    Call Utility.CProgramKey.SettingDefault(objProgramKey)

                    objProgramKey = Nothing

                    ' データのリストの再表示
                    Call Me.DispListViewItem(Me.lstProgramKey.SelectedItems(intCnt))
                Next

				' リストコレクションの更新
				Call GetDataCount()

				' Set ボタン関連の更新
				Call SetButtonsEnabled()

				' ListView にフォーカスを戻す
				With Me.lstProgramKey
					.Focus()
				End With

				' MdiMainFormの機能制御のための情報更新
				Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

			End If

		End Sub

		''' <summary>
		''' Replaces the held copies on every click. Only selected keys that are entries are kept,
		''' so selecting three keys, one of them empty, holds two copies.
		''' </summary>
		Private Sub btnCopy_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy_Acs.Click
			Dim intCnt As Integer
            '
            ' メニューデータの保持 (PgmKey)
            '
            myProgramKeyCopyCollection = New DataObjectV401.Device.Address.CProgramKeyCollection
            For intCnt = 0 To Me.lstProgramKey.SelectedItems.Count - 1
                Dim objAbbr As DataObjectV401.Device.Address.CProgramKey = Me.SelectedObject(intCnt).Copy
                ' The group number "0" is changed to "1" only in the held copy; the key in the
                ' collection keeps "0".
                If (objAbbr.ReferLicence.ReferGroupNo = "0") Then
                    objAbbr.ReferLicence.ReferGroupNo = "1"
                End If
                If objAbbr.IsEntry Then myProgramKeyCopyCollection.Add(objAbbr)
            Next
		End Sub

		''' <summary>
		''' Writes the pasteable copies into empty rows, starting at the first selected row and
		''' moving down. Each pasted key takes the KeyNo of the slot it fills and the flag Appended.
		''' </summary>
		Private Sub btnPaste_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste_Acs.Click
			Dim intTargetIndex As Integer

            Dim pasteCollection As DataObjectV401.Device.Address.CProgramKeyCollection
            ' 貼り付け動作でList使用時の基礎データ

            ' 貼り付け元データ数より貼り付け可能データ数が少ない場合の確認メッセージ
            Dim intSrcCount As Integer ' 貼り付け元データ数
            Dim intTrgtCount As Integer ' 貼り付け可能データ数

            If myProgramKeyCopyCollection.Count = 0 Then
                ' 貼り付け元データがないときは処理を行わない
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Return
            End If

            ' 貼り付け対象以降の最初のデータ
            intTargetIndex = Me.lstProgramKey.SelectedIndices(0)

            ' Only the copies that GetPasteEnableData returns are pasted. When that count differs
            ' from the number copied, the user is asked first, and No aborts before anything is
            ' written.
            pasteCollection = Utility.CProgramKey.GetPasteEnableData(myProgramKeyCopyCollection, m_DeviceInfo, m_ParameterInfo)
            intSrcCount = pasteCollection.Count
            intTrgtCount = myProgramKeyCopyCollection.Count


            If intSrcCount <> intTrgtCount Then
                If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then
                    Return
                End If
            End If

            Dim intCnt As Integer
            ' 貼り付け元データ数分ループ
            For intCnt = 0 To (pasteCollection.Count - 1)
                ' Listを走査して空いてる場所を探す
                Dim intTargetIndexByList As Integer
                ' Rows the filter hides are not visited, so pasted keys land only in visible empty
                ' rows. The loop stops early when none are left.
                intTargetIndexByList = SearchPasteItemByList(intTargetIndex)
                If intTargetIndexByList < 0 Then
                    ' もう空きがない場合はfor文breakで終了
                    Exit For
                End If

                ' 貼り付けデータ作成〜追加（CollectionとListの2箇所）

                ' Collection側に入ているデータのIndexと置き換え完了のCollectionUidの取得
                Dim colAdr As DataObjectV401.Device.Address.CProgramKeyCollection
                Dim intIndex As Integer
                Dim strKeyNo As String
                colAdr = Me.m_DeviceInfo.DeviceData.Address.ProgramKeyCollection
                intIndex = Me.GetObjectIndex(Me.lstProgramKey.Items(intTargetIndexByList))
                ' The target's key number is saved before its entry is overwritten, so the pasted
                ' key keeps the slot's number. The Tag of KeyNo minus 1 then still matches the
                ' collection index.
                strKeyNo = colAdr.Item(intIndex).KeyNo

                ' Collection,List双方への書き込み
                colAdr.Item(intIndex) = pasteCollection.Item(intCnt).Copy
                ' 貼り付けデータの設定
                With colAdr.Item(intIndex)
                    .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    .KeyNo = strKeyNo
                    .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = strKeyNo 'UsrDefDataObject関連で設定が必要

                    '----------------------------------------------------------------------------
                    '  PIF2次対応対応（登録時に一覧のLINE2にデータが登録されていなければLINE1にフォールバックする？？？
                    ' ????? 原因不明のため不本意ではあるが該当処理実行可能なら実施
                    If .WhatIsMySendMode() = DataObjectV401.Device.Common.CEnumDefine.SendModeType.Fax AndAlso m_ParameterInfo.IsSupportFax2nd(m_DeviceInfo, "") AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") AndAlso .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                        ' A pasted fax key set to Line2 is moved to Line1 when the device supports
                        ' a second fax line that is set to receive only.
                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                    End If
                End With
                DispListViewItem(Me.lstProgramKey.Items(intTargetIndexByList))

                ' 貼り付け起点の更新
                intTargetIndex = intTargetIndexByList + 1
            Next

            Call GetDataCount()
            Call Me.SetButtonsEnabled()
            ' ListView にフォーカスを戻す
            With Me.lstProgramKey
                .Focus()
            End With

            ' MdiMainFormの機能制御のための情報更新
            Call Me.m_ParameterInfo.UpdateTree(Me.m_DeviceInfo, False, False)

		End Sub

		''' <summary>
		''' Returns the first list index at or after intFirstListIndex whose key is not an entry. It
		''' returns -1 when the start is past the last row or no such row remains.
		''' </summary>
		Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
			Dim intPasteItemIndex As Integer
			Dim intCheckIndex As Integer
			intPasteItemIndex = -1
			With Me.lstProgramKey

				' 貼り付け起点のチェック
				If intFirstListIndex > .Items.Count - 1 Then
					Return intPasteItemIndex
				End If

				For intCheckIndex = intFirstListIndex To .Items.Count - 1
					If Not Me.GetObject(Me.GetObjectIndex(.Items.Item(intCheckIndex))).IsEntry Then
						' 空のデータ
						intPasteItemIndex = intCheckIndex
						Exit For
					End If
				Next

			End With

			Return intPasteItemIndex

		End Function

#End Region

#Region "イベントハンドラ(その他)"

		''' <summary>
		''' PerformClick raises Click only when the button can be selected, so a disabled Edit
		''' button also blocks editing by double-click.
		''' </summary>
		Private Sub lstProgramKey_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
			Call btnEdit_AcsD.PerformClick()
		End Sub

		''' <summary>
		''' Keyboard and mouse changes to the selection both end up in SetButtonsEnabled, so the
		''' buttons follow the current selection.
		''' </summary>
		Private Sub lstProgramKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
			Call SetButtonsEnabled()
		End Sub

		Private Sub lstProgramKey_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
			Call SetButtonsEnabled()
		End Sub

		Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
			Call btnCopy_Acs.PerformClick()
		End Sub

		Private Sub ctmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
			Call Me.btnDelete_Acs.PerformClick()
		End Sub

		Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
			Call btnEdit_AcsD.PerformClick()
		End Sub

		Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
			Call Me.btnPaste_Acs.PerformClick()
		End Sub

		Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
			Call btnFind_AcsD.PerformClick()
		End Sub

		''' <summary>
		''' ItemCheck is raised before the item's check state changes. The filter is given the event
		''' args, then the list is rebuilt, which also clears the selection.
		''' </summary>
		Private Sub clbSendModeFilter_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
			' 表示・非表示フィルター設定
			Call myFilter.SetFilterItem(e)

			' リストビューの再表示
			Call DispListView()

		End Sub
#End Region

	End Class
End Namespace
