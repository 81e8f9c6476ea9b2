' Converts a V40 user-authentication settings object into its V421 counterpart, field by field.
' ConvertItem drives the conversion: it copies the common mode, auth mode, track mode and
' public-user settings, and it calls the ConvertList overloads to build the domain list and the
' authentication server list. When the auth type is "Server", the configured server goes at the
' front of the server list. For ActiveDirectory, up to 19 further domains follow it. Blank entries
' then pad the list up to index 20. SetEditFlag adjusts the edit flag of each server entry built
' from source data.
Option Strict On

Namespace V40toV421.UserAuth
	''' <summary>
	''' 認証設定クラス
	''' </summary>
	''' 
	''' <remarks></remarks>
	Public Class CAuthSetting

		''' <summary>
		''' 値を読み込み
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting) As DataObjectV421.Device.UserAuth.CAuthSetting
			' dest is ByRef, so a caller passing Nothing gets the new instance back through both
			' the argument and the return value; an existing instance is filled in place instead.
			If dest Is Nothing Then
				dest = New DataObjectV421.Device.UserAuth.CAuthSetting
			End If

			With dest
				'編集フラグ
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				'共通モード
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					' ChengeBoolean turns the source's flag values into Booleans; its exact
					' mapping is in CCommon.
					.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				'認証モード
				Dim strAuthType As String
				With .AuthMode
					' strAuthType keeps the source auth type so the server-list branch further
					' down can test it from inside the nested With blocks.
					strAuthType = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

					With .ServerSetting
						'機能制限
						With .FunctionLimit
							.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							' These two flags are copied directly, without ChengeBoolean, unlike
							' the flags above them.
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
						End With

						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' The list is replaced, not appended to, so any entries dest already held
						' are dropped; passing Nothing to ConvertList makes a fresh item for each
						' source entry.
						.ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For indexList As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(indexList), Nothing))
						Next

						Dim serverInfo As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
						Dim serverType As String

						' indexRead is the first index the blank padding uses. It stays 1 when the
						' auth type is not "Server" or the server type matches no case, and the
						' list is then 20 blank entries numbered "1" to "20".
						Dim indexRead As Integer = 1
						.AuthenticationServerInfoList = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfoList
						If strAuthType = "Server" Then
							serverType = source.AuthMode.ServerSetting.ServerType
							Select Case serverType
								Case "ActiveDirectory"
									' For ActiveDirectory, DefaultServer takes the default domain
									' name, whereas Nds and Ntlm always point at entry "1".
									.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									indexRead = 2

									' Only source positions 0 to 18 are converted, so with the
									' primary entry there are at most 20 entries. For example, 25
									' domains add 19 entries, indexRead ends at 21, and no padding
									' follows. Each added entry takes its Index from the source
									' item, not from its position.
									For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										If index < 19 Then
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
											indexRead += 1
										End If
									Next
								Case "Nds"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									indexRead = 2
								Case "Ntlm"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									indexRead = 2
							End Select
						End If

						' indexRead passes 20 only when 19 domains were added. For example, 3
						' domains leave indexRead at 5, and blank entries "5" to "20" are
						' appended.
						If indexRead <= 20 Then
							For index As Integer = indexRead To 20
								' Padding entries set only Index; every other field keeps the
								' value the constructor gives it.
								serverInfo = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
								serverInfo.Index = index.ToString
								.AuthenticationServerInfoList.Add(serverInfo)
							Next
						End If


					End With
				End With

				'部門管理モード
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				'公共ユーザ設定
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

					'機能制限
					With .FunctionLimit
						.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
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
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					'カラー個人送信
					With .ColorSend
						.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' アクティブディレクトリリストの読み込み
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			If dest Is Nothing Then
				dest = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With dest
				' Entry is copied in its source form here, whereas the one-argument overload
				' converts it to a Boolean.
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest
		End Function

		''' <summary>
		''' W5LVデータ(サーバタイプより)
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
			' Builds the primary server entry, always with Index "1" and IsEntryInfo True. The
			' name and the type-specific info come from the field that matches ServerType. An
			' unrecognised ServerType returns the target as constructed, without the edit-flag
			' step.
			Dim target As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
			With target
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' The EditFlag property is passed ByRef, so VB copies its value into
						' SetEditFlag and writes the result back to the property after the call.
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
			Return target
		End Function

		''' <summary>
		''' Builds one ActiveDirectory server entry from a domain-list item. It keeps the item's
		''' Index, converts its Entry flag, and uses the domain as both the server name and the
		''' ActiveDirectory info.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim target As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
			With target
				.Index = source.Index
				.IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)
			End With
			Return target
		End Function

		''' <summary>
		''' Changes Deleted to Appended and leaves every other value as it is. It is only called on
		''' newly constructed targets, so whether it changes anything depends on the default
		''' EditFlag of CAuthenticationServerInfo.
		''' </summary>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag)
			Select Case enmEditFlag
				Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
					enmEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
				Case Else
			End Select
		End Sub

	End Class
End Namespace
