' Converts the V34 user-authentication setting into the V53 one. ConvertItem walks the setting
' section by section and turns text flags into booleans with ChengeBoolean. It derives the
' "All"/"BlackOnly"/"Off" text of the newer function-limit fields from the source's boolean flags,
' and it builds a list of twenty authentication server slots. The ConvertList overloads supply
' those slots from the main server setting and from each Active Directory domain entry, and they
' copy domain entries into the new domain list. ConvertItem and the two-argument ConvertList fill
' a dest passed by reference, creating it when it is Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V34toV53.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V34toV53.Common.CCommon

Namespace V34toV53.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' Reads source and every nested source section without Nothing checks, so all of them must
		''' be present; the returned object is the same one left in dest.
		''' </summary>
		Public Shared Function ConvertItem(source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
			Dim i As Integer = 0

			If dest Is Nothing Then
				dest = New DataObjectV53.Device.UserAuth.CAuthSetting
			End If

			With dest
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)

				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				With .AuthMode
					' Kept so the server-slot step further down can check whether server
					' authentication is chosen.
					Dim strAuthType As String = source.AuthMode.AuthType

					.AuthType = source.AuthMode.AuthType
					.IsListOn = ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

					With .ServerSetting
						With .FunctionLimit
							.IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							' This flag is already a boolean in the source, so it is copied
							' without ChengeBoolean.
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

							'V512eｿｰｽより追加
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

							'V401ｿｰｽより追加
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

						'V512eｿｰｽより追加
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

						'V512gｿｰｽより追加
						'3.0ドメインコントロール情報(List)
						.ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
						' Passing Nothing as dest copies each domain entry into a new object; an
						' empty source list leaves the new list empty.
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
						Next

						' Next slot number for the server list; once the real servers are added,
						' every slot up to 20 that is still free gets a placeholder.
						Dim intServerIndex As Integer = 1

						'データ作成 SingleServerInfo
						.AuthenticationServerInfoList = New CAuthenticationServerInfoList

						' Only server authentication produces real entries. For any other auth
						' type, or a server type not matched below, nothing is added here,
						' DefaultServer is not set, and the list ends up as twenty placeholders
						' numbered 1 to 20.
						If strAuthType = "Server" Then
							Select Case source.AuthMode.ServerSetting.ServerType
								Case "ActiveDirectory"
									.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
									' Slot 1 comes from the main server setting and at most 19
									' domain entries follow (i from 0 to 18), so there are never
									' more than 20 real entries. With 3 domain entries the list
									' holds 4 and intServerIndex ends at 5.
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intServerIndex = 2

									For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

										' Each domain entry keeps the Index from its source;
										' intServerIndex only counts how many were added.
										If i < 19 Then
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
											intServerIndex = intServerIndex + 1
										End If
									Next

								Case "Nds"
									' Nds and Ntlm have a single server, so slot 1 is the default
									' and placeholders fill slots 2 to 20.
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intServerIndex = 2


								Case "Ntlm"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intServerIndex = 2
							End Select
						End If

						Dim objAuthenticationServerInfo As CAuthenticationServerInfo

						'残りを仮データを作成
						If intServerIndex <= 20 Then
							For i = intServerIndex To 20
								' Only the slot number, as text, is set on a placeholder.
								objAuthenticationServerInfo = New CAuthenticationServerInfo
								objAuthenticationServerInfo.Index = i.ToString

								.AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
							Next
						End If
					End With

				End With

				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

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
					.IconID = source.PublicUserSetting.IconID

					With .FunctionLimit
						.IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

						'V401ｿｰｽより追加
						If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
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

						' Scan and fax send look only at color send: with it the value is "All",
						' and without it "BlackOnly".
						If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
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

					End With

					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With

					' These sections read the source's text flags, while the derived fields above
					' read the source's boolean IsPrint and IsSend, so the order of the two steps
					' does not matter.
					With .BwPrint
						.IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					With .ColorPrint
						.IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					With .ColorSend
						.IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With

			End With
			Return dest
		End Function

		''' <summary>
		''' Copies index, entry and domain into dest, creating dest when it is Nothing; this
		''' overload fills the new domain list.
		''' </summary>
		Public Shared Function ConvertList(source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			If dest Is Nothing Then
				dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest
		End Function

		''' <summary>
		''' Builds slot 1 from the main server setting and names the server after the domain, tree
		''' or NTLM domain that matches its type; for any other ServerType the object comes back
		''' with none of these fields set.
		''' </summary>
		Public Shared Function ConvertList(source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim objAuthenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With objAuthenticationServerInfo

				Select Case source.ServerType

					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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


			Return objAuthenticationServerInfo

		End Function

		''' <summary>
		''' Entry goes through ChengeBoolean, which treats empty text as False.
		''' </summary>
		Public Shared Function ConvertList(source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			' The server name and the domain both come from the same source domain text, and the
			' server type is always Active Directory.
			Dim objAuthenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With objAuthenticationServerInfo

				.Index = source.Index
				.IsEntryInfo = ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)

			End With

			Return objAuthenticationServerInfo

		End Function

		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
			Select Case enmEditFlag
				Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
					enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
			End Select
		End Sub
	End Class
End Namespace
