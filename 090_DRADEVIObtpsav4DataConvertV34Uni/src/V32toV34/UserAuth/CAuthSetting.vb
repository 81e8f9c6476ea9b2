' Converts a V32 user-authentication settings object into its V34 counterpart, field by field.
' ConvertItem copies the common mode, auth mode, tracking mode and public-user settings, and turns
' flag values into the V34 Is* properties through CCommon.ChengeBoolean. To build the V34
' authentication server table it calls the ConvertList overloads: one copies each Active Directory
' domain entry, one builds the first server entry from the server setting, and one turns a domain
' entry into a server entry. Every server entry built this way passes through SetEditFlag. The
' table is then padded with blank entries up to Index 20.
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V32toV34.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace V32toV34.UserAuth
	''' <summary>
	''' ユーザー認証設定 変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting

#Region "    V32 → V34"
		''' <summary>
		''' V32 → V34
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV34.Device.UserAuth.CAuthSetting) As v4.DataObjectV34.Device.UserAuth.CAuthSetting
			' Zero is the first index of the source lists walked below.
			Const START_NO As Integer = 0

			Dim strAuthType As String = Nothing

			Dim intloop As Integer = START_NO
			Dim intID As Integer = START_NO

			' dest is ByRef, so a newly created object also reaches the caller's variable, and the
			' same object is returned at the end.
			If (dest Is Nothing) Then
				dest = New v4.DataObjectV34.Device.UserAuth.CAuthSetting
			End If

			With dest
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With
				With .AuthMode
					' The auth type is kept in a local because inside the nested ServerSetting
					' block below, a bare .AuthType would resolve against ServerSetting rather
					' than AuthMode.
					strAuthType = source.AuthMode.AuthType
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
						End With
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' A fresh list replaces whatever dest already held, so converting into the
						' same dest again does not pile up entries. Each source domain becomes a
						' new object because Nothing is passed as the target.
						.ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

						'ActiveDirectoryDomainInfoListの移行
						For intloop = START_NO To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intloop), Nothing))
						Next

						' intID is the Index number the first blank padding entry will get. It
						' stays at 1, meaning no server entry was added, when the auth type is not
						' "Server" or the server type is not one of the three cases.
						intID = 1

						.AuthenticationServerInfoList = New CAuthenticationServerInfoList
						'AuthenticationServerInfoListの移行
						If strAuthType = "Server" Then
							Select Case source.AuthMode.ServerSetting.ServerType
								Case "ActiveDirectory"
									' For Active Directory the default server is the default
									' domain value, while Nds and Ntlm below point at entry "1".
									.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

									' After the Index "1" entry built from the server setting, at
									' most 19 domain entries (loop indexes 0 to 18) are appended.
									' intID counts them: 3 domains leave it at 5, and 25 domains
									' leave it at 21.
									intID = 2
									For intloop = START_NO To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										If intloop < 19 Then
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intloop)))
											intID = intID + 1
										End If
									Next
								Case "Nds"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intID = 2
								Case "Ntlm"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intID = 2
							End Select
						End If

						' Pads the table with empty entries whose Index runs from intID to 20.
						' With 3 domains this adds indexes 5 to 20 (16 entries, 20 in total); with
						' Nds or Ntlm it adds 2 to 20; when intID is 21 nothing is added.
						If intID <= 20 Then
							Dim objV3ActiveDirectoryDomainInfo As CAuthenticationServerInfo

							For intloop = intID To 20
								objV3ActiveDirectoryDomainInfo = New CAuthenticationServerInfo
								objV3ActiveDirectoryDomainInfo.Index = intloop.ToString
								.AuthenticationServerInfoList.Add(objV3ActiveDirectoryDomainInfo)
							Next
						End If
					End With
				End With
				' The tracking mode and the public-user settings below are copied value for value;
				' only the flag fields go through ChengeBoolean.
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
						.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
					End With
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With
					With .BwPrint
						.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With
					With .ColorPrint
						.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With
					With .ColorSend
						.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With
			End With

			' Returns the same instance held in dest, whether it was passed in or created above.
			Return dest
		End Function

		''' <summary>
		''' V3.2 → V3.4 領域情報 変換
		''' </summary>
		''' <param name="objV32ActiveDirectoryDomainInfo">旧領域情報</param>
		''' <param name="objV34ActiveDirectoryDomainInfo">新領域情報</param>
		''' <returns>領域情報クラス</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal objV32ActiveDirectoryDomainInfo As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV34ActiveDirectoryDomainInfo As v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim objResult As v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Fills the given V34 object or, when it is Nothing, creates one and hands it back
			' through the ByRef parameter as well as through the return value.
			If (objV34ActiveDirectoryDomainInfo Is Nothing) Then
				objV34ActiveDirectoryDomainInfo = New v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With objV34ActiveDirectoryDomainInfo
				' Index and Entry are copied unchanged here, unlike the server-entry overload
				' below, which converts Entry with ChengeBoolean.
				.Index = objV32ActiveDirectoryDomainInfo.Index
				.Entry = objV32ActiveDirectoryDomainInfo.Entry
				.ActiveDirectoryDomain = objV32ActiveDirectoryDomainInfo.ActiveDirectoryDomain
			End With
			objResult = objV34ActiveDirectoryDomainInfo
			Return objResult

		End Function

		''' <summary>
		''' V3.2 → V3.4 認証サーバ 変換
		''' </summary>
		''' <param name="objV30ServerSetting">旧サーバ情報</param>
		''' <returns>認証サーバクラス</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal objV30ServerSetting As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim objResult As New v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With objResult
				' Only the three known server types are filled in; any other type returns a new
				' entry with its defaults. ConvertItem calls this overload only from those same
				' three cases.
				Select Case objV30ServerSetting.ServerType
					Case "ActiveDirectory"
						' The server setting always becomes the first table entry, so its Index is
						' fixed at "1" and it is marked as entered.
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = objV30ServerSetting.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
						With objResult
							' EditFlag is passed ByRef so SetEditFlag can replace a Deleted value
							' on the new entry.
							SetEditFlag(.EditFlag)
						End With

					Case "Nds"
						.Index = "1"
						.IsEntryInfo = True
						.ServerType = "Nds"
						.ServerName = objV30ServerSetting.NdsTree
						.NdsInfo.NdsTree = objV30ServerSetting.NdsTree
						.NdsInfo.NdsContext = objV30ServerSetting.NdsContext
						With objResult
							SetEditFlag(.EditFlag)
						End With

					Case "Ntlm"
						.Index = "1"
						.IsEntryInfo = True
						.ServerType = "Ntlm"
						.ServerName = objV30ServerSetting.NtlmDomain
						.NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
						With objResult
							SetEditFlag(.EditFlag)
						End With

				End Select
			End With

			Return objResult

		End Function

		''' <summary>
		''' V3.2 → V3.4 認証サーバ 変換
		''' </summary>
		''' <param name="objV30ActiveDirectoryDomainInfo">領域情報</param>
		''' <returns>認証サーバクラス</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim objResult As New v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With objResult

				' Unlike the fixed "1" of the server-setting overload, the Index is taken from the
				' source domain entry. The entry counts as entered only when ChengeBoolean turns
				' its Entry value true.
				.Index = objV30ActiveDirectoryDomainInfo.Index
				.IsEntryInfo = CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
				With objResult
					SetEditFlag(.EditFlag)
				End With

			End With

			Return objResult

		End Function

		''' <summary>
		''' 編集フラグの設定を行う
		''' </summary>
		''' <param name="enmEditFlag"></param>
		''' <remarks></remarks>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
			' Only Deleted is changed, to Appended; every other flag, including Appended itself,
			' is left as it was, so calling it again gives the same result.
			Select Case enmEditFlag
				Case CEnumDefine.EEditFlag.Deleted
					enmEditFlag = CEnumDefine.EEditFlag.Appended
					Exit Select
				Case Else
					Exit Select
			End Select
		End Sub

#End Region

	End Class
End Namespace
