' Converts V34 user-authentication settings into the V53 model. ConvertItem walks the common,
' authentication, track and public-user sections and turns V34 text flags into Booleans through
' CCommon. It derives the V53 "2" function-limit strings from the source Boolean switches. The
' three ConvertList overloads build the domain list and the authentication server list, and
' ConvertItem always pads the server list to twenty entries. SetEditFlag turns a Deleted flag into
' Modified on each new server entry.
Imports BaseObjectV34 = DRADEVIO.bt.psa.v4.BaseObjectV34
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DefineBase = DRADEVIO.bt.psa.v2.Plugin.DefineBase
Imports PsaCommon = DRADEVIO.bt.psa.v4.DataConvertV62.Common


Namespace V34toV53.UserAuth

	''' <summary>認証設定変換クラス</summary>
	Public Class CAuthSetting

		''' <summary>
		''' dest is ByRef, so an instance created here is written back to the caller's variable and
		''' is also returned. Every source section is read without null checks, and dest's
		''' sub-objects are written through With blocks, so both must already exist.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, Optional ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting = Nothing) As DataObjectV53.Device.UserAuth.CAuthSetting
			Dim i As Integer = 0
			If (dest Is Nothing) Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting()

			With dest

				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				With .CommonMode		'共通設定
					.LimitAction = source.CommonMode.LimitAction
					' V34 stores these switches as text, and empty text becomes False through
					' ChengeBoolean.
					.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				' AuthType is kept in a local because inside the nested With .ServerSetting block
				' below, a leading dot refers to the server setting, not to AuthMode.
				Dim authType As String
				With .AuthMode			'ユーザー認証設定
					authType = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

					With .ServerSetting
						With .FunctionLimit
							.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							' These two are already Booleans in V34 and are copied directly.
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

							' The V53 "2" fields come from the source Boolean switches, not from
							' the text fields converted above. For the server setting they are
							' only ever "All" or "Off", never "BlackOnly".
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
								.EnableCopy2 = "All"
							Else
								.EnableCopy2 = "Off"
							End If

							If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "Off"
							End If

							If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
								.EnablePrintSend2 = "All"
							Else
								.EnablePrintSend2 = "Off"
							End If

							If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "Off"
							End If

							If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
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

						.ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
						' Copies every V34 domain entry one to one. Passing Nothing makes each
						' ConvertList call create a fresh V53 entry.
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
						Next i

						'>>ServerSettingコンバート用
						Dim listIndex As Integer = 1
						' listIndex is the first 1-based slot still to be filled with a
						' placeholder. It stays 1 when no server entry is added, for example when
						' authType is not "Server" or the server type is not one of the three
						' handled.
						.AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
						Select Case authType
							Case "Server"
								Select Case source.AuthMode.ServerSetting.ServerType
									Case "ActiveDirectory"
										' Active Directory first gets the entry built from the
										' server setting, at Index "1". The domain entries that
										' follow carry their own source Index.
										.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
										listIndex = 2
										For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
											' At most 19 domains (i from 0 to 18) are appended.
											' With 3 domains, listIndex ends at 5. With 25
											' domains, only 19 are added and listIndex ends at 21.
											If i < 19 Then
												.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
												listIndex += 1
											End If
										Next i
									Case "Nds"
										' NDS and NTLM have a single server, so the default server
										' is slot "1" and one entry is added.
										.DefaultServer = "1"
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
										listIndex = 2
									Case "Ntlm"
										.DefaultServer = "1"
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
										listIndex = 2
								End Select
						End Select

						' Pads the list with empty entries whose Index is the slot number. For
						' example, listIndex 5 adds slots 5 to 20 (16 entries), for 20 in total,
						' while listIndex 21 adds none.
						If (listIndex <= 20) Then
							For i = listIndex To 20
								Dim authenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
								authenticationServerInfo.Index = i.ToString()
								.AuthenticationServerInfoList.Add(authenticationServerInfo)
							Next i
						End If

						'<<ServerSettingコンバート用
					End With
				End With

				With .TrackMode			'トラックモード設定
					.TrackType = source.TrackMode.TrackType
				End With

				With .PublicUserSetting		'パブリックユーザー設定
					.AuthNo = source.PublicUserSetting.AuthNo
					.UserType = source.PublicUserSetting.UserType
					.Address = source.PublicUserSetting.Address
					.UserName = source.PublicUserSetting.UserName
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					.Password = source.PublicUserSetting.Password
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					.TrackID = source.PublicUserSetting.TrackID
					.TrackName = source.PublicUserSetting.TrackName
					.IconID = source.PublicUserSetting.IconID

					'機能制限
					With .FunctionLimit
						.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

						' For print, print-send and copy, colour permission wins: colour allowed
						' gives "All", and otherwise black-and-white allowed gives "BlackOnly". If
						' neither is allowed, the field keeps the value dest already had. These
						' checks read the source IsPrint properties, not the dest values set
						' further down.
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

						' Scan and fax use the ColorSend switch instead, so an enabled function
						' without colour sending always becomes "BlackOnly".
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

					'トータルプリント
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With

					'白黒プリント
					With .BwPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					'カラープリント
					With .ColorPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						' The text Print flag is converted here, while the "2" strings above used
						' the source IsPrint property.
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					'転送元
					With .ColorSend
						.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With

				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' Reuses dest when given and creates one otherwise. Because dest is ByRef, a created
		''' instance is written back to the caller's variable.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			If (dest Is Nothing) Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest
		End Function

		''' <summary>
		''' Builds the primary server entry at Index "1", marked as an entry and named from the
		''' field that matches the server type. Any other server type returns an instance holding
		''' only its default values.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim resultInstance As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			With resultInstance
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' EditFlag is a property passed ByRef, so Visual Basic copies its value in
						' and writes the possibly changed value back after SetEditFlag returns.
						SetEditFlag(.EditFlag)
					Case "Nds"
						.Index = "1"
						.IsEntryInfo = True
						.ServerType = "Nds"
						.ServerName = source.NdsTree
						.NdsInfo.NdsTree = source.NdsTree
						.NdsInfo.NdsContext = source.NdsContext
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
			Return resultInstance
		End Function

		''' <summary>
		''' Turns a V34 domain entry into an Active Directory server entry that keeps the source
		''' Index. The text Entry flag becomes IsEntryInfo, with empty text meaning False.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim resultInstance As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			With resultInstance
				.Index = source.Index
				.IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)
			End With
			Return resultInstance
		End Function

		''' <summary>
		''' Only Deleted is changed, to Modified; any other flag is left unchanged.
		''' </summary>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

			Select Case enmEditFlag
				Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
					enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
			End Select

		End Sub

	End Class

End Namespace
