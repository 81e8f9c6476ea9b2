' Maps each LDAP server setting kind in CConst.TypeAdminSetting to its input control on an
' MfpServerSetting form, so shared admin-setting code can read, show, default and set up those
' controls by kind alone. Every public method takes the form as a plain Control, casts it through
' GetControlType, then switches on the kind, and unlisted kinds yield an empty string or Nothing.
' The SSL port number kind is carried by the SSL-on control, so its branch is empty in every
' switch except GetDefineItem. Defaults are read from the original device settings at a given
' server index, and GUIToObject hands the edited values back to a CDeviceAdminSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network.LDAP
	''' <summary>
	''' LDAPサーバー情報
	''' </summary>
	''' <remarks>LDAPサーバー情報</remarks>
	Public Class CServerSetting

		''' <summary>
		''' CType throws InvalidCastException for a control that is not an MfpServerSetting; a
		''' Nothing control passes the cast but fails at the first member access in the caller's
		''' With block.
		''' </summary>
		Private Shared Function GetControlType(ByVal objControl As Control) As GUI.MdiChild.AdminSetting.Network.LDAP.MfpServerSetting
			Return CType(objControl, GUI.MdiChild.AdminSetting.Network.LDAP.MfpServerSetting)
		End Function

		''' <summary>
		''' Returns the chosen control's GetValue result; ctlLdapSslPortNo and any kind not listed
		''' leave the result as the empty string.
		''' </summary>
		Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim strDisp As String = ""
			With GetControlType(objControl)
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlLdapServerName
						strDisp = .ctlLdapServerName.GetValue
					Case CConst.TypeAdminSetting.ctlLdapServerAddress
						strDisp = .ctlLdapServerAddress.GetValue
					Case CConst.TypeAdminSetting.ctlLdapPortNo
						strDisp = .ctlLdapPortNo.GetValue
					Case CConst.TypeAdminSetting.ctlLdapSslOn
						strDisp = .ctlLdapSslOn.GetValue
					' No separate value is read because ctlLdapSslOn already holds the SSL port,
					' as its default in GetDefaultData is built from both IsSslOn and SslPortNo.
					Case CConst.TypeAdminSetting.ctlLdapSslPortNo
						'何もしない
					Case CConst.TypeAdminSetting.ctlLdapSearchBase
						strDisp = .ctlLdapSearchBase.GetValue
					Case CConst.TypeAdminSetting.ctlLdapMaxResult
						strDisp = .ctlLdapMaxResult.GetValue
					Case CConst.TypeAdminSetting.ctlLdapAuthSetting
						strDisp = .ctlLdapAuthSetting.GetValue
					Case CConst.TypeAdminSetting.ctlLdapServerAuthMethod
						strDisp = .ctlLdapServerAuthMethod.GetValue
					Case CConst.TypeAdminSetting.ctlLdapReferral
						strDisp = .ctlLdapReferral.GetValue
					Case CConst.TypeAdminSetting.ctlLdapTimeOut
						strDisp = .ctlLdapTimeOut.GetValue
				End Select
			End With
			Return strDisp
		End Function

		''' <summary>
		''' Same switch as GetDisplayData, but it reads GetText from each control, so a caller can
		''' fetch both forms of one setting by kind.
		''' </summary>
		Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim strDisp As String = ""
			With GetControlType(objControl)
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlLdapServerName
						strDisp = .ctlLdapServerName.GetText
					Case CConst.TypeAdminSetting.ctlLdapServerAddress
						strDisp = .ctlLdapServerAddress.GetText
					Case CConst.TypeAdminSetting.ctlLdapPortNo
						strDisp = .ctlLdapPortNo.GetText
					Case CConst.TypeAdminSetting.ctlLdapSslOn
						strDisp = .ctlLdapSslOn.GetText
					Case CConst.TypeAdminSetting.ctlLdapSslPortNo
						'何もしない
					Case CConst.TypeAdminSetting.ctlLdapSearchBase
						strDisp = .ctlLdapSearchBase.GetText
					Case CConst.TypeAdminSetting.ctlLdapMaxResult
						strDisp = .ctlLdapMaxResult.GetText
					Case CConst.TypeAdminSetting.ctlLdapAuthSetting
						strDisp = .ctlLdapAuthSetting.GetText
					Case CConst.TypeAdminSetting.ctlLdapServerAuthMethod
						strDisp = .ctlLdapServerAuthMethod.GetText
					Case CConst.TypeAdminSetting.ctlLdapReferral
						strDisp = .ctlLdapReferral.GetText
					Case CConst.TypeAdminSetting.ctlLdapTimeOut
						strDisp = .ctlLdapTimeOut.GetText
				End Select
			End With
			Return strDisp
		End Function

		''' <summary>
		''' Each Return exits from inside the With block; ctlLdapSslPortNo and unlisted kinds reach
		''' Return Nothing, so callers must allow for a Nothing result.
		''' </summary>
		Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
			With GetControlType(objControl)
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlLdapServerName
						Return .ctlLdapServerName
					Case CConst.TypeAdminSetting.ctlLdapServerAddress
						Return .ctlLdapServerAddress
					Case CConst.TypeAdminSetting.ctlLdapPortNo
						Return .ctlLdapPortNo
					Case CConst.TypeAdminSetting.ctlLdapSslOn
						Return .ctlLdapSslOn
					Case CConst.TypeAdminSetting.ctlLdapSslPortNo
						'何もしない
					Case CConst.TypeAdminSetting.ctlLdapSearchBase
						Return .ctlLdapSearchBase
					Case CConst.TypeAdminSetting.ctlLdapMaxResult
						Return .ctlLdapMaxResult
					Case CConst.TypeAdminSetting.ctlLdapAuthSetting
						Return .ctlLdapAuthSetting
					Case CConst.TypeAdminSetting.ctlLdapServerAuthMethod
						Return .ctlLdapServerAuthMethod
					Case CConst.TypeAdminSetting.ctlLdapReferral
						Return .ctlLdapReferral
					Case CConst.TypeAdminSetting.ctlLdapTimeOut
						Return .ctlLdapTimeOut
				End Select
			End With
			Return Nothing
		End Function

		''' <summary>
		''' Builds the starting value of a kind from the unedited settings; the form is used only
		''' for the two composite kinds, whose controls pack several fields into one string through
		''' CreateValueList.
		''' </summary>
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control, ByVal intIndex As Integer) As String
			Dim strDefault As String = ""
			' intIndex picks which server of the LDAP server list this form edits, and it is used
			' as given with no range check here.
			Dim objParameter As CLdapServer = objOriginalDeviceAdminSetting.NetworkSetting.Ldap.ServerList(intIndex)
			With objParameter
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlLdapServerName
						strDefault = .ServerName
					Case CConst.TypeAdminSetting.ctlLdapServerAddress
						strDefault = .ServerAddress
					Case CConst.TypeAdminSetting.ctlLdapPortNo
						strDefault = .PortNo
					Case CConst.TypeAdminSetting.ctlLdapSslOn
						' The SSL flag and the SSL port go into one string, which is why
						' ctlLdapSslPortNo has no default of its own.
						strDefault = GetControlType(objControl).ctlLdapSslOn.CreateValueList(.IsSslOn, .SslPortNo)
					Case CConst.TypeAdminSetting.ctlLdapSslPortNo
						'何もしない
					Case CConst.TypeAdminSetting.ctlLdapSearchBase
						strDefault = .SearchBase
					Case CConst.TypeAdminSetting.ctlLdapMaxResult
						strDefault = .MaxResult
					Case CConst.TypeAdminSetting.ctlLdapAuthSetting
						' Only the first entry of AuthenticationUserList is read, so that list
						' needs at least one user for this kind to yield a default.
						strDefault = GetControlType(objControl).ctlLdapAuthSetting.CreateValueList(.AuthenticationMethod, .AuthenticationUserList(0).User, .AuthenticationUserList(0).IsPasswordEnable, .AuthenticationUserList(0).Password, .AuthenticationUserList(0).DomainName)
					Case CConst.TypeAdminSetting.ctlLdapServerAuthMethod
						strDefault = .ServerAuthenticationMethod
					Case CConst.TypeAdminSetting.ctlLdapReferral
						' Boolean.ToString gives "True" or "False".
						strDefault = .IsReferral.ToString
					Case CConst.TypeAdminSetting.ctlLdapTimeOut
						strDefault = .TimeOut
				End Select
			End With
			Return strDefault
		End Function

		''' <summary>
		''' Only ever sets Visible to True on the chosen control and never hides any control.
		''' </summary>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
			With GetControlType(objControl)
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlLdapServerName
						.ctlLdapServerName.Visible = True
					Case CConst.TypeAdminSetting.ctlLdapServerAddress
						.ctlLdapServerAddress.Visible = True
					Case CConst.TypeAdminSetting.ctlLdapPortNo
						.ctlLdapPortNo.Visible = True
					Case CConst.TypeAdminSetting.ctlLdapSslOn
						.ctlLdapSslOn.Visible = True
					Case CConst.TypeAdminSetting.ctlLdapSslPortNo
						'何もしない
					Case CConst.TypeAdminSetting.ctlLdapSearchBase
						.ctlLdapSearchBase.Visible = True
					Case CConst.TypeAdminSetting.ctlLdapMaxResult
						.ctlLdapMaxResult.Visible = True
					Case CConst.TypeAdminSetting.ctlLdapAuthSetting
						.ctlLdapAuthSetting.Visible = True
					Case CConst.TypeAdminSetting.ctlLdapServerAuthMethod
						.ctlLdapServerAuthMethod.Visible = True
					Case CConst.TypeAdminSetting.ctlLdapReferral
						.ctlLdapReferral.Visible = True
					Case CConst.TypeAdminSetting.ctlLdapTimeOut
						.ctlLdapTimeOut.Visible = True
				End Select
			End With
		End Sub

		''' <summary>
		''' Delegates entirely to the form's own GUIToObject, passing the settings object on by
		''' reference.
		''' </summary>
		Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
			Call GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
		End Sub

		''' <summary>
		''' Sets up all ten controls with their definition items, input types, the shared ToolTip1
		''' and objParameterInfo, and every call passes DoDispValueOnSpread.Yes.
		''' </summary>
		Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
			With GetControlType(objControl)

				.ctlLdapServerName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLdapServerName), UserComponent.PsaInputText.ControlType.AllText, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
				.ctlLdapServerAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLdapServerAddress), UserComponent.PsaInputText.ControlType.AllText, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
				' Port number is typed DecimalNo, while MaxResult and TimeOut below use
				' NumberOfDigits.
				.ctlLdapPortNo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLdapPortNo), UserComponent.PsaInputText.ControlType.DecimalNo, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
				' The SSL-on control receives the SSL port definition rather than the SSL-on one,
				' along with on and off messages, the LDAP port column label from resources, and
				' DoControlEnable.No.
				.ctlLdapSslOn.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLdapSslPortNo), UserComponent.PsaInputText.ControlType.DecimalNo, .ToolTip1, objParameterInfo, objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, Library.CResource.GetResource("ColumnName_LdapPortNo", "", ""), CConst.DoControlEnable.No, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
				.ctlLdapSearchBase.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLdapSearchBase), UserComponent.PsaInputText.ControlType.AllText, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
				.ctlLdapMaxResult.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLdapMaxResult), UserComponent.PsaInputText.ControlType.NumberOfDigits, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
				' Takes the whole server definition plus the authentication method item list
				' instead of one item, consistent with GetDefineItem returning Nothing for
				' ctlLdapAuthSetting.
				.ctlLdapAuthSetting.InitControl(Define.Validater.DefDeviceInfoDetail_Ldap.ServerList.Server, Utility.CAdmin.GetLdapAuthMethodItemList, objParameterInfo, .ToolTip1, CConst.DoDispValueOnSpread.Yes)
				.ctlLdapServerAuthMethod.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLdapServerAuthMethod), Utility.CAdmin.GetLdapServerAuthMethodItemList, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
				' The referral control gets only the function on and off messages, with no
				' definition item.
				.ctlLdapReferral.InitControl(objParameterInfo.MsgFuncON, objParameterInfo.MsgFuncOFF, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
				.ctlLdapTimeOut.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLdapTimeOut), UserComponent.PsaInputText.ControlType.NumberOfDigits, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			End With
		End Sub

		''' <summary>
		''' Maps a kind to its entry under the LDAP server definition; ctlLdapAuthSetting has an
		''' empty case and so returns Nothing, as does any kind outside the list.
		''' </summary>
		Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
			With Define.Validater.DefDeviceInfoDetail_Ldap.ServerList.Server
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlLdapServerName
						Return .ServerName
					Case CConst.TypeAdminSetting.ctlLdapServerAddress
						Return .ServerAddress
					Case CConst.TypeAdminSetting.ctlLdapPortNo
						Return .PortNo
					Case CConst.TypeAdminSetting.ctlLdapSslOn
						Return .SslOn
					Case CConst.TypeAdminSetting.ctlLdapSslPortNo
						Return .SslPortNo
					Case CConst.TypeAdminSetting.ctlLdapSearchBase
						Return .SearchBase
					Case CConst.TypeAdminSetting.ctlLdapMaxResult
						Return .MaxResult
					Case CConst.TypeAdminSetting.ctlLdapAuthSetting
					Case CConst.TypeAdminSetting.ctlLdapServerAuthMethod
						Return .ServerAuthenticationMethod
					Case CConst.TypeAdminSetting.ctlLdapReferral
						Return .Referral
					Case CConst.TypeAdminSetting.ctlLdapTimeOut
						Return .TimeOut
				End Select
			End With
			Return Nothing
		End Function
	End Class
End Namespace
