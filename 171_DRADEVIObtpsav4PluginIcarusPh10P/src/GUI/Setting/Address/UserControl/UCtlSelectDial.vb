' Plug-in 170 compiles this file too, with PELMEDOR defined: its names and device data are V6.2's.
#If PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
#End If

Namespace GUI.Setting.Address.UserControl
Partial Public Class UCtlSelectDial

#Region "定数定義"

#End Region

#Region "変数定義"

	'短縮選択
	Private mySelectAbbrNo As String			'現在の選択中の短縮No

	''' <summary>
	''' Device passed in by ObjectToGUI; IsView asks myParameterInfo whether this device supports
	''' IP-address fax, SIP fax and WebDAV, and the browse dialog receives it too.
	''' </summary>
	Private myDeviceInfo As CDevice
	''' <summary>
	''' Set by ObjectToGUI and used to turn each entry's send mode and address into display text, so
	''' CreateListView and DispData depend on ObjectToGUI having run first.
	''' </summary>
	Private myParameterInfo As CParameterInfo

	''' <summary>
	''' Copy of the device's abbreviated-dial entries taken in ObjectToGUI; DispData and GUIToObject
	''' both search it by DispAbbrNo.
	''' </summary>
	Private myAbbrCollection As CAbbrCollection
	''' <summary>
	''' Never placed on the form; it only holds the columns and rows that btnBrowse_AcsD_Click hands
	''' to FSelectList.
	''' </summary>
	Private myAbbrList As ListView					'一覧表示ListView用のダミーParentを作成

#End Region

#Region "プロパティ"

#End Region

#Region "コンストラクタ"

	Public Sub New()
		MyBase.New()

		' この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		' InitializeComponent() 呼び出しの後で初期化を追加します。
		myInit()
	End Sub

#End Region

#Region "メソッド"

	Private Sub myInit()

		' Lets the send-mode label draw from the shared icon list, so DispData can change the icon
		' just by setting ImageIndex.
		lblSendModeImage.ImageList = ctlIconList.Items

		'選択中短縮キー
		mySelectAbbrNo = ""

		'ListView(Dummy Parent)の生成
		myAbbrList = New ListView

		' Columns are added once here; CreateListView clears only the rows, so repeated
		' ObjectToGUI calls do not duplicate headers.
		InitListView()
	End Sub

	'短縮宛先NOは必須項目なので＊マークを付加
	Public Sub InitControl()

		' Appends on every call, so calling it twice would show two asterisks.
		lblTitleAbbrNo.Text = lblTitleAbbrNo.Text & "*"

	End Sub

	''' <summary>
	''' オブジェクト⇒ＧＵＩ
	''' </summary>
	Public Sub ObjectToGUI(ByVal objAddressInfo As CAddressInfo, _
		  ByVal objParameterInfo As CParameterInfo, _
		  ByVal objDeviceInfo As CDevice, _
		  ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
		  ByVal enmTargetModelType As CEnumDefine.TargetModelType)

		'短縮NO
		mySelectAbbrNo = objAddressInfo.DispAbbrNo

		'共通情報を保持しておく
		myParameterInfo = objParameterInfo

		myDeviceInfo = objDeviceInfo
		' Because this is a copy, later changes to the device's own collection are not seen by the
		' list or the lookups below.
		myAbbrCollection = myDeviceInfo.DeviceData.Address.AbbrCollection.Copy()

		'一覧用ListViewの生成
		CreateListView(enmSendGroupType, enmTargetModelType)

		'表示
		DispData()
	End Sub

	''' <summary>
	''' ＧＵＩ⇒オブジェクト
	''' </summary>
	Public Sub GUIToObject(ByRef objAddressInfo As CAddressInfo)
		'短縮No
		objAddressInfo.AbbrNo = mySelectAbbrNo
		' AbbrNo was first set to the display number as a fallback; a matching entry replaces it
		' with its internal AbbrNo, while no match (for example an empty selection) leaves the
		' display number stored.
		For Each wkAbbr As CAbbr In myAbbrCollection
			If (wkAbbr.DispAbbrNo = mySelectAbbrNo) Then
				objAddressInfo.AbbrNo = wkAbbr.AbbrNo
				Exit For
			End If
		Next
	End Sub

