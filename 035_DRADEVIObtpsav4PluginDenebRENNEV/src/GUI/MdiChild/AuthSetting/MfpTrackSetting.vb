' Shows the tracks held in the device's working authentication data
' (m_DeviceInfo.DeviceData.Authentication.TrackCollection) as rows of lstTrack, and lets the user
' add them, edit one or several, delete, copy, paste, clear counters and set counter limits. Each
' row's Tag holds the index of its track in that collection, and because IsView accepts every
' track, row i and track i stay in step; GetObject, SelectedObject, the counter loops and the
' paste search rely on this. Edits are judged against the baseline collection in
' m_DeviceInfo.DeviceDataB02 by position: an index past its end marks a new track, an object equal
' to its baseline marks NoChange, anything else marks Edited, and a failed validation gives an
' error flag. After a change the handlers validate, call GetDataCount to refresh the counts that
' gate Add and Paste, and redraw rows. They use DispListView when rows are added or removed and
' UpDateListView when the rows stay the same, then call SetButtonsEnabled and finally UpdateTree.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.Track
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V50toV71

Namespace GUI.MdiChild.AuthSetting
	''' <summary>
	''' Builds on AbstractMfpView, whose constructor receives the management info, device and
	''' parameter info that the rest of this class reads through m_DeviceManagementInfo,
	''' m_DeviceInfo and m_ParameterInfo; m_ParameterInfo also reaches the main window through
	''' FDeviceView, whose menu items and clipboard this view drives.
	''' </summary>
	Public Class MfpTrackSetting
		Inherits AbstractMfpView

		''' <summary>
		''' The base constructor must run first so the m_ fields exist, and InitializeComponent must
		''' come before myInit because myInit reads lblTrackItemCount.Text and attaches handlers to
		''' lstTrack.
		''' </summary>
		Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV71.CDevice, ByVal _ParameterInfo As CParameterInfo)
			MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

			'この呼び出しは、Windows フォーム デザイナで必要です。
			InitializeComponent()

			'InitializeComponent() 呼び出しの後で初期化を追加します。
			myInit()
		End Sub

#Region "   定数、変数、プロパティー"
		'メッセージボックス
		Private myMessageBox As CMessageBox

		''' <summary>
		''' Unit text appended after the counts in lblTrackItemCount: a space plus the label's
		''' design-time text, captured in myInit before DispEntryCount first overwrites the label.
		''' </summary>
		Private myItemUnit As String
		''' <summary>
		''' Separator placed between the entry count and the maximum, so 3 and 100 become "3 / 100"
		''' before myItemUnit is added.
		''' </summary>
		Private mySpltUnit As String
		''' <summary>
		''' Filled by CTrack.DataCount in GetDataCount; IsDataFull reports False only when it is 0,
		''' which turns off Add and, through GetEmptyUnder, Paste.
		''' </summary>
		Private myEmptyCount As Integer
		''' <summary>
		''' Entry count from the last GetDataCount call; shown in the label and returned to the
		''' caller.
		''' </summary>
		Private myEntryCount As Integer

		''' <summary>
		''' One result object reused by ClearCounterProcess and CounterLimitSettingProcess: each
		''' call rewrites its Target and counts, hands it to the dialog, and then uses it to update
		''' each target track.
		''' </summary>
		Private myResultCounterLimitSetting As CResultCounterLimitSetting

