' A user control that lets the user pick one speed-dial destination for an address setting and
' shows that entry's number, name, send mode, address and icon. ObjectToGUI must run first. It
' stores the selected display number, the parameter and device objects, and a copy of the device's
' abbreviation collection. It then fills the code-built ListView with the entries that pass the
' send-mode filter and refreshes the labels. The browse button passes that list to a selection
' dialog and, on OK, redisplays the new choice. GUIToObject then writes back the chosen entry's
' internal number.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device

Namespace GUI.Setting.Address.UserControl
	Public Class UCtlSelectDial

		Public Sub New()
			MyBase.New()

			'この呼び出しは、Windows フォーム デザイナで必要です。
			InitializeComponent()

			'InitializeComponent() 呼び出しの後で初期化処理を追加します。
			myInit()
		End Sub

		''' <summary>
		''' Runs after InitializeComponent so the designer controls already exist. The ListView gets
		''' its columns only once here, while its rows are rebuilt on every ObjectToGUI call.
		''' </summary>
		Private Sub myInit()
            '-----イメージリストの初期設定-----
            Me.lblSendModeImage.ImageList = Me.ctlIconList.Items

			' An empty string stands for no selection until ObjectToGUI or the dialog sets a
			' display number.
			mySelectAbbrNo = ""
			myAbbrList = New ListView
			InitListView()
		End Sub

#Region "#### パブリックメソッド ####"

		''' <summary>
		''' 画面部品初期設定
		''' </summary>
		''' <remarks></remarks>
		Public Sub InitControl()
			' Appends a marker to the title text, so calling this more than once appends it more
			' than once.
			Me.lblTitleAbbrNo.Text &= "*"
		End Sub

		''' <summary>
		''' オブジェクト→画面クラスへ変換
		''' </summary>
		''' <param name="objAddressInfo">アドレス情報オブジェクト</param>
		''' <param name="objDeviceInfo">装置情報オブジェクト</param>
		''' <param name="enmSendGroupType">宛先テーブルの宛先種別</param>
		''' <remarks></remarks>
		Public Sub ObjectToGUI(ByVal objAddressInfo As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter.CAddressInfo, _
			  ByVal objParameterInfo As CParameterInfo, _
			  ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice, _
				ByVal enmSendGroupType As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendGroupType, _
				ByVal enmTargetModelType As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.TargetModelType)

			'選択されている短縮No
			mySelectAbbrNo = objAddressInfo.DispAbbrNo

			'パラメータコンフィグレーション情報
			myParameterInfo = objParameterInfo

			'装置情報オブジェクト
			myDeviceInfo = objDeviceInfo

			'短縮コレクション
			myAbbrCollection = myDeviceInfo.DeviceData.Address.AbbrCollection.Copy()

			'リストビュー作成
			CreateListView(enmSendGroupType, enmTargetModelType)

			'表示
			DispData()

		End Sub

		''' <summary>
		''' 画面クラス→オブジェクトへ変換
		''' </summary>
		''' <param name="objAddressInfo">アドレス情報オブジェクト</param>
		''' <remarks></remarks>
		Public Sub GUIToObject(ByRef objAddressInfo As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter.CAddressInfo)
			' This writes an empty string if no entry was ever selected. The number kept is the
			' display number, so the matching entry's own AbbrNo is written.
			objAddressInfo.AbbrNo = mySelectAbbrNo
			' Entries are matched by display number and the first match wins. If nothing matches,
			' the value assigned just above stays in AbbrNo.
			For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr In myAbbrCollection
				If objAbbr.DispAbbrNo = mySelectAbbrNo Then
					objAddressInfo.AbbrNo = objAbbr.AbbrNo
					Exit For
				End If
			Next
		End Sub

#End Region

