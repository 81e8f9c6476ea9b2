' Converts a V322 authentication setting into its V72 form. Most V322 values are strings, so the
' flags pass through CCommon.ChengeBoolean, while other fields are copied as they are. The V72
' per-function "2" fields ("All", "BlackOnly" or "Off") are derived from the source's Boolean
' properties. The V72 authentication-server list is always built as 20 numbered slots: ConvertItem
' calls the ConvertList overloads to fill the leading slots from the server setting and its domain
' list, then pads the rest with blank entries that carry only an Index.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V322toV72.UserAuth

	''' <summary>
	''' 認証管理（変換関数格納クラス）
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting

		''' <summary>
		''' 認証管理をコンバート
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As V322.Device.UserAuth.CAuthSetting, ByRef dest As V72.Device.UserAuth.CAuthSetting) As V72.Device.UserAuth.CAuthSetting

			' Because dest is ByRef, a newly created object also reaches the caller's variable, as
			' well as being returned.
			If dest Is Nothing Then
				dest = New V72.Device.UserAuth.CAuthSetting
			End If

			Dim i As Integer
			' Holds the source auth type so the server-list step further down can test it.
			Dim authType As String
			With dest
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				'共通設定
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				'認証方式
				With .AuthMode
					authType = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
					Dim intDefaultIndex As Integer

					'認証サーバー設定
					With .ServerSetting
						'機能制限
						With .FunctionLimit
							.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							' These two source members are already Booleans, so they are copied
							' directly rather than parsed with ChengeBoolean.
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

							' The server-level "2" fields read the source's Boolean Is*
							' properties, not the strings converted above. They only ever become
							' "All" or "Off"; "BlackOnly" is never set here.
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
								.EnableCopy2 = "All"
							Else
								.EnableCopy2 = "Off"
							End If
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "Off"
							End If
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
								.EnablePrintSend2 = "All"
							Else
								.EnablePrintSend2 = "Off"
							End If
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "Off"
							End If
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
								.EnablePrint2 = "All"
							Else
								.EnablePrint2 = "Off"
							End If

						End With
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' The new list replaces any list already on dest. Each source domain is
						' copied one-to-one through the ConvertList overload with a ByRef dest.
						.ActiveDirectoryDomainInfoList = New V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add( _
									ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
						Next


						' Gives the Index of the first slot to pad with blanks. It stays at 1 when
						' no server slot is filled, so all 20 slots become blanks.
						intDefaultIndex = 1
						.AuthenticationServerInfoList = New V72.Device.UserAuth.Parameter.CAuthenticationServerInfoList
						' Server entries are added only when the auth type is "Server" and the
						' server type is one of the three cases below. Any other value leaves the
						' list to the padding step.
						If authType = "Server" Then
							Select Case source.AuthMode.ServerSetting.ServerType
								Case "ActiveDirectory"
									' 18    Active Directoryドメイン情報	上限18

									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intDefaultIndex = 2
									For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										' Only the first 19 domains (i = 0 to 18) are added, which
										' holds the list at 20 or fewer entries. For example, 3
										' domains leave intDefaultIndex at 5, so slots 5 to 20
										' become blanks. With 19 or more domains it reaches 21,
										' and no padding follows.
										If i < 19 Then
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
											intDefaultIndex += 1
										End If
									Next
								Case "Nds"
									' 18	NDSサーバー情報	18
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intDefaultIndex = 2
								Case "Ntlm"
									' 2	登録済みドメイン	2
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intDefaultIndex = 2
							End Select

						End If
						' Pads the list up to slot 20 with entries that carry only an Index, as
						' text. This test is False only when 19 or more domains made
						' intDefaultIndex 21.
						If intDefaultIndex <= 20 Then
							For i = intDefaultIndex To 20
								Dim objServerData As V72.Device.UserAuth.Parameter.CAuthenticationServerInfo = New V72.Device.UserAuth.Parameter.CAuthenticationServerInfo
								objServerData.Index = i.ToString
								.AuthenticationServerInfoList.Add(objServerData)
							Next
						End If

					End With

					'トラック設定
					dest.TrackMode.TrackType = source.TrackMode.TrackType

				End With

				'公開ユーザー設定
				With .PublicUserSetting
					.AuthNo = source.PublicUserSetting.AuthNo
					.UserType = source.PublicUserSetting.UserType
					.Address = source.PublicUserSetting.Address
					.UserName = source.PublicUserSetting.UserName
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					.Password = source.PublicUserSetting.Password
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					.TrackID = source.PublicUserSetting.TrackID
					.TrackName = source.PublicUserSetting.TrackName

					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With

					With .BwPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					With .ColorPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With
					.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

					With .FunctionLimit
						.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						' Print is "All" if color printing is allowed and "BlackOnly" if only
						' black-and-white printing is. When neither is allowed, EnablePrint2 is
						' not assigned and keeps whatever value dest already held. Print-send and
						' copy below follow the same rule.
						If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
							If source.PublicUserSetting.ColorPrint.IsPrint Then
								.EnablePrint2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
								.EnablePrint2 = "BlackOnly"
							End If
						Else
							.EnablePrint2 = "Off"
						End If
						If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
							If source.PublicUserSetting.ColorPrint.IsPrint Then
								.EnablePrintSend2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
								.EnablePrintSend2 = "BlackOnly"
							End If
						Else
							.EnablePrintSend2 = "Off"
						End If
						' Scan and fax send depend on ColorSend, not on the print settings, so an
						' enabled function always gets "All" or "BlackOnly".
						If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
							If source.PublicUserSetting.ColorSend.IsSend Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If
						If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
							If source.PublicUserSetting.ColorPrint.IsPrint Then
								.EnableCopy2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
								.EnableCopy2 = "BlackOnly"
							End If
						Else
							.EnableCopy2 = "Off"
						End If
						If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
							If source.PublicUserSetting.ColorSend.IsSend Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "BlackOnly"
							End If
						Else
							.EnableFaxSend2 = "Off"
						End If

					End With

				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' Copies one domain entry without changing its form. Entry stays text here, unlike the
		''' overload further down, which turns it into a Boolean.
		''' </summary>
		Public Overloads Shared Function ConvertList(ByVal source As V322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			If dest Is Nothing Then
				dest = New V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest

		End Function

		''' <summary>
		''' Builds the slot-1 entry of the server list from the server setting. ActiveDirectory and
		''' Ntlm get Index "1", are marked as entries, and use the domain name as ServerName. Nds
		''' only gets IsEntryInfo False. Any other server type returns a new object with nothing
		''' set.
		''' </summary>
		Public Overloads Shared Function ConvertList(ByVal source As V322.Device.UserAuth.Parameter.CServerSetting) As V72.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim dest As New V72.Device.UserAuth.Parameter.CAuthenticationServerInfo()
			With dest

				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						SetEditFlag(.EditFlag)
					Case "Nds"
						.IsEntryInfo = False
						SetEditFlag(.EditFlag)
					Case "Ntlm"
						.Index = "1"
						.IsEntryInfo = True
						.ServerType = "Ntlm"
						.ServerName = source.NtlmDomain
						.NtlmInfo.NtlmDomain = source.NtlmDomain
						SetEditFlag(.EditFlag)
				End Select

			End With

			Return dest

		End Function

		Public Overloads Shared Function ConvertList(ByVal source As V322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V72.Device.UserAuth.Parameter.CAuthenticationServerInfo
			' Entry goes through ChengeBoolean, so empty text gives False. Index comes from the
			' source, not from the slot position.
			Dim dest As New V72.Device.UserAuth.Parameter.CAuthenticationServerInfo With {.Index = source.Index, .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry), .ServerType = "ActiveDirectory", .ServerName = source.ActiveDirectoryDomain}
			' The domain name fills both ServerName and the nested ActiveDirectoryInfo domain, the
			' same as the slot-1 ActiveDirectory case.
			dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			SetEditFlag(dest.EditFlag)
			Return dest
		End Function

		Private Shared Sub SetEditFlag(ByRef enmEditFlag As V72.Device.Common.CEnumDefine.EEditFlag)
			Select Case enmEditFlag
				Case V72.Device.Common.CEnumDefine.EEditFlag.Registered
					enmEditFlag = V72.Device.Common.CEnumDefine.EEditFlag.Registered
			End Select
		End Sub

	End Class

End Namespace