#End Region

		''' <summary>
		''' 初期処理
		''' </summary>
		''' <remarks></remarks>
		Private Sub myInit()
			'メッセージボックス生成
			myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

			' Created once; only its monochrome flag is set here, while the target and counts are
			' filled again before each counter dialog.
			myResultCounterLimitSetting = New CResultCounterLimitSetting
			myResultCounterLimitSetting.IsMonochrom = m_DeviceInfo.IsMonoMachine

			'初期データ生成
			CFormUtility.SetControlStyle(Me, ToolTip1)
			' The context menu is bound here before InitListView attaches the same menu to the
			' list view.
			CFormUtility.SetResourceContext(Me, EditContextMenuTrack)

			InitListView()

			' Must run before the first GetDataCount in Form Load, since that replaces the label's
			' text with the counts.
			myItemUnit = Space(1) & lblTrackItemCount.Text
			mySpltUnit = Space(1) & "/" & Space(1)

			'イベントハンドラー
			AddHandler lstTrack.MouseUp, AddressOf lstTrack_MouseUp
			AddHandler lstTrack.KeyUp, AddressOf lstTrack_KeyUp
			' Double-click goes through the Edit button, so the same selection-count rules apply
			' as for the button.
			AddHandler lstTrack.DoubleClick, AddressOf lstTrack_DoubleClick

		End Sub

		''' <summary>
		''' ListView部 初期化
		''' </summary>
		''' <remarks></remarks>
		Private Sub InitListView()
			' Styles lstTrack with the context menu and the images from ctlIconList, which the
			' image indexes set on each row refer to.
			CFormUtility.SetListViewStyle(lstTrack, EditContextMenuTrack, ctlIconList.Items, True)

			' Columns come from the TrackListColumn settings; DispListView and DispListViewItem
			' must fill subitems in the same order and with the same visibility test.
			CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)

		End Sub

		''' <summary>
		''' ListViewに表示するデータか否か判断する
		''' </summary>
		''' <param name="objTrackInfo">対象データ</param>
		''' <returns>判断結果</returns>
		''' <remarks>常にTrue</remarks>
		Private Function IsView(ByVal objTrackInfo As CTrackInfo) As Boolean
			' Returns True for every track, so DispListView adds a row for each track and a row's
			' Tag, its running count, equals its collection index; if this filtered tracks out,
			' lookups that use a row number as a collection index in the counter, paste and delete
			' code would reach the wrong track.
			Return True

		End Function

		''' <summary>
		''' 各項目の内容を返す
		''' </summary>
		''' <param name="objTrackInfo">対象データ</param>
		''' <param name="intItemNo">ListViewの項目番号</param>
		''' <returns>該当項目の内容</returns>
		''' <remarks></remarks>
		Private Function GetItemData(ByVal objTrackInfo As CTrackInfo, ByVal intItemNo As Integer) As String
			' Maps a column item number (TrackListColumn(i).ItemNo, not the column position) to
			' display text for one track; case 12 appears after 14 but Select Case matches by
			' value, and any number without a case yields an empty string.
			Dim strRtn As String

			With objTrackInfo
				Select Case intItemNo
					' Status text is looked up from the track's EditFlag, which the add, edit,
					' paste and delete handlers set.
					Case 0
						'ステータス
						strRtn = m_ParameterInfo.GetStatusMessage(.EditFlag)
					Case 1
						' Column 1 shows TrackInfo when the parameter info classes this device's
						' track type as password, otherwise the TrackName.
						If m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo) Then
							strRtn = .TrackSetting.TrackInfo
						Else
							strRtn = .TrackSetting.TrackName
						End If
					Case 2
						'部門印刷
						strRtn = m_ParameterInfo.GetTrackPrintEnabled(.TrackSetting)
					Case 3
						'コピー
						strRtn = m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnableCopy2)
					Case 4
						'スキャン
						strRtn = m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnableScan2)
					Case 5
						'ファクス
						strRtn = m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnableFaxSend2)
					Case 6
						'プリンタ
						strRtn = m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnablePrint2)
					Case 7
						'プリント送信
						strRtn = m_ParameterInfo.GetFunctionEnabled3way(.TrackSetting.FunctionLimit.EnablePrintSend2)
					' Each counter column passes the limit flag, the limit and the current count
					' to GetCounterLimit; the total count is chosen by the monochrome flag, while
					' the colour and black-and-white counts are chosen by the UserAndTrack
					' setting.
					Case 8
						'トータル回数制限
						strRtn = m_ParameterInfo.GetCounterLimit(.TrackSetting.TotalPrint.IsLimitOn, _
																	.TrackSetting.TotalPrint.Limit, _
																	.TrackCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))
					Case 9
						'フルカラー回数制限
						strRtn = m_ParameterInfo.GetCounterLimit(.TrackSetting.ColorPrint.IsLimitOn, _
																	.TrackSetting.ColorPrint.Limit, _
																	.TrackCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
					Case 10
						'白黒回数制限
						strRtn = m_ParameterInfo.GetCounterLimit(.TrackSetting.BwPrint.IsLimitOn, _
																	.TrackSetting.BwPrint.Limit, _
																	.TrackCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
					Case 11
						'パスワード
						strRtn = .TrackSetting.TrackPassword
					Case 13 'ボックス制限
						strRtn = m_ParameterInfo.GetBoxLimit(.TrackSetting.BoxNumberLimit.IsLimitOn, _
																	.TrackSetting.BoxNumberLimit.Limit)
					Case 14 'アカウント停止
						' The string "On" selects the default property of m_ParameterInfo indexed
						' by that string; every other value goes to AccountNonStop.
						If .TrackSetting.AccountStop = "On" Then
							strRtn = m_ParameterInfo(.TrackSetting.AccountStop)
						Else
							strRtn = m_ParameterInfo.AccountNonStop(.TrackSetting.AccountStop)
						End If
					Case 12
						'Bug#2201の制限緩和
						strRtn = CTrack.GetTrackBoxCount(.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList).ToString()
					Case Else
						strRtn = ""
				End Select
			End With

			GetItemData = strRtn

		End Function

		''' <summary>
		''' ListViewの表示データを設定する
		''' </summary>
		''' <remarks></remarks>
		Public Sub DispListView()
			Dim i As Integer
			Dim lstCount As Integer = 0

			'カーソルを砂時計にする
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			With lstTrack
				'再描画させないおまじない
				.BeginUpdate()

				'全てのItemの選択を解除します。
				.SelectedIndices.Clear()

				'内容をクリア
				.Items.Clear()

				'CListViewItemを並び替える時に自動的に並び替えるのを防止するおまじない ([列のヘッダのクリック]で並び替えを行わないのであれば、必要なし)
				.ListViewItemSorter = Nothing

				' Rows are added in collection order with no sorter, so row position, Tag and
				' collection index agree.
				For Each objTrackInfo As CTrackInfo In m_DeviceInfo.DeviceData.Authentication.TrackCollection
					If IsView(objTrackInfo) Then
						' The first column always shows item 0 (status) with the track's icon;
						' TrackListColumn(0) is never consulted, which is why the loop below
						' starts at 1.
						Dim lvi As ListViewItem = .Items.Add(GetItemData(objTrackInfo, 0), UCtlIconListAuth.GetImageIndex(objTrackInfo))

						' Only visible columns get a subitem, so subitems are packed: with columns
						' 1 to 4 and column 2 hidden, subitems 1, 2 and 3 hold columns 1, 3 and 4.
						For i = 1 To m_ParameterInfo.TrackListColumn.Count - 1
							If m_ParameterInfo.TrackListColumn(i).ColumnVisible Then
								lvi.SubItems.Add(GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(i).ItemNo))
							End If
						Next

						'ListView内容とオブジェクトの対称とする
						lvi.Tag = lstCount

						lvi = Nothing
						' lstCount counts only rows actually added and becomes the next row's Tag.
						lstCount += 1
					End If
				Next

				'再描画させるおまじない
				.EndUpdate()

				' The selection was cleared above, so whenever the list has rows the first one
				' ends up selected, giving the buttons a selection to work from.
				If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
					.Items(0).Selected = True
				End If
			End With

			' SetButtonsEnabled reads myEmptyCount as left by the previous GetDataCount; handlers
			' that change the number of tracks call GetDataCount before this method, and paste
			' calls both again afterwards.
			SetButtonsEnabled()

			GetDataCount()

			'カーソルを元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default

		End Sub

		''' <summary>
		''' SubItemを更新する。
		''' </summary>
		''' <param name="objListViewItem"></param>
		''' <remarks></remarks>
		Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
			' Rewrites one existing row in place from the track its Tag points to; it assumes the
			' row already has one subitem per visible column, which holds only while the column
			' settings are unchanged since the last DispListView.
			Dim objTrackInfo As CTrackInfo = [GetObject](GetObjectIndex(objListViewItem))
			Dim intSubItemIndex As Integer
			Dim i As Integer

			' The icon is recomputed too, since edits, errors and deletes change the track's
			' state.
			objListViewItem.ImageIndex = UCtlIconListAuth.GetImageIndex(objTrackInfo)

			With objListViewItem.SubItems
				intSubItemIndex = 0
				.Item(intSubItemIndex).Text = GetItemData(objTrackInfo, 0)

				For i = 1 To m_ParameterInfo.TrackListColumn.Count - 1
					If m_ParameterInfo.TrackListColumn(i).ColumnVisible Then
						' Advances only for visible columns, mirroring the packing done in
						' DispListView.
						intSubItemIndex += 1
						.Item(intSubItemIndex).Text = GetItemData(objTrackInfo, m_ParameterInfo.TrackListColumn(i).ItemNo)
					End If
				Next
			End With

		End Sub

		''' <summary>
		''' ListViewのSubItemを更新する
		''' </summary>
		''' <remarks></remarks>
		Private Sub UpDateListView()
			' Refreshes every row without adding or removing any, so the row count must already
			' match the collection.
			Dim lvi As ListViewItem

			For Each lvi In lstTrack.Items
				'ListViewItem更新
				DispListViewItem(lvi)
			Next

		End Sub

		''' <summary>
		''' サイズが変更された時の処理
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks>保留：MfpAddressSettingにならいpnlTitle.Anchorのチェック外しました</remarks>
		Private Sub MfpTrackSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

		End Sub

		''' <summary>
		''' フォームロード時の処理
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub MfpTrackSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
			' GetDataCount runs first so the label and myEmptyCount are set before DispListView
			' calls SetButtonsEnabled.
			GetDataCount()
			DispListView()
		End Sub

		''' <summary>
		''' 表示項目設定が押されたときに呼ばれる
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub btnListColumnSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
			' The dialog edits the column list; on OK its collection replaces TrackListColumn for
			' this view.
			Dim FListColumn As New Common.FListColumnSetting(m_ParameterInfo.TrackListColumn, m_ParameterInfo.HelpFolderPath)

			' An exception from the dialog or the refresh is shown in an error message. Finally
			' disposes the dialog either way.
			Try
				With FListColumn
					If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
						m_ParameterInfo.TrackListColumn = .ListColumnCollection

						' Columns are rebuilt and resized before DispListView, which must then
						' recreate every row because the number of subitems per row may have
						' changed; UpDateListView would index subitems that do not exist.
						CTrack.ResetListColumns(m_ParameterInfo.TrackListColumn, lstTrack)

						CParameterInfo.ChangeListViewSize(m_ParameterInfo.TrackListColumn, lstTrack)

						'リストを再表示
						DispListView()

						'Treeに反映
						m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
					End If
				End With

			Catch ex As Exception
				myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
			Finally
				FListColumn.Dispose()
				FListColumn = Nothing
			End Try

		End Sub

		''' <summary>
		''' 追加ボタンが押された時に呼ばれる
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub btnAdd_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click
			'テンプレート取得
			Dim objTemplate As CTemplate = m_ParameterInfo.FDeviceView.GetTemplate

			'新規部門作成
			Dim objTrack As CTrackInfo = Nothing

			Dim intAddIndex As Integer

			' Read once and used both for the template conversion and for resetting the print
			' settings below.
			Dim blnIsMono As Boolean = m_DeviceInfo.IsMonoMachine
			' With automatic template use on, the template at TrackTemplateList.DefaultIndex is
			' taken from TrackTemplateListV50 and converted without asking; otherwise the user
			' picks one in Template.FList.
			If objTemplate.TrackTemplateAutoApply = True Then
				'テンプレートを適用

				objTrack = DataConvertV71.UnityToUnity.V50toV71.UserAuth.CTrack.ConvertItem(objTemplate.TrackTemplateListV50(objTemplate.TrackTemplateList.DefaultIndex).Template, objTrack, blnIsMono)

			Else
				'テンプレートの選択

				Dim ftl As New Template.FList(m_ParameterInfo, m_DeviceInfo, True)

				' Cancelling the picker leaves objTrack Nothing, so nothing is added and only
				' focus is restored.
				If ftl.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

					'テンプレートの設定を反映
					objTrack = DataConvertV71.UnityToUnity.V50toV71.UserAuth.CTrack.ConvertItem(ftl.SelectedTemplateV50.Template, objTrack, blnIsMono)

				End If

				ftl.Dispose()
				ftl = Nothing
			End If

			' Reached with a converted template from either branch.
			If Not objTrack Is Nothing Then
				' On a monochrome device both the black-and-white and colour print settings are
				' reset with SetDefault after conversion, overriding what the template supplied.
				If blnIsMono Then
					'モノクロの場合は、ありえない値をセット
					objTrack.TrackSetting.BwPrint.SetDefault()
					objTrack.TrackSetting.ColorPrint.SetDefault()
				End If

				'部門フォームにデータを送る
				Dim fue As FEdit = New FEdit(m_ParameterInfo, m_DeviceInfo, True)

				With objTrack
					' The new entry is Empty while in the dialog. It becomes Appended with
					' IsDisplayValue True only when confirmed.
					.IsDisplayValue = False
					.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
				End With

				With fue
					' The new track will be appended at the end, so its index equals the current
					' row count.
					.ListIndex = lstTrack.Items.Count
					' Two separate copies: the dialog edits EditTrackInfo while OriginalTrackInfo
					' keeps the unedited template result.
					.EditTrackInfo = objTrack.Copy
					.OriginalTrackInfo = objTrack.Copy
					' A track that has not been saved yet owns no boxes.
					.TrackBoxCount = 0

					'フォームを表示
					If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

						'編集後の値を追加する
						.EditTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
						.EditTrackInfo.IsDisplayValue = True
						' Appended to the end of the working collection, so after DispListView it
						' is the last row; DispListView selects row 0, which is why the selection
						' is cleared and the last row selected instead.
						m_DeviceInfo.DeviceData.Authentication.TrackCollection.Add(.EditTrackInfo)

						'データ数取得
						intAddIndex = GetDataCount()

						'リスト再表示
						DispListView()

						'選択項目なし
						ClearSelectedRow()

						'追加データを選択状態へ
						lstTrack.Items(lstTrack.Items.Count - 1).Selected = True

						'ボタン状態更新
						SetButtonsEnabled()

						'Treeに反映
						m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
					End If
				End With

				fue.Dispose()
			End If

			' Focus returns to the list whether or not a track was added.
			lstTrack.Focus()

		End Sub

		''' <summary>
		''' リスト内の選択全解除
		''' </summary>
		''' <remarks></remarks>
		Private Sub ClearSelectedRow()
			For Each tmpListViewItem As ListViewItem In lstTrack.SelectedItems
				tmpListViewItem.Selected = False
			Next
		End Sub

		''' <summary>
		''' 編集ボタンが押された時に呼ばれる
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
			' No selection shows an error; one selected track opens the full editor, several open
			' the merged editor.
			Select Case lstTrack.SelectedItems.Count
				Case 0
					myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
					Exit Sub
				Case 1
					SingleEdit()
				Case Else
					MultiEdit()
			End Select
		End Sub

		''' <summary>
		''' 複数選択時の編集処理
		''' </summary>
		''' <remarks></remarks>
		Private Sub MultiEdit()

			' Filled by GetList with the per-field comparison of the selected tracks, then read by
			' FEdit and SetList, so the same instance must flow through all three.
			Dim objEditState As New CTrackEditState

			'各項目の比較結果をセットして返す
			Dim addAddressInfo As CTrackInfo = GetList(objEditState)

			' Several tracks have no single baseline, so a default track serves as the original.
			Dim objDefaultInfo As New CTrackInfo
			objDefaultInfo.SetDefault()

			' Created with False, where the add and single-edit paths pass True.
			Dim fue As New FEdit(m_ParameterInfo, m_DeviceInfo, False)

			With fue
				' ListIndex -1 ties the editor to no single row.
				.ListIndex = -1
				.EditState = objEditState
				.EditTrackInfo = addAddressInfo
				.OriginalTrackInfo = objDefaultInfo
				.TrackBoxCount = 0

				'フォームを表示
				If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
					'編集後の値を '取得し
					'リストの値を更新
					SetList(.EditTrackInfo, objEditState)

					' The row count is unchanged, so only the existing rows are rewritten.
					UpDateListView()

					lstTrack.Focus()

					'Treeに反映
					m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
				End If

			End With
			fue.Dispose()

		End Sub

		''' <summary>
		''' 編集したデータをListViewに書き戻します。
		''' </summary>
		''' <param name="objEdit"></param>
		''' <remarks></remarks>
		Private Sub SetList(ByVal objEdit As CTrackInfo, ByVal objEditState As CTrackEditState)
			' For each selected row, every edited field is handed together with the track's own
			' field to the matching member of objEditState, and then the track's EditFlag is
			' recomputed.
			Dim objTrackInfo As CTrackInfo
			Dim i As Integer
			Dim intObjectIndex As Integer
			Dim strErrorMessage As String = ""

			' Walks SelectedItems in selection order, the same order SelectedObjectIndex uses.
			For i = 0 To lstTrack.SelectedItems.Count - 1

				' After the fields are moved the flag is chosen in this order: a failed
				' CTrack.Validator check against the whole collection gives ErrorModify; an index
				' past the end of the baseline gives Entry (with 5 baseline tracks, index 5 gives
				' 6 > 5); an object equal to its baseline gives NoChange; anything else gives
				' Edited.
				intObjectIndex = SelectedObjectIndex(i)
				' The stored track is modified in place, so the moved values land directly in the
				' working collection.
				objTrackInfo = [GetObject](intObjectIndex)

				' The fields passed here are the same ones GetList compared, so what the edit
				' state recorded there applies to this write-back.
				With objEditState
					'パスワード
					.PasswordText.Move(objEdit.TrackSetting.TrackPassword, objTrackInfo.TrackSetting.TrackPassword)

					'部門ID
					.TrackInfoText.Move(objEdit.TrackSetting.TrackInfo, objTrackInfo.TrackSetting.TrackInfo)

					'部門印刷
					.ColorEnabledCheck.Move(objEdit.TrackSetting.ColorPrint.IsPrint, objTrackInfo.TrackSetting.ColorPrint.IsPrint)
					.BwEnabledCheck.Move(objEdit.TrackSetting.BwPrint.IsPrint, objTrackInfo.TrackSetting.BwPrint.IsPrint)

					.ColorSendEnabledCheck.Move(objEdit.TrackSetting.ColorSend.IsSend, objTrackInfo.TrackSetting.ColorSend.IsSend)

					'回数制限
					.LimitSetting.Move(objEdit.TrackSetting, objTrackInfo.TrackSetting, objEdit.IsExecuteCounterClear, objTrackInfo.IsExecuteCounterClear)
					'ボックス制限
					.BoxLimitSetting.Move(objEdit.TrackSetting, objTrackInfo.TrackSetting)
					'アカウント停止
					.AccountStopSetting.Move(objEdit.TrackSetting.IsAccountStop, objTrackInfo.TrackSetting.IsAccountStop)

					'コピーカスタム機能選択
					.CopyCustomPatternEnable.Move(objEdit.TrackSetting.CopyCustomPattern.IsEnable, objTrackInfo.TrackSetting.CopyCustomPattern.IsEnable)

					'スキャン：カスタム機能選択
					.ScanCustomPatternEnable.Move(objEdit.TrackSetting.ScanCustomPattern.IsEnable, objTrackInfo.TrackSetting.ScanCustomPattern.IsEnable)

					'コピーカスタム機能
					.CopyCustomPattern.Move(objEdit.TrackSetting.CopyCustomPattern.CustomPattern, objTrackInfo.TrackSetting.CopyCustomPattern.CustomPattern)

					'スキャン：カスタム機能
					.ScanCustomPattern.Move(objEdit.TrackSetting.ScanCustomPattern.CustomPattern, objTrackInfo.TrackSetting.ScanCustomPattern.CustomPattern)

					'ファンクション制限
					.CopyEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableCopy2, objTrackInfo.TrackSetting.FunctionLimit.EnableCopy2)
					.FaxEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableFaxSend2, objTrackInfo.TrackSetting.FunctionLimit.EnableFaxSend2)
					.PrintEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnablePrint2, objTrackInfo.TrackSetting.FunctionLimit.EnablePrint2)
					.ScanEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnableScan2, objTrackInfo.TrackSetting.FunctionLimit.EnableScan2)
					.PrintSendEnabledCheck.Move(objEdit.TrackSetting.FunctionLimit.EnablePrintSend2, objTrackInfo.TrackSetting.FunctionLimit.EnablePrintSend2)

				End With

				'編集後の状態をセット
				If CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, objTrackInfo, intObjectIndex, m_DeviceInfo.DeviceData.Authentication.TrackCollection, strErrorMessage) = False Then
					'検証エラー
					objTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.ErrorModify
				ElseIf (intObjectIndex + 1) > GetOriginalCollection.Count Then
					'新規登録
					objTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Entry
				ElseIf objTrackInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
					'編集なし
					objTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoChange
				Else
					'編集済み
					objTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Edited
				End If
			Next
		End Sub

		''' <summary>
		''' 編集対象のデータを取得する
		''' </summary>
		''' <param name="objEditState"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function GetList(ByVal objEditState As CTrackEditState) As CTrackInfo
			' Starts from a copy of the first selected track, then compares each field of that
			' copy with the same field of every other selected track through objEditState; the
			' copy, not a stored track, is returned for the editor.
			Dim objTrackInfo As CTrackInfo
			Dim objCompareInfo As CTrackInfo
			Dim i As Integer

			' Working on a copy keeps the stored first track untouched.
			objTrackInfo = [GetObject](SelectedObjectIndex(0)).Copy
			' The copy's TrackName is set to the literal "T"; TrackName is not among the compared
			' fields, and SetList does not move it back into any track.
			objTrackInfo.TrackSetting.TrackName = "T"

			' Starts at 1 because selection 0 is the base copy; with one selected track the loop
			' does not run.
			For i = 1 To lstTrack.SelectedItems.Count - 1
				objCompareInfo = [GetObject](SelectedObjectIndex(i))

				With objEditState

					'パスワード
					.PasswordText.Compare(objTrackInfo.TrackSetting.TrackPassword, objCompareInfo.TrackSetting.TrackPassword)

					'部門ID
					.TrackInfoText.Compare(objTrackInfo.TrackSetting.TrackInfo, objCompareInfo.TrackSetting.TrackInfo)

					'部門印刷
					.ColorEnabledCheck.Compare(objTrackInfo.TrackSetting.ColorPrint.IsPrint, objCompareInfo.TrackSetting.ColorPrint.IsPrint)
					.BwEnabledCheck.Compare(objTrackInfo.TrackSetting.BwPrint.IsPrint, objCompareInfo.TrackSetting.BwPrint.IsPrint)

					.ColorSendEnabledCheck.Compare(objTrackInfo.TrackSetting.ColorSend.IsSend, objCompareInfo.TrackSetting.ColorSend.IsSend)

					'回数制限
					.LimitSetting.Compare(objTrackInfo.TrackSetting, objCompareInfo.TrackSetting, objTrackInfo.IsExecuteCounterClear, objCompareInfo.IsExecuteCounterClear)
					'ボックス制限
					.BoxLimitSetting.Compare(objTrackInfo.TrackSetting, objCompareInfo.TrackSetting)
					'アカウント停止
					.AccountStopSetting.Compare(objTrackInfo.TrackSetting.IsAccountStop, objCompareInfo.TrackSetting.IsAccountStop)

					'コピーカスタム機能選択
					.CopyCustomPatternEnable.Compare(objTrackInfo.TrackSetting.CopyCustomPattern.IsEnable, objCompareInfo.TrackSetting.CopyCustomPattern.IsEnable)

					'スキャン：カスタム機能選択
					.ScanCustomPatternEnable.Compare(objTrackInfo.TrackSetting.ScanCustomPattern.IsEnable, objCompareInfo.TrackSetting.ScanCustomPattern.IsEnable)

					'コピーカスタム機能
					.CopyCustomPattern.Compare(objTrackInfo.TrackSetting.CopyCustomPattern.CustomPattern, objCompareInfo.TrackSetting.CopyCustomPattern.CustomPattern)

					'スキャン：カスタム機能
					.ScanCustomPattern.Compare(objTrackInfo.TrackSetting.ScanCustomPattern.CustomPattern, objCompareInfo.TrackSetting.ScanCustomPattern.CustomPattern)

					'ファンクション制限
					.CopyEnabledCheck.Compare(objTrackInfo.TrackSetting.FunctionLimit.EnableCopy2, objCompareInfo.TrackSetting.FunctionLimit.EnableCopy2)
					.ScanEnabledCheck.Compare(objTrackInfo.TrackSetting.FunctionLimit.EnableScan2, objCompareInfo.TrackSetting.FunctionLimit.EnableScan2)
					.FaxEnabledCheck.Compare(objTrackInfo.TrackSetting.FunctionLimit.EnableFaxSend2, objCompareInfo.TrackSetting.FunctionLimit.EnableFaxSend2)
					.PrintEnabledCheck.Compare(objTrackInfo.TrackSetting.FunctionLimit.EnablePrint2, objCompareInfo.TrackSetting.FunctionLimit.EnablePrint2)
					.PrintSendEnabledCheck.Compare(objTrackInfo.TrackSetting.FunctionLimit.EnablePrintSend2, objCompareInfo.TrackSetting.FunctionLimit.EnablePrintSend2)

				End With
			Next

			Return objTrackInfo

		End Function

		''' <summary>
		''' The baseline track collection from DeviceDataB02; entries are matched to working tracks
		''' by position only.
		''' </summary>
		Private Function GetOriginalCollection() As CTrackInfoCollection
			Return m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection
		End Function

		''' <summary>
		''' データベースオリジナル状態の情報を返す
		''' </summary>
		''' <param name="intIndex">対象のインデックス</param>
		''' <returns>オリジナル状態の情報</returns>
		''' <remarks></remarks>
		Private Function GetOriginalInfo(ByVal intIndex As Integer) As CTrackInfo
			' Returns Nothing for an index past the baseline, which is the case for tracks
			' appended in this session; with 5 baseline tracks, index 5 gives Nothing.
			If intIndex > GetOriginalCollection.Count - 1 Then
				Return Nothing
			Else
				Return GetOriginalCollection(intIndex)
			End If
		End Function

		''' <summary>
		''' 編集ボタンが押された時（単独選択時）
		''' </summary>
		''' <remarks></remarks>
		Private Sub SingleEdit()
			' Created with True, the same value the add path passes.
			Dim fue As FEdit = New FEdit(m_ParameterInfo, m_DeviceInfo, True)
			' Collection index of the one selected track, used both to fill the editor and to
			' write the result back.
			Dim intObjectIndex As Integer = SelectedObjectIndex(0)
			Dim objOriginalInfo As CTrackInfo

			With fue
				.ListIndex = intObjectIndex
				' The editor works on a copy; the stored track changes only when the result is
				' written back on OK.
				.EditTrackInfo = [GetObject](intObjectIndex).Copy

				' The baseline given to the editor is a default track for tracks in error or
				' appended in this session, and otherwise a copy of the baseline at the same
				' index.
				If [GetObject](intObjectIndex).IsError() Then
					'エラーデータ
					objOriginalInfo = New CTrackInfo
					objOriginalInfo.SetDefault()
				ElseIf [GetObject](intObjectIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
					'新規データ
					objOriginalInfo = New CTrackInfo
					objOriginalInfo.SetDefault()
				Else
					'既存データ
					objOriginalInfo = GetOriginalInfo(intObjectIndex).Copy
				End If

				.OriginalTrackInfo = objOriginalInfo
				' Boxes are counted by the baseline's TrackID in the baseline box list.
				.TrackBoxCount = CTrack.GetTrackBoxCount(objOriginalInfo.TrackSetting.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList)

				'フォームを表示
				If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
					' The flag rules match SetList except that no single-track validation comes
					' first; every track is validated afterwards through AllValidator.
					If (intObjectIndex + 1) > GetOriginalCollection.Count Then
						'新規登録
						.EditTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Entry
					ElseIf .EditTrackInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
						'編集なし
						.EditTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoChange
					Else
						'編集済み
						.EditTrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Edited
					End If

					'部門を隠す場合も想定されるので、他の部門が正しくチェックされるように、全ての部門について検証をしなければならない。
					[GetObject](intObjectIndex) = .EditTrackInfo

					' Runs after the write-back so the edited track is part of the collection
					' being checked, and before the counts and rows are refreshed so the status
					' column shows the resulting flags.
					CTrack.AllValidator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
										m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
										m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
										m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection, _
										m_DeviceInfo.IsMonoMachine)

					'データ数取得
					GetDataCount()

					'リスト内容更新
					UpDateListView()
				End If

			End With

			' Buttons, focus and the tree are refreshed even when the dialog was cancelled.
			SetButtonsEnabled()

			fue.Dispose()

			lstTrack.Focus()

			'Treeに反映
			m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

		End Sub

		''' <summary>
		''' データ数を取得する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function GetDataCount() As Integer
			' CTrack.DataCount receives the authentication data and the variables for the maximum,
			' the entry count and myEmptyCount; the maximum only feeds the label, the entry count
			' is also returned, and myEmptyCount is kept for IsDataFull.
			Dim intMaxCount As Integer
			Dim intEmptyCount As Integer

			CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intEmptyCount)

			DispEntryCount(myEntryCount, intMaxCount)

			Return myEntryCount

		End Function

		''' <summary>
		''' アドレスの表示数を表示する
		''' </summary>
		''' <param name="intEntryCount">表示数</param>
		''' <param name="intMaxCount">最大登録数</param>
		''' <remarks></remarks>
		Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
			' For example 12 entries and a maximum of 1000 give "12 / 1000" followed by
			' myItemUnit.
			lblTrackItemCount.Text = intEntryCount.ToString & mySpltUnit & intMaxCount.ToString & myItemUnit
		End Sub

		''' <summary>
		''' Applies the chosen box option to boxes in the working box list owned by a deleted track:
		''' only boxes whose TrackID equals the track's and whose attribute is "Group" are touched.
		''' "Delete" marks them Deleted, while "Public" marks them Edited, sets their attribute to
		''' "Public" and clears the creator's user name. It returns True if any box changed; any
		''' other option changes nothing.
		''' </summary>
		Private Function UpdataBoxStatus4DeleteTrack(ByVal objTrack As CTrackInfo, ByVal BoxOption As String) As Boolean
			Dim blnRtn As Boolean = False
			With m_DeviceInfo.DeviceData.DeviceBox
				For intBoxIndex As Integer = 0 To .UserBoxList.Count - 1

					'ユーザーボックスでない時は飛ばす
					If .UserBoxList(intBoxIndex).ComInf.BoxAttribute.Attribute = "Private" Then
						Continue For
					End If

					If .UserBoxList(intBoxIndex).TrackID.Equals(objTrack.TrackSetting.TrackID) AndAlso
					   .UserBoxList(intBoxIndex).ComInf.BoxAttribute.Attribute = "Group" Then
						'選択アドレスのインデックスとボックスのアドレスインデックスが合っている時

						If BoxOption = "Delete" Then

							'部門のオーナーボックスを削除
							.UserBoxList(intBoxIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
							blnRtn = True
						ElseIf BoxOption = "Public" Then
							.UserBoxList(intBoxIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Edited
							.UserBoxList(intBoxIndex).ComInf.BoxAttribute.Attribute = "Public"
							.UserBoxList(intBoxIndex).CreateInf.UserName = ""
							blnRtn = True
						End If

					End If

				Next
			End With

			Return blnRtn

		End Function

		''' <summary>
		''' 削除ボタンを押された時に呼ばれる
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
			Dim i As Integer
			Dim strTrackName As String
			Dim objTrack As CTrackInfo
			' Names of tracks left undeleted because they own too many boxes, keyed by TrackID so
			' a repeated ID keeps one entry.
			Dim dt As New Hashtable
			Dim IsUpdateBoxInfo As Boolean = False
			Dim IsVisibleBoxLimit As Boolean = False
			' Stays empty when no selected track owns boxes; the deletion loop then falls back to
			' "Public".
			Dim strBoxDeleteOption As String = String.Empty
			Dim strTrackID As String

			Dim objOriginalInfo As CTrackInfo
			Dim tmpObjTrack As CTrackInfo

			' This first pass only decides which confirmation to show: if any selected track owns
			' at least one box, the box-delete dialog replaces the plain yes/no question.
			For i = lstTrack.SelectedItems.Count - 1 To 0 Step -1
				objTrack = SelectedObject(i)
				If (CountOwnerBox(objTrack.TrackSetting.TrackID) > 0) Then
					IsVisibleBoxLimit = True
					Exit For
				End If

			Next

			If (IsVisibleBoxLimit) Then
				Dim fdb As New Common.FDialogBoxDelete(m_ParameterInfo, "")

				fdb.HelpKeyWord = "/data/PSDA_1deviceAuthSetting.html#track"
				fdb.ParentType = "track"

				' Cancelling leaves every track and box unchanged.
				Dim dlgrtn As DialogResult = fdb.ShowDialog()
				If dlgrtn = System.Windows.Forms.DialogResult.OK Then
					' Choosing to delete boxes also sets UserTrackBoxDeleteON on the parameter
					' info; keeping them selects "Public".
					If (fdb.BOXDeleteOption = True) Then

						'■ボックス情報の編集
						strBoxDeleteOption = "Delete"
						m_ParameterInfo.UserTrackBoxDeleteON = True
					Else
						strBoxDeleteOption = "Public"
					End If
				Else
					Exit Sub
				End If

			Else
				'■「ユーザ部門を削除しますか？」メッセージの表示
				If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> System.Windows.Forms.DialogResult.Yes Then
					Exit Sub
				End If
			End If

			' Walks the selection from the end so that removing a row by SelectedIndices(i) does
			' not shift the indexes of rows still to be visited.
			For i = lstTrack.SelectedItems.Count - 1 To 0 Step -1

				'■選択行の行数取得
				objTrack = SelectedObject(i)

				strTrackName = objTrack.TrackSetting.TrackName

				' A track with a non-empty ID other than "0" that owns more than 150 boxes is
				' skipped and reported below; for example one owning 151 boxes stays as it is.
				If (Not objTrack.TrackSetting.TrackID Is Nothing AndAlso objTrack.TrackSetting.TrackID.Length > 0) AndAlso (Not objTrack.TrackSetting.TrackID.Equals("0") AndAlso CountOwnerBox(objTrack.TrackSetting.TrackID) > 150) Then
					dt.Item(objTrack.TrackSetting.TrackID) = objTrack.TrackSetting.TrackName
					Continue For
				Else

					' A track with no baseline entry is removed outright from both the collection
					' and the list; one with a baseline stays in place, flagged Deleted, with the
					' box option recorded in BoxOperation.
					objOriginalInfo = GetOriginalInfo(SelectedObjectIndex(i))
					tmpObjTrack = objTrack
					strTrackID = tmpObjTrack.TrackSetting.TrackID

					If (objOriginalInfo Is Nothing) Then

						m_DeviceInfo.DeviceData.Authentication.TrackCollection.Remove(objTrack)

						'ListViewのitem消去
						With lstTrack
							' SelectedIndices(i) is read before the row is deselected, since
							' deselecting removes it from the selection.
							Dim intSelectItem As Integer = CInt(.SelectedIndices(i))
							.Items(intSelectItem).Selected = False
							.Items(intSelectItem).Remove()

						End With

					Else

						tmpObjTrack.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
						tmpObjTrack.TrackSetting.TrackID = strTrackID
						' The plain confirmation path offers no box choice, so "Public" is used.
						If strBoxDeleteOption = String.Empty Then strBoxDeleteOption = "Public"
						tmpObjTrack.TrackSetting.BoxOperation = strBoxDeleteOption

						' Boxes are updated only for tracks that stay in the list flagged Deleted.
						IsUpdateBoxInfo = IsUpdateBoxInfo Or UpdataBoxStatus4DeleteTrack(objTrack, strBoxDeleteOption)

					End If

					' Users pointing at the deleted track lose their track link, for removed and
					' flagged tracks alike.
					If CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
						delUserTrack(strTrackID)
					End If

				End If

			Next

			' Tracks skipped for owning too many boxes are reported: several names give one line
			' each plus a summary formatted with 151, and a single name gives one message
			' formatted with the name and 151.
			If dt.Count > 0 Then
				Dim strerror As String = ""
				
				If (dt.Count > 1) Then
					'部門名0 を超えています。
					'部門名1 を超えています。
					'部門名N を超えています。
					'1017に設定可能な部門登録は 個までです。
					'1 または、2 に設定可能な部門登録は個までです。
					For Each tmptrackname As String In dt.Values
						strerror &= String.Format(CResource.GetResource("Message_Error_Tracks", "", ""), tmptrackname) & vbNewLine
					Next
					myMessageBox.ShowErrorMsgJapanese(strerror & String.Format(CResource.GetResource("Message_Error_TooMachTrackslist", "", ""), 151), "")
				Else
					For Each tmptrackname As String In dt.Values
						' The single entry is picked by iterating the values, since a Hashtable
						' has no index by position.
						strerror = tmptrackname
					Next

					'部門名0 を超えています。
					'1017に設定可能な部門登録は 個までです。
					'1 または、2 に設定可能な部門登録は個までです。
					myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachTrackBox", "", ""), strerror, 151), "")
				End If

			End If
			'>>インデックス作成
			With m_DeviceInfo.DeviceData.Authentication
				' Removing rows broke the Tag sequence, so rows are re-tagged 0 to n-1 in order;
				' this needs the row count to equal the collection count, which holds because
				' removed tracks lost both their row and their entry. The tags are strings here,
				' which CInt in GetObjectIndex accepts.
				If .TrackCollection.Count > 0 Then
					Dim intForCount As Integer
					For intForCount = 0 To .TrackCollection.Count - 1
						'ListView列のTagにデータを保持
						lstTrack.Items(intForCount).Tag = intForCount.ToString
					Next
				End If
			End With

			'チェックを行う
			'部門を隠す場合も想定されるので、他の部門が正しくチェックされるように、全ての部門について検証をしなければならない。
			With m_DeviceInfo.DeviceData
				' Runs after the re-tagging and before the counts and rows are refreshed, so the
				' status column shows the new validation flags.
				CTrack.AllValidator(.Authentication.AuthSetting,
									.DeviceAdminSetting.PermanentSetting.Security,
									.Authentication.TrackCollection,
									m_DeviceInfo.DeviceDataB02.Authentication.TrackCollection,
									m_DeviceInfo.IsMonoMachine)
			End With

			'データ数取得
			GetDataCount()

			'更新処理が完了したときに呼ばれる
			UpDateListView()

			SetButtonsEnabled()

			lstTrack.Focus()

			' Unlike the other handlers, delete also calls UpdateListViewByDeleteTrackAuth and
			' passes True as the last UpdateTree argument.
			m_ParameterInfo.UpdateListViewByDeleteTrackAuth()

			'Treeに反映
			m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, True)

		End Sub

#Region "■共通処理"

#Region "●ListView処理共通"
		''' <summary>
		''' オブジェクトの情報を取り扱います
		''' </summary>
		''' <param name="intObjectIndex">オブジェクトのインデックス</param>
		''' <remarks></remarks>
		Default Friend Property [GetObject](ByVal intObjectIndex As Integer) As CTrackInfo
			Get
				' Reads the working collection at the index a row's Tag holds; the setter replaces
				' the entry, as SingleEdit does on OK.
				Return m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex)
			End Get
			Set(ByVal Value As CTrackInfo)
				m_DeviceInfo.DeviceData.Authentication.TrackCollection(intObjectIndex) = Value
			End Set
		End Property

		''' <summary>
		''' ListViewItemからインデックスをゲットする
		''' </summary>
		''' <param name="intListViewItem"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
			' CInt accepts both the Integer tags set by DispListView and the string tags set after
			' a delete.
			Return CInt(intListViewItem.Tag)
		End Function

		''' <summary>
		''' 選択されている行のオブジェクトを返します。
		''' </summary>
		''' <param name="intSelectedIndex">選択の順番</param>
		''' <returns>オブジェクト情報</returns>
		''' <remarks></remarks>
		Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CTrackInfo
			Dim intObjectIndex As Integer

			intObjectIndex = SelectedObjectIndex(intSelectedIndex)

			' -1 from SelectedObjectIndex (an empty list or no selection) gives Nothing.
			If intObjectIndex < 0 Then
				Return Nothing
			Else
				Return [GetObject](intObjectIndex)
			End If
		End Function

		''' <summary>
		''' 選択されているListViewIndexに対応するオブジェクトインデックスを返します。
		''' </summary>
		''' <param name="intSelectedIndex">選択の順番</param>
		''' <returns>オブジェクトインデックス</returns>
		''' <remarks></remarks>
		Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
			' intSelectedIndex counts within the selection, not the list: 0 is the first selected
			' row.
			If lstTrack.Items.Count = 0 Then
				Return -1
			End If

			If lstTrack.SelectedItems.Count = 0 Then
				Return -1
			Else
				Return GetObjectIndex(lstTrack.SelectedItems(intSelectedIndex))
			End If

		End Function


#End Region

#Region "●取扱い機能のボタン処理共通"
		''' <summary>
		''' 取扱い機能のボタン状態を選択状態によって制御する
		''' </summary>
		''' <remarks></remarks>
		Public Sub SetButtonsEnabled()
			' With nothing selected, Edit, Delete and Copy are off; with one track they follow
			' whether it exists and is not deleted; with several, Edit needs every track to be an
			' entry and none deleted, while Delete and Copy only need none deleted. Add is on
			' while myEmptyCount is not zero, Paste needs clipboard tracks and that same
			' condition, column settings are always on, and any selected track in error turns Copy
			' off.
			Dim objDataEmpty As CParameterInfo.DataEmptyStatus
			Dim objDataExist As CParameterInfo.DataExistStatus
			Dim bolEditedTrack As Boolean
			Dim bolDeletedTrack As Boolean

			' Computed once from IsDataFull and used only for Paste.
			objDataEmpty = GetEmptyUnder()
			Select Case lstTrack.SelectedItems.Count
				Case 0
					'■ボタン（編集・削除活性化・非活性）
					SetEnabledEditButton(False)
					SetEnabledDeleteButton(False)

					'■No欄追加ボタン（活性化・非活性）
					SetEnabledAddButton(IsDataFull)

					'■ボタン（コピー）
					SetEnabledCopyButton(False)

				Case 1
					'■選択行のデータ状態
					GetSelectedRowStatus(objDataExist, bolEditedTrack, bolDeletedTrack)

					Dim objTrack As CTrackInfo
					objTrack = SelectedObject(0)
					' A missing or non-existing track disables Edit, Delete and Copy.
					If Not objTrack Is Nothing AndAlso objTrack.IsExist Then
						SetEnabledEditButton(Not bolDeletedTrack)
						SetEnabledDeleteButton(Not bolDeletedTrack)

						'■No欄追加ボタン（活性化・非活性）
						SetEnabledAddButton(IsDataFull)

						'■ボタン（コピー）
						SetEnabledCopyButton(Not bolDeletedTrack)
					Else
						SetEnabledEditButton(False)
						SetEnabledDeleteButton(False)

						'■No欄追加ボタン（活性化・非活性）
						SetEnabledAddButton(IsDataFull)

						'■ボタン（コピー）
						SetEnabledCopyButton(False)
					End If
				Case Else
					'■選択行のデータ状態
					GetSelectedRowStatus(objDataExist, bolEditedTrack, bolDeletedTrack)

					'■ボタン（編集・削除活性化・非活性）
					SetEnabledEditButton(bolEditedTrack And (Not bolDeletedTrack))
					SetEnabledDeleteButton(Not bolDeletedTrack)

					'■No欄追加ボタン（活性化・非活性）
					SetEnabledAddButton(IsDataFull)

					'■ボタン（コピー）
					SetEnabledCopyButton(Not bolDeletedTrack)
			End Select

			'■ボタン（貼付）
			SetEnabledPasteButton(IsExistCopyData(objDataEmpty))

			'■項目設定ボタン（活性化・非活性）
			SetEnabledSetDispItemButton(True)

			'選択項目にエラーがある場合は無効にする
			If isSelectedErrorData() Then
				' Applied last so it overrides the Copy state set in any case above.
				SetEnabledCopyButton(False)
			End If

		End Sub
		''' <summary>
		''' No欄追加ボタン（活性化・非活性）処理
		''' </summary>
		''' <remarks></remarks>
		Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
			' Normal while myEmptyCount is not zero, LimitOver when it is zero.
			If IsDataFull() Then
				Return CParameterInfo.DataEmptyStatus.Normal
			Else
				Return CParameterInfo.DataEmptyStatus.LimitOver
			End If
		End Function

		''' <summary>
		''' 選択項目にエラーがあるかを確認する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function isSelectedErrorData() As Boolean

			' Stops at the first selected track flagged ErrorModify or ErrorRegist.
			For Each lvi As ListViewItem In lstTrack.SelectedItems
				Select Case [GetObject](GetObjectIndex(lvi)).EditFlag
					Case Device.Common.CEnumDefine.EEditFlag.ErrorModify, Device.Common.CEnumDefine.EEditFlag.ErrorRegist
						Return True
				End Select
			Next

			Return False
		End Function

		''' <summary>
		''' 貼り付けボタンを有効にするかどうか判断する
		''' </summary>
		''' <param name="objDataEmpty"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
			' No copied tracks means no paste; otherwise paste follows the empty-count status, and
			' a value matching neither case falls off the end of the function, which then returns
			' False.
			If m_ParameterInfo.FDeviceView.ClipBoardCountTrack = 0 Then
				Return False
			Else
				Select Case objDataEmpty
					Case CParameterInfo.DataEmptyStatus.Normal
						Return True
					Case CParameterInfo.DataEmptyStatus.LimitOver
						Return False
				End Select
			End If
		End Function

		''' <summary>
		''' 貼付処理に関する制御処理
		''' </summary>
		''' <param name="objDataEmpty"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
			Select Case objDataEmpty
				Case CParameterInfo.DataEmptyStatus.Normal
					Return True
				Case CParameterInfo.DataEmptyStatus.LimitOver
					Return False
			End Select
		End Function

		''' <summary>
		''' 選択されているデータが存在するか
		''' </summary>
		''' <param name="objDataExist"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
			Select Case objDataExist
				Case CParameterInfo.DataExistStatus.ExistEntryData
					Return True
				Case CParameterInfo.DataExistStatus.NoEntryData
					Return False
			End Select
		End Function

		''' <summary>
		''' 部門がいっぱいかを返す
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function IsDataFull() As Boolean
			' True while myEmptyCount is not zero; the callers use it to allow adding and pasting.
			If myEmptyCount = 0 Then Return False
			Return True

		End Function

		''' <summary>
		''' 選択されているデータの状態を返す
		''' </summary>
		''' <param name="objDataExist"></param>
		''' <param name="bolAllEdited"></param>
		''' <param name="bolDeleted"></param>
		''' <remarks></remarks>
		Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
			' Counts IsEntry, IsExist and IsDeleted among the selected tracks; if any selected row
			' has no track, it reports NoEntryData with both flags False and stops. bolAllEdited
			' is True only when every selected track is an entry (3 selected with 2 entries gives
			' False), and bolDeleted is True when any one is deleted.
			Dim i As Integer
			Dim intEditCount As Integer
			Dim intExistCount As Integer
			Dim intDeleteCount As Integer

			For i = 0 To lstTrack.SelectedItems.Count - 1
				If SelectedObject(i) Is Nothing Then
					objDataExist = CParameterInfo.DataExistStatus.NoEntryData
					bolAllEdited = False
					bolDeleted = False
					Exit Sub
				Else
					Dim objTrack As CTrackInfo = SelectedObject(i)

					If objTrack.IsEntry Then
						intEditCount += 1
					End If

					If objTrack.IsExist Then
						intExistCount += 1
					End If

					If objTrack.IsDeleted Then
						intDeleteCount += 1
					End If

				End If
			Next

			If intExistCount = 0 Then
				objDataExist = CParameterInfo.DataExistStatus.NoEntryData
			Else
				objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
			End If

			If intEditCount = lstTrack.SelectedItems.Count Then
				bolAllEdited = True
			Else
				bolAllEdited = False
			End If

			If intDeleteCount > 0 Then
				bolDeleted = True
			Else
				bolDeleted = False
			End If

		End Sub

		''' <summary>
		''' 編集ボタン、編集メニューの有効・無効を設定する
		''' </summary>
		''' <param name="blnEnabled"></param>
		''' <remarks></remarks>
		Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
			' The button, the context menu item and the main-window menu item are switched
			' together so the three ways to reach the command agree; the other SetEnabled methods
			' follow the same pattern.
			btnEdit_AcsD.Enabled = blnEnabled
			ctmEdit.Enabled = blnEnabled
			m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
		End Sub

		''' <summary>
		''' 削除ボタン、編集メニューの有効・無効を設定する
		''' </summary>
		''' <param name="blnEnabled"></param>
		''' <remarks></remarks>
		Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
			btnDelete_Acs.Enabled = blnEnabled
			ctmRemove.Enabled = blnEnabled
			m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
		End Sub

		''' <summary>
		''' 追加ボタン、編集メニューの有効・無効を設定する
		''' </summary>
		''' <param name="blnEnabled"></param>
		''' <remarks></remarks>
		Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
			btnAdd_AcsD.Enabled = blnEnabled
			ctmAppend.Enabled = blnEnabled
			m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
		End Sub

		''' <summary>
		''' 項目設定ボタンの有効・無効を設定する
		''' </summary>
		''' <param name="blnEnabled"></param>
		''' <remarks></remarks>
		Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
			btnListColumnSetting_AcsD.Enabled = blnEnabled
			ctmListColumnSetting.Enabled = blnEnabled
			m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
		End Sub

		''' <summary>
		''' コピーボタンの有効・無効を設定する
		''' </summary>
		''' <param name="bEnabled">有効：True/無効：False</param>
		''' <remarks></remarks>
		Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
			' Copy has no button here, only the context and main menu items.
			ctmCopy.Enabled = bEnabled
			m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
		End Sub

		''' <summary>
		''' 貼付ボタンの有効・無効を設定する
		''' </summary>
		''' <param name="bEnabled">有効：True/無効：False</param>
		''' <remarks></remarks>
		Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
			ctmPaste.Enabled = bEnabled
			m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
		End Sub
#End Region

#Region "●イベント"
		''' <summary>
		''' KeyUpにより呼ばれる処理（再掲）
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks>ListView等のOwnerDrawのKeyUp時</remarks>
		Private Sub lstTrack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
			' キーが押されたときの処理
			SetButtonsEnabled()
		End Sub

		''' <summary>
		''' MouseUpにより呼ばれる処理（再掲）
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks>ListView等のOwnerDrawのMouseUp時最後に呼び出し（デリゲート設定）</remarks>
		Private Sub lstTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
			' マウスのボタンが押されたときの処理
			SetButtonsEnabled()
		End Sub

		''' <summary>
		''' 回数クリアメニュー
		''' </summary>
		''' <remarks></remarks>
		Public Sub ClearCounterProcess()
			' Without any track there is nothing to clear, so an error is shown and no dialog
			' opens.
			If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
				myMessageBox.ShowErrorMsg("Error_NoData", "")
				Exit Sub
			End If

			Dim fcc As FCounterClear
			With myResultCounterLimitSetting
				' The target is the selection when any row is selected, otherwise every track;
				' GetCountType then writes the limit-on counts and the target count into the
				' shared result object that the dialog reads.
				.SelectedItemCount = lstTrack.SelectedItems.Count
				If .SelectedItemCount > 0 Then
					.Target = CResultCounterLimitSetting.TargetType.SelectedItem
				Else
					.Target = CResultCounterLimitSetting.TargetType.AllItem
				End If
				Select Case .Target
					Case CResultCounterLimitSetting.TargetType.SelectedItem
						GetCountType(CResultCounterLimitSetting.TargetType.SelectedItem, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
					Case CResultCounterLimitSetting.TargetType.AllItem
						GetCountType(CResultCounterLimitSetting.TargetType.AllItem, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
				End Select
			End With

			fcc = New FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
			With fcc
				If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
					' On OK each target track is updated from the dialog result and its row
					' rewritten in place; the all-items loop uses row index i as the collection
					' index, relying on row i showing track i.
					Select Case myResultCounterLimitSetting.Target
						Case CResultCounterLimitSetting.TargetType.SelectedItem
							Dim i As Integer
							For i = 0 To lstTrack.SelectedItems.Count - 1
								myResultCounterLimitSetting.UpdateCounterClearSettingTrack(SelectedObject(i))
								DispListViewItem(lstTrack.SelectedItems(i))
							Next
						Case CResultCounterLimitSetting.TargetType.AllItem
							Dim i As Integer
							For i = 0 To lstTrack.Items.Count - 1
								myResultCounterLimitSetting.UpdateCounterClearSettingTrack([GetObject](i))
								DispListViewItem(lstTrack.Items(i))
							Next
					End Select
				End If

				' リストアイコンの活性、非活性を設定
				SetButtonsEnabled()

				.Dispose()
			End With

			fcc = Nothing

			' Buttons, focus and the tree are refreshed whether or not the dialog returned OK.
			lstTrack.Focus()

			'Treeに反映
			m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

		End Sub

		''' <summary>
		''' 回数制限設定メニュー
		''' </summary>
		''' <remarks></remarks>
		Public Sub CounterLimitSettingProcess()
			' Same flow as ClearCounterProcess, but the dialog sets limits and each track is
			' updated together with the UserAndTrack setting.
			If m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count = 0 Then
				myMessageBox.ShowErrorMsg("Error_NoData", "")
				Exit Sub
			End If

			Dim fcl As FCounterLimit
			With myResultCounterLimitSetting
				.SelectedItemCount = lstTrack.SelectedItems.Count
				If .SelectedItemCount > 0 Then
					.Target = CResultCounterLimitSetting.TargetType.SelectedItem
				Else
					.Target = CResultCounterLimitSetting.TargetType.AllItem
				End If
				Select Case .Target
					Case CResultCounterLimitSetting.TargetType.SelectedItem
						GetCountType(CResultCounterLimitSetting.TargetType.SelectedItem, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
					Case CResultCounterLimitSetting.TargetType.AllItem
						GetCountType(CResultCounterLimitSetting.TargetType.AllItem, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
				End Select
			End With

			fcl = New FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
			With fcl
				If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
					Select Case myResultCounterLimitSetting.Target
						Case CResultCounterLimitSetting.TargetType.SelectedItem
							Dim i As Integer
							For i = 0 To lstTrack.SelectedItems.Count - 1
								' UserAndTrack is the same setting GetItemData uses to pick the
								' colour and black-and-white counters shown in the rows rewritten
								' here.
								myResultCounterLimitSetting.UpdateLimitSettingTrack(SelectedObject(i), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
								DispListViewItem(lstTrack.SelectedItems(i))
							Next
						Case CResultCounterLimitSetting.TargetType.AllItem
							Dim i As Integer
							For i = 0 To lstTrack.Items.Count - 1
								myResultCounterLimitSetting.UpdateLimitSettingTrack([GetObject](i), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
								DispListViewItem(lstTrack.Items(i))
							Next
					End Select
				End If

				' リストアイコンの活性、非活性を設定
				SetButtonsEnabled()

				.Dispose()
			End With

			fcl = Nothing

			lstTrack.Focus()

			'Treeに反映
			m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

		End Sub

		''' <summary>
		''' カウント対象数を返す
		''' </summary>
		''' <param name="objTargetType"></param>
		''' <param name="intTotalLimitOnCount">トータル制限があるユーザの数が返る(挙げられる)</param>
		''' <param name="intColorLimitOnCount">フルカラー制限があるユーザの数が返る(挙げられる)</param>
		''' <param name="intBwLimitOnCount">白黒制限があるユーザの数が返る(挙げられる)</param>
		''' <param name="intDataCount"></param>
		''' <remarks></remarks>
		Private Sub GetCountType( _
				ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
				ByRef intTotalLimitOnCount As Integer, _
				ByRef intColorLimitOnCount As Integer, _
				ByRef intBwLimitOnCount As Integer, _
				ByRef intDataCount As Integer _
			)
			' The counters are zeroed first because they are passed by reference and may still
			' hold values from an earlier call.
			intTotalLimitOnCount = 0
			intColorLimitOnCount = 0
			intBwLimitOnCount = 0
			' Counts the target tracks whose total, colour and black-and-white print limits are
			' on, plus the number of targets: 3 selected tracks, two with a total limit and one
			' with a colour limit, give 2, 1, 0 and 3.
			Select Case objTargetType
				Case CResultCounterLimitSetting.TargetType.SelectedItem
					'選択されているユーザーのカウント値    
					intDataCount = lstTrack.SelectedItems.Count

					Dim i As Integer
					For i = 0 To lstTrack.SelectedItems.Count - 1
						With SelectedObject(i).TrackSetting
							If .TotalPrint.IsLimitOn Then
								intTotalLimitOnCount = intTotalLimitOnCount + 1
							End If
							If .ColorPrint.IsLimitOn Then
								intColorLimitOnCount = intColorLimitOnCount + 1
							End If
							If .BwPrint.IsLimitOn Then
								intBwLimitOnCount = intBwLimitOnCount + 1
							End If
						End With
					Next

				Case CResultCounterLimitSetting.TargetType.AllItem
					'登録されているすべてのユーザー
					intDataCount = lstTrack.Items.Count

					Dim i As Integer
					' The row index doubles as the collection index here.
					For i = 0 To lstTrack.Items.Count - 1
						With [GetObject](i).TrackSetting
							If .TotalPrint.IsLimitOn Then
								intTotalLimitOnCount = intTotalLimitOnCount + 1
							End If
							If .ColorPrint.IsLimitOn Then
								intColorLimitOnCount = intColorLimitOnCount + 1
							End If
							If .BwPrint.IsLimitOn Then
								intBwLimitOnCount = intBwLimitOnCount + 1
							End If
						End With
					Next
			End Select
		End Sub

		''' <summary>
		''' ListViewのダブルクリック時にイベントを発する
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub lstTrack_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

			' PerformClick raises Click only when the button can be selected, so a disabled Edit
			' button also blocks the double-click.
			btnEdit_AcsD.PerformClick()

		End Sub

		''' <summary>
		''' 編集ボタンを呼ぶイベント
		''' </summary>
		''' <param name="sender">sender</param>
		''' <param name="e">イベント</param>
		''' <remarks></remarks>
		Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
			btnEdit_AcsD.PerformClick()
		End Sub

		''' <summary>
		''' 削除ボタンを呼ぶイベント
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
			btnDelete_Acs.PerformClick()
		End Sub

		''' <summary>
		''' リストカラムボタンを呼ぶイベント
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub ctmListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
			btnListColumnSetting_AcsD.PerformClick()
		End Sub

		''' <summary>
		''' 追加ボタンを呼ぶイベント
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub ctmAppend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
			btnAdd_AcsD.PerformClick()
		End Sub

#End Region

#Region "●メニュー貼付処理"
		''' <summary>
		''' ユーザー貼付メニュー
		''' </summary>
		''' <remarks></remarks>
		Public Sub PasteProcess()
			Dim IsMono As Boolean = m_DeviceInfo.IsMonoMachine()

			'貼付可能な数をリスト化
			Dim objPasteList As CTrackInfoCollection = _
				CTrack.GetPasteEnableData( _
					m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, _
					m_ParameterInfo.FDeviceView.ClipBoardPasteTrack, _
					 m_DeviceInfo, _
					 m_DeviceManagementInfo)

			' When the pasteable count differs from the copied count the user is asked whether to
			' continue, and No cancels; equal counts paste without asking.
			If objPasteList.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountTrack() _
					AndAlso myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = System.Windows.Forms.DialogResult.No Then
				'貼付可能数とコピー数が異なる場合、貼付可能項目をカウント
				'貼付可能0項目ならスルー
				'完全に1：1の場合、スルー
				'一部コピーのみ貼付可能の場合、一部貼付可能であることを通知する。
				'NO→貼付キャンセル
				Exit Sub
			End If

			If objPasteList.Count = 0 Then
				'貼付可能な数0の時、終了
				Exit Sub
			End If

			Dim intCount As Integer
			Dim intIndex As Integer
			Dim intSearchIndex As Integer
			Dim intEditIndex As Integer
			Dim strEditID As String
			Dim strMsg As String = ""
			Dim objEditFlag As Device.Common.CEnumDefine.EEditFlag
			Dim lngEnableUserCount As Integer
			Dim lngEmptyUserCount As Integer
			Dim lngEntryUserCount As Integer
			Dim lngEmptyTrackCount As Integer

			' Pasting starts at the first selected row; with no selection the start lies past the
			' last row, so every pasted track is appended.
			If lstTrack.SelectedItems.Count = 0 Then
				intIndex = lstTrack.Items.Count
			Else
				intIndex = lstTrack.SelectedIndices(0)
			End If

			' Declared with upper bound SelectedItems.Count and filled from index 1, so index 0 is
			' unused and UBound > 0 means rows were selected: rows 4 and 7 selected give {0, 4,
			' 7}.
			Dim intSelectedIndeces(lstTrack.SelectedItems.Count) As Integer

			If lstTrack.SelectedItems.Count > 0 Then
				For intCount = 0 To lstTrack.SelectedItems.Count - 1
					intSelectedIndeces(intCount + 1) = lstTrack.SelectedIndices(intCount)
				Next
			End If

			Dim objCollection As Device.UserAuth.CTrackInfoCollection

			' The enable count caps how many tracks may exist after appending, and the entry count
			' is raised by one per append.
			CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, lngEnableUserCount, lngEntryUserCount, lngEmptyUserCount, lngEmptyTrackCount)

			For intCount = 0 To objPasteList.Count - 1

				' Looks for a row at or after intIndex whose track does not exist; a hit is
				' overwritten, while a miss appends until the entry count reaches the cap, after
				' which the remaining pasted tracks are dropped.
				intSearchIndex = SearchPasteItemByList(intIndex)
				objCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection

				If intSearchIndex < 0 Then

					If lngEntryUserCount >= lngEnableUserCount Then
						Exit For
					Else
						objCollection.Add(objPasteList(intCount).Copy)
						lngEntryUserCount = lngEntryUserCount + 1

						intEditIndex = objCollection.Count - 1
						' A new track's ID is the collection size after the append: with 4 tracks,
						' the fifth gets "5".
						strEditID = (m_DeviceInfo.DeviceData.Authentication.TrackCollection.Count).ToString
						objEditFlag = Device.Common.CEnumDefine.EEditFlag.Entry
					End If
				Else
					intEditIndex = intSearchIndex
					' An overwritten slot keeps its own TrackID, which is read before the slot is
					' replaced.
					strEditID = objCollection(intEditIndex).TrackSetting.TrackID
					objEditFlag = Device.Common.CEnumDefine.EEditFlag.Edited
					objCollection(intEditIndex) = objPasteList(intCount).Copy
				End If

				With objCollection(intEditIndex)
					.EditFlag = objEditFlag
					.TrackSetting.TrackID = strEditID

					' A pasted track never carries a pending counter clear.
					.IsExecuteCounterClear = False

					' Each pasted track is checked against the collection; failures are kept but
					' flagged ErrorModify rather than rejected.
					If CTrack.Validator(m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
										m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
										objCollection(intEditIndex), _
										intEditIndex, _
										m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
										strMsg) = False Then
						objCollection(intEditIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.ErrorModify
					End If

				End With
				objCollection = Nothing

				' The next search starts after the row just used. After an append intSearchIndex
				' is -1 and the start is kept, so no earlier row is searched.
				If intSearchIndex >= 0 Then intIndex = intSearchIndex + 1
			Next

			'リスト再表示
			DispListView()

			'選択していた項目を復元
			lstTrack.SelectedItems.Clear()

			' DispListView selected row 0, so the saved rows are selected again; their indexes
			' stay valid because pasting only overwrites or appends rows. GetDataCount then runs
			' before SetButtonsEnabled so the buttons see the new counts.
			If UBound(intSelectedIndeces) > 0 Then
				For i As Integer = 1 To UBound(intSelectedIndeces)
					lstTrack.Items(intSelectedIndeces(i)).Selected = True
				Next i

			End If

			'データ数取得
			GetDataCount()

			'ボタン状態更新
			SetButtonsEnabled()

			lstTrack.Focus()

			'Treeに反映
			m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

		End Sub

		''' <summary>
		''' 貼付対象のリストを指定ListIndexより取得し、
		''' 空きがない場合、貼付できない
		''' </summary>
		''' <param name="intFirstListIndex">開始ListIndex</param>
		''' <returns>貼付できる領域があるならば１以上</returns>
		''' <remarks></remarks>
		Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
			Dim i As Integer
			' Returns -1 when the start lies past the last row or no later row is free; otherwise
			' it returns the row index of the first track that does not exist, which PasteProcess
			' uses as a collection index. With five rows where rows 2 and 4 do not exist, a start
			' of 3 returns 4.
			SearchPasteItemByList = -1

			If intFirstListIndex > lstTrack.Items.Count - 1 Then
				'指定された開始ListIndexが、Emptyの開始データ数を上回っている場合
				Exit Function
			End If

			For i = intFirstListIndex To lstTrack.Items.Count - 1
				If Not [GetObject](GetObjectIndex(lstTrack.Items(i))).IsExist Then
					Return i
				End If
			Next

		End Function
#End Region

#Region "●メニューコピー処理"
		''' <summary>
		''' ユーザーコピーメニュー
		''' </summary>
		''' <remarks></remarks>
		Public Sub CopyProcess()
			' Only tracks that are entries are copied and the others in the selection are skipped;
			' the copies go to the main window's clipboard, and SetButtonsEnabled follows so Paste
			' reflects the new clipboard count.
			Dim i As Integer
			Dim objTrack As CTrackInfo
			Dim objCopyList As New Device.UserAuth.CTrackInfoCollection

			'データ転送
			For i = 0 To lstTrack.SelectedItems.Count - 1
				' Copied so that later edits here do not change what was placed on the clipboard.
				objTrack = SelectedObject(i).Copy
				If objTrack.IsEntry Then
					objCopyList.Add(objTrack)
				End If
			Next

			m_ParameterInfo.FDeviceView.ClipBoardCopyTrack(objCopyList)

			'コピーボタンのON/OFF
			SetButtonsEnabled()

		End Sub

		''' <summary>
		''' ユーザーコピーメニュー押下時の動作
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
			CopyProcess()
		End Sub

		''' <summary>
		''' ユーザー貼付メニュー押下時の動作
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
			PasteProcess()
		End Sub

#End Region

#Region "●IDに該当するユーザーを削除"
		''' <summary>
		''' 部門が削除されるときに呼ばれる
		''' </summary>
		''' <param name="strID">部門ID</param>
		''' <remarks></remarks>
		Private Sub delUserTrack(ByVal strID As String)
			' Detaches every non-deleted user whose TrackID matches and whose TrackName is set,
			' then re-derives that user's flag against the baseline user with the same AuthNo:
			' NoChange becomes Edited if the user now differs, Edited becomes NoChange if it now
			' matches, and other flags stay as they are.
			Dim intForCount1 As Integer = 0
			For intForCount1 = 0 To m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1
				Dim obju As CUserInfo = m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intForCount1)
				If Not obju.IsDeleted AndAlso (obju.AuthUserSetting.TrackID = strID) AndAlso (Not obju.AuthUserSetting.TrackName.Equals("")) Then
					obju.AuthUserSetting.TrackID = ""
					obju.AuthUserSetting.TrackName = ""
					Dim objOriginalUserInfo As CUserInfo
					Try
						If (Not obju.AuthUserSetting.AuthNo.Equals("")) Then
							' AuthNo is converted with CInt; the Try has no Catch, so a conversion
							' or lookup error propagates after Finally clears the local.
							objOriginalUserInfo = m_DeviceInfo.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(obju.AuthUserSetting.AuthNo))
							If Not (objOriginalUserInfo Is Nothing) Then objOriginalUserInfo = objOriginalUserInfo.Copy()
							If obju.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoChange Then
								If Not (objOriginalUserInfo Is Nothing) AndAlso Not obju.Equals(objOriginalUserInfo) Then
									obju.EditFlag = Device.Common.CEnumDefine.EEditFlag.Edited
								End If
							Else
								If obju.EditFlag = Device.Common.CEnumDefine.EEditFlag.Edited AndAlso Not (objOriginalUserInfo Is Nothing) AndAlso obju.Equals(objOriginalUserInfo) Then
									obju.EditFlag = Device.Common.CEnumDefine.EEditFlag.NoChange
								End If
							End If
						End If
					Finally
						objOriginalUserInfo = Nothing
					End Try
				End If
			Next intForCount1
		End Sub

#End Region

		''' <summary>
		''' 指定した SubItem の トラックボックスより、オーナーボックス個数の取得。
		''' </summary>
		''' <returns>int</returns>
		''' <remarks></remarks>
		Private Function CountOwnerBox(ByVal sTrackID As String) As Integer
			' A missing or empty ID owns no boxes.
			If sTrackID Is Nothing OrElse sTrackID.Length = 0 Then
				Return 0
			End If
			Dim objList As Device.Box.CUserBoxList = Nothing
			' Looks up the working box list in DeviceData, unlike the box count column, which
			' reads DeviceDataB02; Nothing from the lookup counts as zero.
			objList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByTrackID(sTrackID)
			If (objList Is Nothing) Then
				Return 0
			End If
			Return objList.Count()
		End Function
#End Region
	End Class
End Namespace