#Region "#### プライベートメソッド ####"

		''' <summary>
		''' リストビュー初期設定
		''' </summary>
		''' <remarks></remarks>
		Private Sub InitListView()
			With myAbbrList
				' Column order must follow the order CreateListView adds cells: a blank select
				' cell, then display number, name, send mode and address.
				.Columns.Add(Library.CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
				.Columns.Add(Library.CResource.GetResource("ListColumn_DialNo", "", ""), 80, HorizontalAlignment.Left)
				.Columns.Add(Library.CResource.GetResource("ListColumn_DialName", "", ""), 200, HorizontalAlignment.Left)
				.Columns.Add(Library.CResource.GetResource("ListColumn_SendMode", "", ""), 120, HorizontalAlignment.Left)
				' A width of -2 sizes the column to its header, and as the last column it fills
				' the remaining width.
				.Columns.Add(Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left)
			End With
		End Sub

		''' <summary>
		''' リストビュー作成
		''' </summary>
		''' <param name="enmSendGroupType">宛先テーブルの宛先種別</param>
		''' <remarks></remarks>
		Private Sub CreateListView(ByVal enmSendGroupType As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendGroupType, _
				ByVal enmTargetModelType As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.TargetModelType)
			Dim nDefaultSelectIndex As Integer = -1
			Dim i As Integer = 0

			With myAbbrList
				' Redrawing is suspended until EndUpdate while every row is rebuilt.
				.BeginUpdate()

				'リストビュー消去
				.Items.Clear()
				' With no sorter, rows keep the order of the abbreviation collection.
				.ListViewItemSorter = Nothing		'ソート指定コレクションの解除

				For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr In myAbbrCollection
					'表示条件に合致した宛先のみ表示
					If IsView(objAbbr, enmSendGroupType, enmTargetModelType) Then
						' The first cell is left blank. The row shows the display number but its
						' Tag keeps the internal AbbrNo.
						With .Items.Add("")
							.SubItems.Add(objAbbr.DispAbbrNo)
							.SubItems.Add(objAbbr.Name)
							.SubItems.Add(myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))
							.SubItems.Add(myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing))
							.Tag = objAbbr.AbbrNo
						End With
						i += 1
					End If
				Next

				.EndUpdate()

			End With
		End Sub

		''' <summary>
		''' 表示するかどうか
		''' </summary>
		''' <param name="objAbbr">短縮宛先</param>
		''' <returns>True=表示する False=表示しない</returns>
		''' <remarks></remarks>
		Private Function IsView(ByVal objAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr, _
				ByVal enmSendGroupType As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendGroupType, _
				ByVal enmTargetModelType As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.TargetModelType) _
															As Boolean
			' Only registered entries are listed. In a Boolean function, Exit Function returns the
			' default False. IP address fax, SIP fax and WebDAV entries are therefore shown only
			' when the device supports them, and every other send mode is hidden.
			If objAbbr.IsEntry Then
				Select Case objAbbr.WhatIsMySendMode
					Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.FTP, _
							DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.eMail, _
							DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.Ifax, _
							DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.SMB
						Return True
					Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.IPAddressFax
						If Not myParameterInfo.IsSupportIPAddressFax(myDeviceInfo) Then
							Exit Function
						End If
						Return True
					Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.SipFax
						If Not myParameterInfo.IsSupportSipFax(myDeviceInfo) Then
							Exit Function
						End If
						Return True
					Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.WebDav
						If Not myParameterInfo.IsSupportWebDAV(myDeviceInfo) Then
							Exit Function
						End If
						Return True
					Case Else
						Return False
				End Select
			Else
				Return False
			End If
		End Function

		''' <summary>
		''' データ表示
		''' </summary>
		''' <remarks></remarks>
		Private Sub DispData()
			' Labels are cleared first so that a display number with no matching entry leaves them
			' blank with the no-entry icon.
			With Me
				.lblAbbrNo.Text = ""
				.lblAbbrName.Text = ""
				.lblSendMode.Text = ""
				.lblAddress.Text = ""
				.lblSendModeImage.ImageIndex = .ctlIconList.ImageIndexNoEntry
			End With

			'短縮コレクションから探索
			For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr In myAbbrCollection
				' The lookup uses the whole copied collection, not just the filtered rows, so an
				' entry hidden by IsView can still be displayed.
				If objAbbr.DispAbbrNo = mySelectAbbrNo Then
					With Me
						.lblAbbrNo.Text = objAbbr.DispAbbrNo
						.lblAbbrName.Text = objAbbr.Name
						.lblSendMode.Text = myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode)
						.lblAddress.Text = myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing)
						.lblSendModeImage.ImageIndex = UserControl.UCtlIconListAddress.GetImageIndex(objAbbr)
					End With
					Exit For
				End If
			Next

			' Focus returns to the browse button after every refresh, including the one after the
			' dialog closes.
			Me.btnBrowse_AcsD.Focus()
		End Sub

#End Region

#Region "#### イベント ####"

		Private Sub btnBrowse_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click
			' The dialog receives the ListView built by CreateListView, together with the
			' parameter and device objects.
			Dim objForm As FSelectList = New FSelectList(Me.ParentForm, myParameterInfo, _
							myDeviceInfo, myAbbrList, "TreeItem_AddressSetting", FSelectList.DataType.SelectDial)

			With objForm
				' The dialog is given and returns the display number, not the internal AbbrNo.
				.SelectedID = mySelectAbbrNo			'選択されていた短縮No
				If .ShowDialog() = DialogResult.OK Then
					' Only an OK result replaces the selection; any other result leaves the
					' previous number and labels untouched.
					mySelectAbbrNo = .SelectedID

					'画面更新
					DispData()
				End If
			End With
			' A form shown with ShowDialog is not disposed when it closes, so it is released here.
			objForm.Dispose()

		End Sub

#End Region

#Region "#### プライベート変数 ####"
		''' <summary>
		''' Holds a display number (DispAbbrNo), which GUIToObject converts to the internal AbbrNo.
		''' </summary>
		Private mySelectAbbrNo As String 'メールアドレスの短縮No
		Private myDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
		Private myParameterInfo As CParameterInfo
		''' <summary>
		''' Set in ObjectToGUI from AbbrCollection.Copy(); both DispData and GUIToObject look
		''' entries up in it.
		''' </summary>
		Private myAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection
		Private myAbbrList As ListView

#End Region
	End Class
End Namespace
