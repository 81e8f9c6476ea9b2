' Maps each FTP-related admin-setting item, chosen by a CConst.TypeAdminSetting value, to the
' matching child control of an MfpFtpSetting screen. For that item it returns the value, the
' displayed text, the control itself or the device default, makes the control visible, or sets up
' all the controls at once. Every public method that works on the screen receives it as a plain
' Control and narrows it through GetControlType, so callers must pass an MfpFtpSetting. Defaults
' come from a CDeviceAdminSetting's NetworkSetting, and input-check definitions come from
' Validater.DefDeviceInfoDetail_FtpClient via GetDefineItem. Writing the whole screen back to the
' setting object is handed to the screen's own GUIToObject.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

	''' <summary>
	''' Holds no state and every member is Shared, so the class works only as a set of functions
	''' keyed by the screen and the item type.
	''' </summary>
	Public Class CFtpSetting

		''' <summary>
		''' ファンクションボタン選択処理：画面の型を取得する
		''' </summary>
		''' <param name="objControl">ファンクションボタンが押下された画面(base)</param>
		''' <returns>στこの画面の型にCASTした画面(現在の型)</returns>
		''' <remarks></remarks>
		Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpFtpSetting
			' CType on a reference type throws InvalidCastException when objControl is some other
			' kind of control, and passes Nothing through unchanged, so a Nothing screen fails
			' with NullReferenceException at the first member access in the caller.
			Return CType(objControl, MfpFtpSetting)
		End Function

		''' <summary>
		''' ファンクションボタン選択処理：表示用データを取得する
		''' </summary>
		''' <returns>取得データ(引数のオブジェクトのデータ)</returns>
		''' <remarks></remarks>
		Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim ret As String = ""
			Dim obj As MfpFtpSetting = GetControlType(objControl)

			' Reads each control's GetValue result, while GetDisplayValue reads GetText for the
			' same items. The password item is read from ctlAdminFtpPrintPassword although its
			' enum name has no Admin prefix. Any item not listed, such as a type from another
			' screen, leaves ret as the empty string.
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					ret = obj.ctlProxyServerAddress.GetValue()
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					ret = obj.ctlProxyPortNo.GetValue()
				Case CConst.TypeAdminSetting.ctlFtpSending
					ret = obj.ctlFtpSending.GetValue()
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					ret = obj.ctlFtpPortNo.GetValue()
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					ret = obj.ctlFtpTimeOut.GetValue()
				Case CConst.TypeAdminSetting.ctlFtpServer
					ret = obj.ctlFtpServer.GetValue()
				Case CConst.TypeAdminSetting.ctlFtpPrintPassword
					ret = obj.ctlAdminFtpPrintPassword.GetValue()
				Case CConst.TypeAdminSetting.ctlPortCommandSecurity
					ret = obj.ctlPortCommandSecurity.GetValue()
				Case CConst.TypeAdminSetting.ctlCommandProhibition
					ret = obj.ctlCommandProhibition.GetValue()
			End Select

			obj = Nothing
			Return ret
		End Function

		''' <summary>
		''' Spread表示用データを取得する
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim ret As String = ""
			Dim obj As MfpFtpSetting = GetControlType(objControl)

			' Uses the same item-to-control mapping as GetDisplayData but returns each control's
			' GetText result, so both Select blocks, and those in GetControl and
			' VisibleTargetPanel, have to be kept in step when an item is added.
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					ret = obj.ctlProxyServerAddress.GetText()
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					ret = obj.ctlProxyPortNo.GetText()
				Case CConst.TypeAdminSetting.ctlFtpSending
					ret = obj.ctlFtpSending.GetText()
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					ret = obj.ctlFtpPortNo.GetText()
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					ret = obj.ctlFtpTimeOut.GetText()
				Case CConst.TypeAdminSetting.ctlFtpServer
					ret = obj.ctlFtpServer.GetText()
				Case CConst.TypeAdminSetting.ctlFtpPrintPassword
					ret = obj.ctlAdminFtpPrintPassword.GetText()
				Case CConst.TypeAdminSetting.ctlPortCommandSecurity
					ret = obj.ctlPortCommandSecurity.GetText()
				Case CConst.TypeAdminSetting.ctlCommandProhibition
					ret = obj.ctlCommandProhibition.GetText()
			End Select

			obj = Nothing
			Return ret
		End Function


		''' <summary>
		''' Utility画面用データを取り出す
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns>取得データ(Utilityの値)</returns>
		''' <remarks></remarks>
		Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
			Dim obj As MfpFtpSetting = GetControlType(objControl)
			' Returns the control itself so the caller can work on it directly. An item with no
			' entry falls to the empty Case Else, and the method then returns Nothing, which
			' callers must check for.
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					Return obj.ctlProxyServerAddress
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					Return obj.ctlProxyPortNo
				Case CConst.TypeAdminSetting.ctlFtpSending
					Return obj.ctlFtpSending
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					Return obj.ctlFtpPortNo
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					Return obj.ctlFtpTimeOut
				Case CConst.TypeAdminSetting.ctlFtpServer
					Return obj.ctlFtpServer
				Case CConst.TypeAdminSetting.ctlFtpPrintPassword
					Return obj.ctlAdminFtpPrintPassword
				Case CConst.TypeAdminSetting.ctlPortCommandSecurity
					Return obj.ctlPortCommandSecurity
				Case CConst.TypeAdminSetting.ctlCommandProhibition
					Return obj.ctlCommandProhibition
				Case Else
			End Select
			obj = Nothing
			Return Nothing
		End Function

		''' <summary>
		''' ファンクションボタン選択処理：Default取得処理
		''' </summary>
		''' <returns>取得データ(Defaultの値)</returns>
		''' <remarks></remarks>
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo) As String
			Dim ret As String = ""
			' Defaults are read from the device-side setting object, not from the screen controls.
			' NetworkSetting is only dereferenced inside a matched Case, so an unlisted item
			' returns the empty string even when it is Nothing.
			Dim obj As CDeviceNetworkSetting = objOriginalDeviceAdminSetting.NetworkSetting

			' Proxy address, proxy port, sending, port and timeout come from FtpClient, while
			' ctlFtpServer, ctlPortCommandSecurity and ctlCommandProhibition come from Ftpd. Flag
			' values are turned into text with ToString, so every branch yields a String.
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					ret = obj.FtpClient.Proxy.ServerAddress
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					ret = obj.FtpClient.Proxy.PortNo
				Case CConst.TypeAdminSetting.ctlFtpSending
					ret = obj.FtpClient.IsEnable.ToString()
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					ret = obj.FtpClient.PortNo
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					ret = obj.FtpClient.TimeOut
				Case CConst.TypeAdminSetting.ctlFtpServer
					ret = obj.Ftpd.IsEnable.ToString()
				Case CConst.TypeAdminSetting.ctlFtpPrintPassword
					' The password item returns no device value. Its default is the
					' NotChangedMessage text from objParameterInfo, which matches one of the
					' messages the password control is given in InitControl.
					ret = objParameterInfo.NotChangedMessage
				Case CConst.TypeAdminSetting.ctlPortCommandSecurity
					ret = obj.Ftpd.IsPortCommandSecurity.ToString()
				Case CConst.TypeAdminSetting.ctlCommandProhibition
					ret = obj.Ftpd.CommandProhibition
			End Select

			obj = Nothing
			Return ret
		End Function


		''' <summary>
		''' ファンクションボタン選択処理：対象のパネルを可視状態にする
		''' </summary>
		''' <remarks></remarks>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
			Dim obj As MfpFtpSetting = GetControlType(objControl)

			' Only sets the chosen control to visible. This method never hides any control, so an
			' item shown earlier stays visible.
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					obj.ctlProxyServerAddress.Visible = True
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					obj.ctlProxyPortNo.Visible = True
				Case CConst.TypeAdminSetting.ctlFtpSending
					obj.ctlFtpSending.Visible = True
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					obj.ctlFtpPortNo.Visible = True
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					obj.ctlFtpTimeOut.Visible = True
				Case CConst.TypeAdminSetting.ctlFtpServer
					obj.ctlFtpServer.Visible = True
				Case CConst.TypeAdminSetting.ctlFtpPrintPassword
					obj.ctlAdminFtpPrintPassword.Visible = True
				Case CConst.TypeAdminSetting.ctlPortCommandSecurity
					obj.ctlPortCommandSecurity.Visible = True
				Case CConst.TypeAdminSetting.ctlCommandProhibition
					obj.ctlCommandProhibition.Visible = True
			End Select

			obj = Nothing
		End Sub

		''' <summary>
		''' ファンクションボタン選択処理：GUI状態をObjectに反映する
		''' </summary>
		''' <param name="objControl">Objectに保持するデータ(基にする値)を格納しているControl(データを持っている画面)</param>
		''' <param name="objDeviceAdminSetting">Objectに保持するデータに値を格納するObject(基本設定)</param>
		''' <remarks></remarks>
		Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
			Dim obj As MfpFtpSetting = GetControlType(objControl)
			' Writes the whole screen, not a single item. The setting object is passed on by
			' reference to the screen's own GUIToObject.
			obj.GUIToObject(objDeviceAdminSetting)
		End Sub

		''' <summary>
		''' ファンクションボタン選択処理：コントロールに初期値(画面項目、ToolTipテキスト)を設定する
		''' </summary>
		''' <param name="objControl">処理の一部を全てCallしているControl(コントロールを持っている画面)</param>
		''' <param name="objParameterInfo">パラメータ情報を格納しているObject</param>
		''' <remarks>成功：True、失敗：False</remarks>
		Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
			Dim obj As MfpFtpSetting = GetControlType(objControl)

			' Text items get a CDefineItem from GetDefineItem and an input kind: Ipv4 for the
			' proxy address, NumAlphaSymbol for the proxy and FTP port numbers, and NumberOnly for
			' the timeout. All of them are editable and shown on the Spread.
			obj.ctlProxyServerAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProxyServerAddress),
			  UserComponent.PsaInputText.ControlType.Ipv4, obj.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			obj.ctlProxyPortNo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProxyPortNo),
			  UserComponent.PsaInputText.ControlType.NumAlphaSymbol, obj.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			' On/off items (FTP sending, FTP server, PORT command security) take the On and Off
			' message texts instead of a define item.
			obj.ctlFtpSending.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage,
			  obj.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			obj.ctlFtpPortNo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFtpPortNo),
			  UserComponent.PsaInputText.ControlType.NumAlphaSymbol, obj.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			obj.ctlFtpTimeOut.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFtpTimeOut),
			  UserComponent.PsaInputText.ControlType.NumberOnly, obj.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			obj.ctlFtpServer.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage,
			  obj.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			' The password control gets Nothing as its first argument, plus the changed,
			' not-changed and initial message texts.
			obj.ctlAdminFtpPrintPassword.InitControl(Nothing, obj.ToolTip1, objParameterInfo,
			   objParameterInfo.ChangedMessage, objParameterInfo.NotChangedMessage, objParameterInfo.InitMessage)
			obj.ctlPortCommandSecurity.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage,
			  obj.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			' The command-prohibition list takes its items from
			' CAdmin.GetFtpCommandProhibitionItemList. Its define item is Nothing, because
			' GetDefineItem returns Nothing for ctlCommandProhibition.
			obj.ctlCommandProhibition.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlCommandProhibition),
			  CAdmin.GetFtpCommandProhibitionItemList(), obj.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

			obj = Nothing
		End Sub

		''' <summary>
		''' 入力値チェック定義情報を取得する
		''' </summary>
		''' <param name="enmType">コントロール名</param>
		''' <returns>入力値チェック定義情報</returns>
		''' <remarks>成功：定義情報</remarks>
		Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
			' Every definition comes from the one FTP client definition object on Validater. For
			' example, ctlProxyPortNo resolves to its Proxy.PortNo entry and ctlFtpTimeOut to its
			' TimeOut entry.
			Dim obj As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DeviceInfoDetail.CFtpClient = Validater.DefDeviceInfoDetail_FtpClient

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					Return obj.Proxy.ServerAddress
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					Return obj.Proxy.PortNo
				Case CConst.TypeAdminSetting.ctlFtpSending
					Return obj.Enable
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					Return obj.PortNo
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					Return obj.TimeOut
				' The FTP server, password, PORT command security and command-prohibition items
				' have no definition here and return Nothing, as does any unlisted item, so
				' callers receive Nothing for these.
				Case CConst.TypeAdminSetting.ctlFtpServer
					Return Nothing
				Case CConst.TypeAdminSetting.ctlFtpPrintPassword
					Return Nothing
				Case CConst.TypeAdminSetting.ctlPortCommandSecurity
					Return Nothing
				Case CConst.TypeAdminSetting.ctlCommandProhibition
					Return Nothing
			End Select

			obj = Nothing
			Return Nothing
		End Function

	End Class
End Namespace
