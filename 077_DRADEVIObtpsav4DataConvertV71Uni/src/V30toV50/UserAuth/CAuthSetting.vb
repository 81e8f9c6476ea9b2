' Converts a version 3.0 user-authentication settings tree into the matching v4.DataObjectV50
' object. ConvertItem walks the source section by section (common mode, auth mode with its server
' settings, track mode and public-user settings), copying values as they are and turning source
' flags into Booleans through ChengeBoolean. It also derives "All"/"BlackOnly"/"Off" strings for
' the new function-limit fields. Server settings are rebuilt as a list of authentication-server
' entries: for server authentication, a primary entry comes from the CServerSetting overload of
' ConvertList, Active Directory domains follow through the domain-info overload, and blank entries
' pad the list up to index 20. SetEditFlag marks each built server entry as Modified when its flag
' is Registered.
Namespace V30toV50.UserAuth
	'20130729-3063 ADD START

	Public Class CAuthSetting

		''' <summary>
		''' dest is ByRef, so when the caller passes Nothing, the new object is written back to the
		''' caller's variable as well as returned. Every nested section of source is read without
		''' checks, so all of them must exist.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
		 ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) As v4.DataObjectV50.Device.UserAuth.CAuthSetting

			' One counter serves all three loops below; each loop resets it in its For header.
			Dim i As Integer = 0

			If Nothing Is dest Then
				dest = New v4.DataObjectV50.Device.UserAuth.CAuthSetting
			End If

			With dest
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				'CommonMode
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				'AuthMode
				With .AuthMode
					' The auth type is captured here because the server-list choice further down
					' sits inside nested With blocks.
					Dim sourceAuthType As String = source.AuthMode.AuthType

					.AuthType = source.AuthMode.AuthType
					.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

					'ServerSetting
					With .ServerSetting
						'GED-6351 BugSheet編:No.1326
						Dim serverInfoNum As Integer
						'GED-6351 BugSheet編:No.1326 ここから
						With .FunctionLimit
							.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							' The new string fields read the source's IsEnable* members rather
							' than the Enable* values converted above. True gives "All" and
							' anything else gives "Off"; the server-side limits have no black-only
							' case.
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
						'GED-6351 BugSheet編:No.1326 ここまで
						'GED-6351 BugSheet編:No.1305
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

						' Every domain is copied one-to-one into a fresh list, with no count
						' limit. Passing Nothing makes ConvertList create a new object for each
						' domain.
						.ActiveDirectoryDomainInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
						Next
						'Ver.3.0->Ver.4.0 lowwer start
						serverInfoNum = 1

						' serverInfoNum is the first index still to be padded. If no real entry is
						' added, it stays at 1 and the list ends up as 20 blank entries.
						.AuthenticationServerInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
						' Real entries are added only when AuthType is "Server" and ServerType is
						' one of the three values below. Every other combination falls through to
						' padding alone.
						Select Case sourceAuthType
							Case "Server"
								Select Case source.AuthMode.ServerSetting.ServerType
									Case "ActiveDirectory"
										' For Active Directory, the primary entry built from the
										' main domain takes index "1", and the listed domains
										' follow it.
										.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
										serverInfoNum = 2

										For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
											' The test i < 19 caps domain entries at 19, so the
											' list holds at most 20 entries. With 25 domains, 19
											' are added, serverInfoNum ends at 21 and padding is
											' skipped. With 3 domains it ends at 5 and pads 5..20.
											' Domain entries keep the Index copied from their
											' source, while padding numbers continue from the
											' count.
											If i < 19 Then
												.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
												serverInfoNum = serverInfoNum + 1
											End If
										Next

									Case "Nds"
										' For Nds and Ntlm there is exactly one real entry, and
										' DefaultServer "1" names its index.
										.DefaultServer = "1"
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
										serverInfoNum = 2

									Case "Ntlm"
										.DefaultServer = "1"
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
										serverInfoNum = 2
								End Select
						End Select

						' Blank entries get only an Index string. After Nds or Ntlm, serverInfoNum
						' is 2, so indices "2" through "20" are added, giving 20 entries in total.
						If serverInfoNum <= 20 Then
							For i = serverInfoNum To 20
								Dim addSeverInfo As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

								addSeverInfo.Index = i.ToString()
								.AuthenticationServerInfoList.Add(addSeverInfo)
							Next
						End If

					End With
				End With

				'TrackMode
				.TrackMode.TrackType = source.TrackMode.TrackType

				'PublicUserSetting
				With .PublicUserSetting
					' Public-user fields, including the password, are copied unchanged.
					.AuthNo = source.PublicUserSetting.AuthNo

					.UserType = source.PublicUserSetting.UserType
					.Address = source.PublicUserSetting.Address
					.UserName = source.PublicUserSetting.UserName
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					.Password = source.PublicUserSetting.Password
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					.TrackID = source.PublicUserSetting.TrackID
					.TrackName = source.PublicUserSetting.TrackName

					'FunctionLimit
					With .FunctionLimit
						.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

						'GED-6351 BugSheet編:No.1326 ここから
						If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
							' Print, print-send and copy use the same rule: if enabled, "All" when
							' colour printing is allowed, otherwise "BlackOnly" when
							' black-and-white printing is allowed. If neither is allowed, the
							' field is not assigned and keeps whatever dest already held.
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnablePrint2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnablePrint2 = "BlackOnly"
							End If
						Else
							.EnablePrint2 = "Off"
						End If
						If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnablePrintSend2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnablePrintSend2 = "BlackOnly"
							End If
						Else
							.EnablePrintSend2 = "Off"
						End If

						If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
							' Scan and fax follow the colour-send flag and have no third case.
							' Enabled without colour send gives "BlackOnly".
							If source.PublicUserSetting.ColorSend.IsSend = True Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If

						If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnableCopy2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnableCopy2 = "BlackOnly"
							End If
						Else
							.EnableCopy2 = "Off"
						End If
						If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
							If source.PublicUserSetting.ColorSend.IsSend = True Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "BlackOnly"
							End If
						Else
							.EnableFaxSend2 = "Off"
						End If
						'GED-6351 BugSheet編:No.1326 ここまで
					End With

					'TotalPrint
					With .TotalPrint
						' Limits are copied unchanged; only the on/off flags go through
						' ChengeBoolean.
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With

					'BwPrint
					With .BwPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					'ColorPrint
					With .ColorPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					'ColorSend
					With .ColorSend
						.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With
			End With

			' The returned object is the same instance as dest.
			Return dest

		End Function

		''' <summary>
		''' Copies one Active Directory domain entry into the v5 domain type, reusing dest when one
		''' is given. Entry is copied in its source form rather than converted to a Boolean.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
		 ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			If Nothing Is dest Then
				dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With dest
				.Index = source.Index

				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest

		End Function

		'Ver.3.0->Ver.4.0 lowwer start

		Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

			' Builds the single primary server entry from the main server setting.
			Dim serverInfoList As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With serverInfoList
				' For the three known types, Index is "1", the entry is marked present, and
				' ServerName is taken from the type's own field. Any other ServerType returns a
				' new entry with nothing set.
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"

						' The nested per-type info object is written directly, so it must already
						' exist on a new entry.
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' Passing the EditFlag property ByRef makes Visual Basic copy the adjusted
						' value back into the property.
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

			Return serverInfoList

		End Function

		''' <summary>
		''' Turns one Active Directory domain into a server entry that keeps its source Index.
		''' Unlike the domain-to-domain overload, this one converts Entry to a Boolean.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim serverInfoList As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()

			With serverInfoList
				.Index = source.Index
				.IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain

				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)

			End With

			Return serverInfoList

		End Function

		''' <summary>
		''' Only Registered is changed, to Modified; every other flag value passes through
		''' untouched.
		''' </summary>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
			Select Case enmEditFlag
				Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
					enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
			End Select
		End Sub

	End Class
	'20130729-3063 ADD END
End Namespace
