' Converts a V40 user-authentication setting into its V53 counterpart, field by field. ConvertItem
' drives the conversion: it copies the common, authentication, tracking and public-user settings,
' turns V40 flag values into V53 booleans through CCommon, and derives the newer string-valued
' function limits from the V40 booleans. The ConvertList overloads build the nested list items,
' either mirroring an Active Directory domain entry or turning the V40 single server setting and
' its domain entries into V53 authentication server entries. SetEditFlag runs on each server entry
' that ConvertList builds, so a Modified state is reported as Registered.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V40toV53.Common
Imports DeviceCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports Parameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V40toV53.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' Fills dest in place, creating it when the caller passes Nothing, and returns that same
		''' object; because dest is ByRef, the caller's variable also receives a newly created
		''' instance. Both server-side lists are replaced with new lists rather than appended to, so
		''' converting into an existing object does not duplicate entries.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

			Dim i As Integer = 0

			If (dest Is Nothing) Then
				dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
			End If

			With dest
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)

				'Common_Setting
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				With .AuthMode
					' Captured for the server-list decision further down, which runs inside the
					' nested With blocks.
					Dim AuthType As String = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

					With .ServerSetting
						With .FunctionLimit
							.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)

							.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)

							.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)

							.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)

							.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)

							.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

							' The server-setting string limits have only two states: the V40
							' boolean gives "All" when True and "Off" otherwise, with no BlackOnly
							' level like the public-user block below. These read the source's
							' IsEnable* booleans, not the EnableX values converted above.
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

						' Rebuilt from scratch so it holds one converted entry per V40 domain, in
						' the same order; an empty source list gives an empty V53 list.
						.ActiveDirectoryDomainInfoList = New Parameter.CActiveDirectoryDomainInfoList
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
						Next i

						' IndexCnt is the next free server slot number, starting at 1; the
						' branches below move it past the slots they fill so the padding loop can
						' number the rest.
						Dim IndexCnt As Integer = 1

						Dim ServerType As String
						Dim Index As Integer

						.AuthenticationServerInfoList = New Parameter.CAuthenticationServerInfoList


						' Server entries are generated only for server authentication with one of
						' the three known server types; any other AuthType or ServerType leaves
						' IndexCnt at 1, and the list ends up as 20 blank slots numbered 1 to 20.
						If AuthType = "Server" Then
							ServerType = source.AuthMode.ServerSetting.ServerType
							If ServerType = "ActiveDirectory" Then
								' For Active Directory the default server is the default domain
								' value itself, while Nds and Ntlm point at slot "1", the entry
								' built from the server setting.
								.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
								.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

								IndexCnt = 2

								' Slot 1 holds the primary domain, so at most 19 further domain
								' entries fit in the 20 slots and any later domains are skipped.
								' Example: 3 domains fill slots 1 to 4 and leave IndexCnt at 5.
								For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
									If Index < 19 Then
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
										IndexCnt = IndexCnt + 1
									End If
								Next Index
							ElseIf ServerType = "Nds" Then
								.DefaultServer = "1"
								.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
								IndexCnt = 2
							ElseIf ServerType = "Ntlm" Then
								.DefaultServer = "1"
								.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
								IndexCnt = 2
							End If
						End If

						' Pads the list up to slot 20 with entries that carry only an Index.
						' Continuing the example, IndexCnt 5 adds blanks 5 to 20, giving 20
						' entries in all; with 19 or more domains IndexCnt is 21 and nothing is
						' added.
						If IndexCnt <= 20 Then
							For Index = IndexCnt To 20

								Dim Serverinf As New Parameter.CAuthenticationServerInfo
								Serverinf.Index = Index.ToString
								.AuthenticationServerInfoList.Add(Serverinf)
							Next
						End If

					End With
				End With

				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				' Public-user fields, Password included, are copied straight across without
				' conversion.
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

					'-- FunctionLimit
					With .FunctionLimit
						.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

						' Public-user print-type limits have three levels: an enabled function
						' becomes "All" when colour printing is allowed, "BlackOnly" when only
						' black-and-white printing is allowed, and "Off" when disabled. If the
						' function is enabled but neither print flag is set, EnablePrint2 is not
						' assigned and keeps whatever dest already held; print-send and copy
						' behave the same way.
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

						' Scan and fax send depend on ColorSend instead and have no unassigned
						' case: an enabled function without colour sending becomes "BlackOnly".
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
					'-- Mapping TotalPrint
					With .TotalPrint
						' These limit objects are copied after FunctionLimit, but the EnableX2
						' values above read the source's colour and black-and-white flags, so this
						' order does not affect them.
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With
					'--Mapping BwPrint
					With .BwPrint
						.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With
					'-- Mapping ColorPrint
					With .ColorPrint
						.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					'-- Mapping ColorSend
					With .ColorSend
						.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With
			End With
			Return dest

		End Function
		''' <summary>
		''' Copies one V40 Active Directory domain entry into the V53 type of the same shape; like
		''' ConvertItem, it creates dest when it is Nothing and returns it. Entry is copied as is,
		''' unlike the server-entry overload below, which converts it to a boolean.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			If (dest Is Nothing) Then
				dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
			End If

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain

			End With
			Return dest

		End Function
		''' <summary>
		''' Builds the slot-1 server entry from the V40 single server setting. Each known ServerType
		''' takes the server name from its own field (domain, tree or NTLM domain) and fills only
		''' the matching sub-info. An unrecognised ServerType returns a new entry with none of these
		''' set, though ConvertItem calls this only for the three known types.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim dest As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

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
			Return dest

		End Function
		''' <summary>
		''' Turns one additional V40 Active Directory domain into a V53 server entry, keeping the
		''' source's Index and converting its Entry flag into IsEntryInfo.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim dest As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With dest
				.Index = source.Index
				.IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)
			End With
			Return dest

		End Function

		' Edit flag value
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DeviceCommon.CEnumDefine.EEditFlag)
			' Only Modified is changed, to Registered; every other state is left as it was.
			' Because the argument is ByRef, the new value is written back to the .EditFlag passed
			' in by the ConvertList overloads.
			Select Case enmEditFlag
				Case DeviceCommon.CEnumDefine.EEditFlag.Modified
					enmEditFlag = DeviceCommon.CEnumDefine.EEditFlag.Registered
			End Select
		End Sub
	End Class
End Namespace
