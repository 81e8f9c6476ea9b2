' Converts V40 authentication settings into the V67 model. ConvertItem walks the common,
' auth-device, server, track and public-user sections. Along the way it turns string flags into
' Booleans with ChengeBoolean and derives the newer "All", "BlackOnly" and "Off" function-limit
' strings from V40 flags. For server authentication it uses the ConvertList overloads to build a
' server list from the server setting and the Active Directory domain list, then pads that list
' with blank numbered entries. SetEditFlag changes a Registered flag on each built server entry to
' Appended.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V40toV67.Common.CCommon

Namespace V40toV67.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' 認証設定情報生成
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CAuthSetting _
																, ByRef dest As v4.DataObjectV67.Device.UserAuth.CAuthSetting) As v4.DataObjectV67.Device.UserAuth.CAuthSetting
			Dim i As Integer = 0
			' dest is ByRef, so a new object is both returned and written back to the caller. The
			' source and all its nested sections are read without Nothing checks, so each of them
			' must be present.
			If (dest Is Nothing) Then
				dest = New v4.DataObjectV67.Device.UserAuth.CAuthSetting
			End If


			With dest
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				' ログイン制限
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				' 認証デバイス
				With .AuthMode
					' This value is kept so the server-list step below can test it for "Server".
					Dim strAuthType As String = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)


					' サーバー設定
					With .ServerSetting

						' サーバモード機能制限
						With .FunctionLimit
							' These V40 flags are strings and go through ChengeBoolean. The
							' ScanToUsb flag, the manual-input flag and the Is* flags tested below
							' are already Booleans, so they are copied or tested directly.
							.IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
							' In server mode each *2 value is only "All" or "Off", taken from the
							' source's Boolean flag. Unlike the public-user section, there is no
							' black-only level here.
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

						' サーバタイプ

						.ServerType = source.AuthMode.ServerSetting.ServerType

						' Active Directory 設定
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

						' 認証サーバー情報リスト
						.ActiveDirectoryDomainInfoList = New v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
						' Every domain entry is copied one to one with no cap, keeping its index,
						' entry flag and domain.
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
						Next
						' iCnt is the next slot number for padding. Starting at 1 means an empty
						' list is padded with entries 1 to 20.
						Dim iCnt As Integer = 1

						' 認証サーバーリスト
						.AuthenticationServerInfoList = New v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
						' Real entries are added only for server authentication with a known
						' server type. Otherwise the list holds only padding.
						If strAuthType = "Server" Then
							Dim ServerType As String = source.AuthMode.ServerSetting.ServerType
							Select Case ServerType
								' For Active Directory, entry 1 is built from the server setting
								' itself, and the default server is the source's default domain
								' value.
								Case "ActiveDirectory"
									.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									iCnt = 2
									' At most 19 domain entries follow entry 1, and each keeps its
									' source Index. With 25 domain entries, only i = 0 to 18 are
									' added, iCnt ends at 21, and no padding follows. With 3
									' entries, iCnt ends at 5 and slots 5 to 20 are padded.
									For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										'V5形式では20件登録可能だったため、バックアップデータも20件以下
										If (i < 19) Then
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
											iCnt += 1
										End If
									Next i
								' NDS and NTLM add one entry from the server setting and make
								' server "1" the default. For NDS, ConvertList sets no index or
								' name on that entry.
								Case "Nds"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									iCnt = 2
								Case "Ntlm"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									iCnt = 2
							End Select
						End If
						'20まで設定値をクリアして埋めます
						Dim tmp As v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
						' Padding entries are empty apart from Index, which holds the slot number
						' as text. Because iCnt is one more than the number of real entries, the
						' list always ends with 20 entries. The guard skips padding once iCnt
						' reaches 21.
						If iCnt <= 20 Then
							For i = iCnt To 20
								tmp = New v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
								tmp.Index = i.ToString
								.AuthenticationServerInfoList.Add(tmp)
							Next
						End If

					End With


				End With

				' TRACKデバイス
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				' 保証なしユーザー設定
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

					' 機能制限
					With .FunctionLimit
						.IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
						' For print, print-send and copy, an enabled function becomes "All" when
						' the source's color printing is on, and otherwise "BlackOnly" when
						' black-and-white printing is on. If both are off, the *2 value keeps
						' whatever dest already held. For example, IsEnablePrint True,
						' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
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
						' Scan and fax send test the color-send flag instead, and they always set
						' a value: when color is off the result is "BlackOnly".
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

					' トータル
					With .TotalPrint
						' These *2 values read the source's Boolean fields, not the dest print
						' blocks filled below, so moving these blocks does not change them.
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With


					' 白黒印刷
					With .BwPrint
						.IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit

					End With


					' カラー印刷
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
		''' Copies one Active Directory domain entry field by field into the V67 domain-info type.
		''' When Nothing is passed, it creates the target and writes it back through the ByRef
		''' parameter.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
																, ByRef dest As v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			If (dest Is Nothing) Then
				dest = New v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest

		End Function

		''' <summary>
		''' Builds the first authentication-server entry from the server setting, based on its
		''' server type. Active Directory and NTLM entries get index "1", the entry flag on, and
		''' their domain as the server name. An NDS entry is only marked as not entered, and any
		''' other type returns an entry with no fields set here.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim auth As v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
			With auth
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' A Registered flag on the new entry becomes Appended; any other value is
						' kept.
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
			Return auth

		End Function

		''' <summary>
		''' Builds a server entry from one domain-list item. It keeps the item's own index and
		''' converts the item's string entry flag into a Boolean.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim auth As v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
			With auth
				.Index = source.Index
				.IsEntryInfo = ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)
			End With
			Return auth
		End Function

		''' <summary>
		''' Only Registered is changed, to Appended. Because the parameter is ByRef, the result is
		''' written back into the EditFlag member that was passed in.
		''' </summary>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag)
			Select Case enmEditFlag
				Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
					enmEditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
			End Select
		End Sub

	End Class

End Namespace
