' Converts V3.45 authentication settings to the V3.4 model. ConvertItem copies the common,
' authentication, track and public-user modes field by field. String flags become Booleans through
' CCommon.ChengeBoolean, and the edit flag goes through CCommon.GetEditFlag. For server
' authentication it also builds a list of authentication server entries padded to index 20, using
' three ConvertList overloads: one copies a domain entry, one turns the server setting into entry
' 1, and one turns a domain entry into a server entry. The last two pass their entry's edit flag
' through SetEditFlag, which changes Appended to Registered.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V345toV34.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' 認証設定情報の変換
		''' </summary>
		''' <param name="source">コピー元となる認証設定情報（共通)</param>
		''' <param name="dest">コピー先</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
		''' <history>	2013/02/xx	Create
		''' </history>
		Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting) _
			As DataObjectV34.Device.UserAuth.CAuthSetting

			' Shared loop counter, reused by the domain copy loop and by the padding loop.
			Dim intCnt As Integer = 0

			' Because dest is ByRef, a Nothing argument is replaced by a new object, so callers
			' may pass Nothing and use the return value.
			If dest Is Nothing Then
				dest = New DataObjectV34.Device.UserAuth.CAuthSetting
			End If

			' Nested parts such as CommonMode, AuthMode and PublicUserSetting are written in place
			' through With, never replaced. Every source sub-object read here must be non-Nothing,
			' or the read throws.
			With dest
				' 編集フラグ
				.EditFlag = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.GetEditFlag(source.EditFlag)

				' 共通モード設定
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					' Each flag arrives as text, so empty text gives False and text that is
					' neither a Boolean word nor a number throws.
					.IsNoAuthPrintOn = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				' モード設定
				Dim strAuthType As String
				With .AuthMode
					' The auth type is kept in a local so the server-list branch below can test it
					' while the inner With blocks point at other objects.
					strAuthType = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser

					' 個人認証。PUBLIC USER,BOX ADMIN
					.IsPublicUser = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

					' サーバ認証モード
					With .ServerSetting
						' 機能制限
						With .FunctionLimit
							.IsEnablePrint = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
						End With
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' The domain list is rebuilt on every call, copying every source entry
						' through the two-argument ConvertList with no limit on count.
						.ActiveDirectoryDomainInfoList = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt), Nothing))
						Next

						' intWorkCnt is the next index for a blank padding entry. It starts at 1,
						' so when no server entry is added the list gets blank entries 1 to 20.
						Dim intWorkCnt As Integer = 1
						Dim authenticationServerInfo As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
						.AuthenticationServerInfoList = New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfoList
						' Filled entries are added only for the exact AuthType "Server" and one of
						' the three exact server type names. Anything else leaves intWorkCnt at 1
						' and DefaultServer unset.
						If "Server" = strAuthType Then
							Dim strServerType As String
							strServerType = source.AuthMode.ServerSetting.ServerType
							If "ActiveDirectory" = strServerType Then
								' For Active Directory the default server is the source's default
								' domain. Nds and Ntlm use "1" instead, the index the
								' server-setting ConvertList gives its entry.
								.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
								' The server setting becomes entry 1, so padding would start at 2.
								.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
								intWorkCnt = 2
								For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
									' At most 19 domain entries, from source positions 0 to 18,
									' follow entry 1, so filled entries never exceed 20.
									' intWorkCnt counts them: for example, 3 domains leave it at
									' 5.
									If intCnt < 19 Then
										.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt)))
										intWorkCnt = intWorkCnt + 1
									End If
								Next
							ElseIf "Nds" = strServerType Then
								.DefaultServer = "1"
								.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
								intWorkCnt = 2
							ElseIf "Ntlm" = strServerType Then
								.DefaultServer = "1"
								.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
								intWorkCnt = 2
							End If
						End If

						' Padding completes the list up to index 20. With Active Directory and 3
						' domains, blank entries 5 to 20 (16 of them) follow the 4 filled ones,
						' for 20 in total. With 19 or more domains, intWorkCnt is 21 and nothing
						' is added.
						If intWorkCnt <= 20 Then
							For intCnt = intWorkCnt To 20
								authenticationServerInfo = New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo()
								' A blank entry carries only its position as index text.
								authenticationServerInfo.Index = intCnt.ToString()
								.AuthenticationServerInfoList.Add(authenticationServerInfo)
							Next intCnt
						End If


					End With

				End With

				' トラックモード設定
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				' パブリックユーザー設定
				With .PublicUserSetting
					' Public user values, including the password, are copied unchanged. Only the
					' flag fields below go through ChengeBoolean.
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
						.IsEnablePrint = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
					End With
					With .TotalPrint
						' Limits are copied as they are, while each LimitOn and Print flag is
						' converted from text.
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With
					With .BwPrint
						.IsLimitOn = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With
					With .ColorPrint
						.IsLimitOn = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With
					With .ColorSend
						.IsSend = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With

			End With

			' The returned object is the same one now held in dest.
			Return dest

		End Function

		''' <summary>
		''' Active Directory Domainのコピー
		''' </summary>
		''' <param name="source">コピー元となる認証設定情報（Active Directory Domain)</param>
		''' <param name="dest">コピー先</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
		''' <history>	2013/02/xx	Create
		''' </history>
		Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
			As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' As in ConvertItem, a Nothing dest is replaced with a new object. Entry stays text
			' here, unlike the server-entry overload, which turns it into a Boolean.
			If dest Is Nothing Then
				dest = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest

		End Function

		''' <summary>
		''' Server認証設定情報の変換
		''' </summary>
		''' <param name="source">コピー元となる認証設定情報（Active Directory Domain)</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
		''' <history>	2013/02/xx	Create
		''' </history>
		Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CServerSetting) _
			As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

			' A new entry is created on every call. ServerType selects which fields fill it, and
			' any other value returns it as constructed, without the edit-flag step.
			Dim dest As New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With dest
				Select Case source.ServerType
					Case "ActiveDirectory"
						' Each recognised type takes index "1" and is marked as an entry, which
						' matches ConvertItem adding it first and continuing from 2.
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' 編集フラグ置換
						SetEditFlag(.EditFlag)
					' For Nds, the tree serves as the server name and the context goes only into
					' NdsInfo.
					Case "Nds"
						.Index = "1"
						.IsEntryInfo = True
						.ServerType = "Nds"
						.ServerName = source.NdsTree
						.NdsInfo.NdsTree = source.NdsTree
						.NdsInfo.NdsContext = source.NdsContext
						' 編集フラグ置換
						SetEditFlag(.EditFlag)
					' For Ntlm, the domain serves as both the server name and the NtlmInfo domain.
					Case "Ntlm"
						.Index = "1"
						.IsEntryInfo = True
						.ServerType = "Ntlm"
						.ServerName = source.NtlmDomain
						.NtlmInfo.NtlmDomain = source.NtlmDomain
						' 編集フラグ置換
						SetEditFlag(.EditFlag)
				End Select

			End With

			Return dest

		End Function

		''' <summary>
		''' Server認証設定情報の変換
		''' </summary>
		''' <param name="source">コピー元となる認証設定情報（Active Directory Domain)</param>
		''' <returns>変換後オブジェクト</returns>
		''' <remarks></remarks>
		''' <history>	2014/08/13	Create
		''' </history>
		Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
			As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

			' Turns one domain entry into an Active Directory server entry, keeping the source's
			' own index text rather than its position in the list.
			Dim dest As New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With dest
				.Index = source.Index
				' Entry text becomes IsEntryInfo through ChengeBoolean, so an empty Entry yields
				' False.
				.IsEntryInfo = DataConvertV345.UnityToUnity.V345toV34.Common.CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

				' バックアップ・ワイド対策
				' 編集フラグ置換
				SetEditFlag(.EditFlag)

			End With

			Return dest

		End Function

		' 編集フラグ置換
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag)
			' Only Appended changes, to Registered; every other flag is kept. When the argument is
			' a property such as .EditFlag, VB copies the value back after the call, so the change
			' reaches the entry.
			Select Case enmEditFlag
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
					enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
			End Select
		End Sub
	End Class
End Namespace