#Region "一覧作成メソッド"

	Private Sub InitListView()

		'Dummy Parent Item の生成
		With myAbbrList

			'Header Title Set
			.Columns.Add(CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
			.Columns.Add(CResource.GetResource("ListColumn_DialNo", "", ""), 80, HorizontalAlignment.Left)
			.Columns.Add(CResource.GetResource("ListColumn_DialName", "", ""), 200, HorizontalAlignment.Left)
			.Columns.Add(CResource.GetResource("ListColumn_SendMode", "", ""), 120, HorizontalAlignment.Left)
			' Width -2 makes the WinForms ListView size the last column to fill the remaining
			' width.
			.Columns.Add(CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left)
		End With

	End Sub

	Private Sub CreateListView(ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
								 ByVal enmTargetModelType As CEnumDefine.TargetModelType)

		Dim intSelectIndex As Integer = -1
		Dim intRowCount As Integer = 0
		Dim wkListItem As ListViewItem
		Dim wkAbbr As CAbbr

		'リスト全体の描画を一時ストップ
		With myAbbrList

			' BeginUpdate and EndUpdate bracket the rebuild so the control repaints once, after
			' all rows are added.
			.BeginUpdate()

			'前回の表示をクリア
			.Items.Clear()

			'自動ソートのよる再表示を抑止（処理速度向上）
			.ListViewItemSorter = Nothing

			'短縮宛先をListViewに変換
			For Each wkAbbr In myAbbrCollection

				'編集可能な行のみを表示
				If (IsView(wkAbbr, enmSendGroupType, enmTargetModelType)) Then

					'Itemの生成
					wkListItem = .Items.Add("")

					' The item's own text is the empty selection column; sub-items fill number,
					' name, send mode and address in the column order set by InitListView, and Tag
					' keeps the internal AbbrNo.
					With wkListItem
						'SubItemの生成
						.SubItems.Add(wkAbbr.DispAbbrNo)
						.SubItems.Add(wkAbbr.Name)
						.SubItems.Add(myParameterInfo.GetSendModeNameSpeedDial(wkAbbr.SendConfiguration.AddressInfo.SendMode))
						.SubItems.Add(myParameterInfo.GetAddressPhone(wkAbbr.SendConfiguration.AddressInfo, Nothing, Nothing))
						.Tag = wkAbbr.AbbrNo
					End With

					'行数インクリメント
					intRowCount += 1
				End If
			Next

			'再表示
			.EndUpdate()
		End With

	End Sub

	Private Function IsView(ByVal objAbbr As CAbbr, _
								 ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
								 ByVal enmTargetModelType As CEnumDefine.TargetModelType) As Boolean

		' Entries that are not registered are never listed.
		If (objAbbr.IsEntry()) Then
			Select Case (objAbbr.WhatIsMySendMode())
				Case CEnumDefine.SendModeType.Smb, _
				     CEnumDefine.SendModeType.FTP, _
				     CEnumDefine.SendModeType.Fax, _
				     CEnumDefine.SendModeType.Box
					Return True

				' For each device-dependent mode, Exit Function on missing support leaves the
				' Boolean result at its default False, so the entry is hidden.
				Case CEnumDefine.SendModeType.IPAddressFax
					If (myParameterInfo.IsSupportIPAddressFax(myDeviceInfo) = False) Then
						Exit Function
					End If
					Return True

				Case CEnumDefine.SendModeType.SipFax
					If (myParameterInfo.IsSupportSipFax(myDeviceInfo) = False) Then
						Exit Function
					End If
					Return True

				Case CEnumDefine.SendModeType.WebDAV
					If (myParameterInfo.IsSupportWebDAV(myDeviceInfo) = False) Then
						Exit Function
					End If
					Return True

				' Any send mode not named above is hidden.
				Case Else
					Return False
			End Select
		End If

		Return False

	End Function

#End Region

	''' <summary>
	''' 選択中の短縮宛先の表示
	''' </summary>
	Private Sub DispData()

		' Labels and icon are reset first so that, when no entry matches mySelectAbbrNo, a
		' no-entry state shows instead of the previous selection.
		lblAbbrNo.Text = ""
		lblAbbrName.Text = ""
		lblSendMode.Text = ""
		lblAddress.Text = ""
		lblSendModeImage.ImageIndex = ctlIconList.ImageIndexNoEntry

		'選択短縮キーの表示
		For Each wkAbbr As CAbbr In myAbbrCollection
			If (wkAbbr.DispAbbrNo = mySelectAbbrNo) Then
				lblAbbrNo.Text = wkAbbr.DispAbbrNo
				lblAbbrName.Text = wkAbbr.Name
				lblSendMode.Text = myParameterInfo.GetSendModeNameSpeedDial(wkAbbr.SendConfiguration.AddressInfo.SendMode)
				lblAddress.Text = myParameterInfo.GetAddressPhone(wkAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)
				lblSendModeImage.ImageIndex = UCtlIconListAddress.GetImageIndex(wkAbbr)
				Exit For
			End If
		Next

		' Runs after every refresh, both on load and after a dialog selection.
		btnBrowse_AcsD.Focus()

	End Sub

	''' <summary>
	''' 参照ボタン押下
	''' </summary>
	Private Sub btnBrowse_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
	  Handles btnBrowse_AcsD.Click

		'一覧選択画面を起動
		Using wkSelectList As New FSelectList(Me.ParentForm, myParameterInfo, myDeviceInfo, myAbbrList, _
									  "TreeItem_AddressSetting", FSelectList.DataType.SelectDial)
		' mySelectAbbrNo holds a display number, so the dialog receives one and DispData and
		' GUIToObject compare its result against DispAbbrNo; on Cancel the previous selection and
		' display stay unchanged.
		With wkSelectList

			' 現在選択されている行の番号を設定する
			.SelectedID = mySelectAbbrNo

			'ダイアログ表示
			If (.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then

				'短縮選択
				mySelectAbbrNo = .SelectedID

				'選択内容の表示
				DispData()

			End If

		End With
		End Using

	End Sub

#End Region

End Class
End Namespace
