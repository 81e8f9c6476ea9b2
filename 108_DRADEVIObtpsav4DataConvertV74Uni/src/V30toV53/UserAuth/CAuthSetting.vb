' Converts version 3 user-authentication settings into the version 4 layout. ConvertItem walks the
' V3 object section by section, turning text flags into Booleans through CCommon and deriving the
' new three-state function limits (All, BlackOnly, Off). It builds the authentication server list
' with the ConvertList overloads, and that list always ends with twenty entries: one from the
' server setting, up to nineteen Active Directory domain entries, then numbered empty
' placeholders. SetEditFlag turns Registered into Appended on the entries built by the server-info
' overloads.
Namespace V30toV53.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' V3->V4変換処理
		''' </summary>
		''' <param name="source">V3データオブジェクト</param>
		''' <param name="dest">V4データオブジェクト</param>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting,
		ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

			' dest is ByRef, so when the caller passes Nothing the new object also lands in the
			' caller's variable. An existing object is filled in place, and its sub-objects such
			' as CommonMode are used without being created here, so they must already exist.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
			End If

			' Holds the V3 authentication type for the server-list step below, where only "Server"
			' produces real entries.
			Dim AuthType As String

			With dest
				' An unrecognised V3 flag becomes the V4 enum's default value here, through
				' GetEditFlag.
				.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.GetEditFlag(source.EditFlag)

				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				With .AuthMode
					AuthType = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
					With .ServerSetting
						Dim idx As Integer = 0
						With .FunctionLimit
							.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

							' For server authentication the V4 three-state limits come from the V3
							' IsEnable* properties rather than the text fields above, and only All
							' or Off is used.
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
						' A fresh list replaces whatever dest held, so a reused dest keeps no old
						' domains; each V3 domain is copied one to one, with Nothing making
						' ConvertList create each item.
						.ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

						For idx = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)

							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx), Nothing))

						Next

						' idx4 is the next slot number for the server list; it stays 1 unless an
						' entry is built from the server setting.
						Dim idx4 As Integer = 1

						.AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
						' Only the Server auth type with ActiveDirectory, Nds or Ntlm adds real
						' entries; any other combination leaves the list to be filled entirely by
						' placeholders 1 to 20.
						Select Case AuthType
							Case "Server"
								Select Case source.AuthMode.ServerSetting.ServerType
									Case "ActiveDirectory"
										' For AD the default server is copied from the V3 default
										' domain, while Nds and Ntlm below set "1", the Index that
										' ConvertList gives the single server-setting entry.
										.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
										idx4 = 2
										For idx = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
											' At most 19 domains follow the first entry; they keep
											' their V3 Index text, and idx4 only counts them.
											' Example: 3 domains move idx4 from 2 to 5, so
											' placeholders 5 to 20 follow, 20 entries in all. With
											' 25 domains idx4 ends at 21 and no placeholder is
											' added.
											If idx < 19 Then
												.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
												idx4 += 1
											End If
										Next
									Case "Nds"
										.DefaultServer = "1"
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
										idx4 = 2
									Case "Ntlm"
										.DefaultServer = "1"
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
										idx4 = 2
								End Select
						End Select
						' Placeholders are empty CAuthenticationServerInfo objects whose Index is
						' the slot number, bringing the list to 20 entries in every branch.
						If idx4 <= 20 Then
							For idx = idx4 To 20
								Dim serverinfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
								serverinfo.Index = idx.ToString
								.AuthenticationServerInfoList.Add(serverinfo)
							Next
						End If
					End With
				End With

				.TrackMode.TrackType = source.TrackMode.TrackType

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
					With .FunctionLimit
						.IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

						' For the public user, fax send and scan become All when the V3 IsSend
						' colour-send property is on, BlackOnly when it is off, and Off when the
						' function itself is disabled.
						If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
							If source.PublicUserSetting.ColorSend.IsSend = True Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "BlackOnly"
							End If
						Else
							.EnableFaxSend2 = "Off"
						End If

						If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
							If source.PublicUserSetting.ColorSend.IsSend = True Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If

						' On colour devices, print, print-send and copy follow the V3 print
						' permissions: colour allowed gives All, otherwise black-and-white allowed
						' gives BlackOnly. If the function is enabled but neither print flag is
						' on, the field is not assigned and keeps the value dest already had.
						If IsMonochrome = False Then
							If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
								If source.PublicUserSetting.ColorPrint.IsPrint Then
									.EnablePrint2 = "All"
								ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
									.EnablePrint2 = "BlackOnly"
								End If

							Else
								.EnablePrint2 = "Off"
							End If

							If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
								If source.PublicUserSetting.ColorPrint.IsPrint Then
									.EnablePrintSend2 = "All"
								ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
									.EnablePrintSend2 = "BlackOnly"
								End If
							Else
								.EnablePrintSend2 = "Off"
							End If

							If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
								If source.PublicUserSetting.ColorPrint.IsPrint Then
									.EnableCopy2 = "All"
								ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
									.EnableCopy2 = "BlackOnly"
								End If
							Else
								.EnableCopy2 = "Off"
							End If
						Else
							' Monochrome devices make no colour distinction, so these three
							' functions only map enabled to All and disabled to Off.
							If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
								.EnableCopy2 = "All"
							Else
								.EnableCopy2 = "Off"
							End If

							If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
								.EnablePrint2 = "All"
							Else
								.EnablePrint2 = "Off"
							End If

							If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
								.EnablePrintSend2 = "All"
							Else
								.EnablePrintSend2 = "Off"
							End If
						End If
					End With

					' Print counters copy their limits as they are and convert the text LimitOn
					' and Print flags through ChengeBoolean, so an empty value becomes False.
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With

					With .BwPrint
						.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					With .ColorPrint
						.IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					' The fax and scan choices above read the V3 IsSend property, not this
					' converted Send text.
					.ColorSend.IsSend = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' V3->V4変換処理(AD->Server)
		''' </summary>
		''' <param name="source">V3データオブジェクト</param>
		''' <param name="dest">V4データオブジェクト</param>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' As in ConvertItem, a Nothing dest is replaced here and also returned through ByRef
			' before the three fields are copied.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
			End If

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest

		End Function

		''' <summary>
		''' Builds the first server-list entry from the V3 server setting: Index "1", marked as an
		''' entry, with the server name taken from the AD domain, NDS tree or NTLM domain that
		''' matches ServerType. Any other ServerType yields a new object with none of these set.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			With dest
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' Passed ByRef, so the changed flag is written back to the entry; VB
						' copies the value back even when the argument is a property.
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
		''' Turns a V3 domain entry into a full server-list entry: the Index text is carried over,
		''' and the V3 Entry text becomes IsEntryInfo through ChengeBoolean, so an empty Entry means
		''' not an entry.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim serverinfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo() With
				{.Index = source.Index, .IsEntryInfo = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.Entry), .ServerType = "ActiveDirectory", .ServerName = source.ActiveDirectoryDomain}
			serverinfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			SetEditFlag(serverinfo.EditFlag)
			Return serverinfo
		End Function

		''' <summary>
		''' Changes only Registered to Appended; every other flag, including Appended or Modified,
		''' is left as it was. Each caller applies it to a freshly built server entry.
		''' </summary>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
			Select Case enmEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
					enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
			End Select
		End Sub

	End Class
End Namespace
