' Maps generic admin-setting requests onto the three LDAP child controls of an MfpLdapSetting user
' control: the enable switch, the default server and the default display. Each public method takes
' a plain Control, casts it through GetControlType, and then selects a child control by the
' CConst.TypeAdminSetting value it is given. InitControl fills those child controls from a
' CParameterInfo, the tooltip and CAdmin's server list. GetDisplayData, GetDisplayValue and
' GetControl then read them back by type. GetDefaultData reads the device's stored LDAP values
' instead of the GUI, and GUIToObject lets the control write its own values into the device
' setting.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
	''' <summary>
	''' LDAP情報について
	''' </summary>
	Public Class CLdapSetting

#Region " オブジェクトの型を返すメソッド "

		'****************************************
		' オブジェクトの型を返す
		'****************************************
		Private Shared Function GetControlType(ByVal objControl As Control) As MfpLdapSetting
			' CType throws InvalidCastException when objControl is not an MfpLdapSetting. A
			' Nothing argument comes back as Nothing, and callers then fail on their first member
			' access.
			Return CType(objControl, MfpLdapSetting)
		End Function
#End Region

#Region " オブジェクトに設定された値を表示する文字列を取得するメソッド "

		'****************************************
		' オブジェクトに設定された値を表示する文字列を取得する
		'****************************************
		Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

			Dim rtn As String = ""
			Dim objMfpLdapSetting As MfpLdapSetting = GetControlType(objControl)

			' Any type other than the three LDAP entries falls through with no match, so the
			' method returns an empty string.
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLdapEnable												'LDAP機能　使用する／しない
					' This method reads each child control through GetValue, while GetDisplayValue
					' below reads the same controls through GetText.
					rtn = objMfpLdapSetting.ctlLdapEnable.GetValue()

				Case CConst.TypeAdminSetting.ctlLdapDefaultServer										'デフォルトサーバー
					rtn = objMfpLdapSetting.ctlLdapDefaultServer.GetValue()

				Case CConst.TypeAdminSetting.ctlLdapDefaultDisplay										'電子メールを起動したときの初期値表示
					rtn = objMfpLdapSetting.ctlLdapDefaultDisplay.GetValue()

			End Select

			' Only the local reference is cleared; the control and its children are left
			' untouched.
			objMfpLdapSetting = Nothing

			Return rtn

		End Function

		'****************************************
		' オブジェクトに設定された値を表示する文字列を取得する
		'****************************************
		Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

			Dim rtn As String = ""
			Dim objMfpLdapSetting As MfpLdapSetting = GetControlType(objControl)

			' Same dispatch as GetDisplayData; unmatched types again yield an empty string.
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLdapEnable												'LDAP機能　使用する／しない
					rtn = objMfpLdapSetting.ctlLdapEnable.GetText()

				Case CConst.TypeAdminSetting.ctlLdapDefaultServer										'デフォルトサーバー
					rtn = objMfpLdapSetting.ctlLdapDefaultServer.GetText()

				Case CConst.TypeAdminSetting.ctlLdapDefaultDisplay										'電子メールを起動したときの初期値表示
					rtn = objMfpLdapSetting.ctlLdapDefaultDisplay.GetText()

			End Select

			objMfpLdapSetting = Nothing

			Return rtn

		End Function

		'****************************************
		' オブジェクトを返す
		'****************************************
		Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

			Dim rtn As Control
			Dim objMfpLdapSetting As MfpLdapSetting = GetControlType(objControl)

			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLdapEnable											'LDAP機能　使用する／しない
					rtn = objMfpLdapSetting.ctlLdapEnable

				Case CConst.TypeAdminSetting.ctlLdapDefaultServer									'デフォルトサーバー
					rtn = objMfpLdapSetting.ctlLdapDefaultServer

				Case CConst.TypeAdminSetting.ctlLdapDefaultDisplay									'電子メールを起動したときの初期値表示
					rtn = objMfpLdapSetting.ctlLdapDefaultDisplay

				' Unlike the string getters, an unmatched type returns Nothing here, so callers
				' must check before using the result.
				Case Else
					objMfpLdapSetting = Nothing
					rtn = Nothing

			End Select

			Return rtn

		End Function
#End Region

#Region " ObjectにDefaultデータを格納するメソッド "

		'****************************************
		' ObjectにDefaultデータを格納する
		'****************************************
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
											  ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

			Dim rtn As String = ""
			' Values come from the stored device setting passed in, not from the GUI control,
			' which this method never reads.
			Dim objLdap As Global.DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CLdap = objOriginalDeviceAdminSetting.NetworkSetting.Ldap

			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLdapEnable												'LDAP機能　使用する／しない
					' The enable flag is returned as its string form, not as the on/off message
					' text shown by the control.
					rtn = objLdap.IsEnable.ToString()

				Case CConst.TypeAdminSetting.ctlLdapDefaultServer										'デフォルトサーバー
					rtn = objLdap.DefaultServer

				Case CConst.TypeAdminSetting.ctlLdapDefaultDisplay										'電子メールを起動したときの初期値表示
					' The three per-function flags are joined in email, fax, Internet fax order
					' with ", ". For example, flags True, False and True give "True, False, True".
					rtn = objLdap.IsDefaultDispEmail & ", " & objLdap.IsDefaultDispFax & ", " & objLdap.IsDefaultDispIfax

			End Select

			objLdap = Nothing

			Return rtn

		End Function
#End Region

#Region " オブジェクトを表示するメソッド "

		'****************************************
		' オブジェクトを表示する
		'****************************************
		Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

			'********************************
			' コントロール取得
			'********************************
			Dim objMfpLdapSetting As MfpLdapSetting = GetControlType(objControl)

			' The matching panel is only made visible, never hidden. An unmatched type changes no
			' visibility.
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLdapEnable												'LDAP機能　使用する／しない
					objMfpLdapSetting.ctlLdapEnable.Visible = True

				Case CConst.TypeAdminSetting.ctlLdapDefaultServer										'デフォルトサーバー
					objMfpLdapSetting.ctlLdapDefaultServer.Visible = True

				Case CConst.TypeAdminSetting.ctlLdapDefaultDisplay										'電子メールを起動したときの初期値表示
					objMfpLdapSetting.ctlLdapDefaultDisplay.Visible = True

			End Select

			objMfpLdapSetting = Nothing

		End Sub
#End Region

#Region " GUIからObjectに格納するためのメソッド "

		'****************************************
		' GUIからObjectに格納する
		'****************************************
		Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

			Dim objMfpLdapSetting As MfpLdapSetting = GetControlType(objControl)
			' Writing back is left entirely to MfpLdapSetting.GUIToObject, and the ByRef setting
			' object is passed straight through.
			objMfpLdapSetting.GUIToObject(objDeviceAdminSetting)

		End Sub
#End Region

#Region " 初期化メソッド "

		'****************************************
		' 初期化
		'****************************************
		Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)

			Dim objMfpLdapSetting As MfpLdapSetting = GetControlType(objControl)

			' The enable switch takes its on and off labels from the parameter info and shares the
			' form's ToolTip1.
			objMfpLdapSetting.ctlLdapEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, _
														objMfpLdapSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

			' The default-server control gets its definition from GetDefineItem and its choices
			' from CAdmin.GetLdapDefaultServerItemList.
			objMfpLdapSetting.ctlLdapDefaultServer.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLdapDefaultServer), _
															   CAdmin.GetLdapDefaultServerItemList(), objMfpLdapSetting.ToolTip1, objParameterInfo, _
															   CConst.DoDispValueOnSpread.Yes)

			' The default-display control is set up without a define item or item list, only the
			' tooltip and parameter info.
			objMfpLdapSetting.ctlLdapDefaultDisplay.InitControl(objMfpLdapSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

			objMfpLdapSetting = Nothing

		End Sub
#End Region

#Region " DefineItemを取得するメソッド "

		'****************************************
		' DefineItemを取得する
		'****************************************
		Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

			Dim rtn As CDefineItem
			' Definitions for the LDAP parameters come from Validater.DefDeviceInfoDetail_Ldap.
			Dim objMFPLdapParamItem As Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.DeviceInfoDetail.CLdap = Validater.DefDeviceInfoDetail_Ldap

			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLdapEnable												'LDAP機能　使用する／しない
					rtn = objMFPLdapParamItem.Enable

				Case CConst.TypeAdminSetting.ctlLdapDefaultServer										'デフォルトサーバー
					rtn = objMFPLdapParamItem.DefaultServer

				' Any type without its own case, including ctlLdapDefaultDisplay, yields Nothing.
				' In this file the method is only called for ctlLdapDefaultServer.
				Case Else
					objMFPLdapParamItem = Nothing
					rtn = Nothing

			End Select

			Return rtn

		End Function

#End Region

	End Class

End Namespace
