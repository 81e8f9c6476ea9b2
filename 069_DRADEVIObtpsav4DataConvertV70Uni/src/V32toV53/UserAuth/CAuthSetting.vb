' Converts user authentication settings from the older model to the newer one: the edit flag,
' common mode, authentication mode with its server settings, track mode and public user settings.
' ConvertItem fills the destination in place and calls the ConvertList overloads. They copy the
' Active Directory domain list and build a fixed-length authentication server list, whose entries
' pass through SetEditFlag. Text switches become Booleans through CCommon.ChengeBoolean. Function
' limits are also written as "All", "BlackOnly" or "Off" strings.
Imports bt64To32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports btV53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V32toV53.UserAuth

	' ************************************************************************************************
	''' <summary>
	''' 認証機能セッティングクラス[CAuthSetting]
	''' </summary>
	''' <remarks>
	''' </remarks>
	''' ************************************************************************************************
	Public Class CAuthSetting

		' ************************************************************************************************
		''' <summary>
		''' 認証機能セッティングクラスのコンバート
		''' </summary>
		''' <param name="source">コンバート元バックアップデータ</param>
		''' <param name="dest">コンバート先（WizardNoteV12用）データセット</param>
		''' <returns>コンバート先（WizardNoteV12用）データセット</returns>
		''' <remarks>
		''' </remarks>
		''' ************************************************************************************************
		Public Overloads Shared Function ConvertItem(ByVal source As bt64To32.Device.UserAuth.CAuthSetting, _
													ByRef dest As btV53.Device.UserAuth.CAuthSetting) As btV53.Device.UserAuth.CAuthSetting

			' Shared counter for the domain copy loop, the capped domain loop and the padding
			' loop.
			Dim i As Integer = 0
			Dim AuthType As String

			' Same creation rule as the other converters: a Nothing dest is replaced, and the
			' caller's ByRef variable sees the new object.
			If dest Is Nothing Then
				dest = New btV53.Device.UserAuth.CAuthSetting
			End If

			With dest
				' 編集フラグ
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				' 共通モード
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				' 認証モード
				With .AuthMode
					' Kept in a local so the server list branch below tests the source's
					' authentication type.
					AuthType = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

					' すたんだーろんサーバ設定
					With .ServerSetting
						' Holds the Index the first blank padding entry will get, which is one
						' past the last real server entry.
						Dim EntryCount As Integer

						' 機能制限
						With .FunctionLimit
							.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							' Copied as is, without ChengeBoolean, unlike the text switches above
							' it.
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

							' For the server setting, these strings read the source's Boolean Is
							' properties, not the converted values above. They only ever become
							' "All" or "Off"; colour is not considered here, unlike for the public
							' user.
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

						' A fresh list is assigned, so entries in a reused dest are discarded, not
						' appended to.
						.ActiveDirectoryDomainInfoList = New btV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

						' Ver3.8 項目追加 NOTEで追加がなかった[取り切らない為]
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							' Passing Nothing makes each copied domain a new object.
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
						Next

						' Starting at 1 means that when no real server entry is added, padding
						' fills indexes 1 to 20.
						EntryCount = 1
						.AuthenticationServerInfoList = New btV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

						' Only the "Server" authentication type adds real entries. Any other type
						' leaves a list of 20 blanks.
						If AuthType = "Server" Then
							' A server type other than these three adds nothing, so EntryCount
							' stays 1 and the list holds blanks only.
							Select Case source.AuthMode.ServerSetting.ServerType
								Case "ActiveDirectory"
									' The default server is the default domain name for Active
									' Directory, but the literal "1" for Nds and Ntlm.
									.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
									' The primary domain becomes the entry with Index "1".
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									EntryCount = 2
									For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										' Caps the extra domains at 19, so with the primary entry
										' there are at most 20 real entries. Example: 25 domains
										' add 19, EntryCount reaches 21 and no padding follows.
										' These entries keep their source Index values and are not
										' renumbered.
										If i < 19 Then
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
											EntryCount = EntryCount + 1
										End If
									Next

								Case "Nds"
									.DefaultServer = "1"
									' Nds and Ntlm add a single entry built from the server
									' setting itself.
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									EntryCount = 2

								Case "Ntlm"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									EntryCount = 2

							End Select
						End If

						' A new object is assigned on each padding pass, so no blank entry is
						' shared.
						Dim info As btV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

						' Pads the list with blank entries whose indexes run from EntryCount to
						' 20. Example: Nds gives one entry and EntryCount 2, so blanks 2 to 20
						' follow and the list has 20 entries. When EntryCount is 21 or more,
						' nothing is added.
						If EntryCount <= 20 Then
							For i = EntryCount To 20
								info = New btV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
								' Only Index is set on a blank entry; every other field keeps the
								' value the new object is constructed with.
								info.Index = i.ToString
								.AuthenticationServerInfoList.Add(info)
							Next
						End If

					End With

				End With

				.TrackMode.TrackType = source.TrackMode.TrackType

				' 公開ユーザーの設定
				With .PublicUserSetting
					' Public user identity, password and tracking values are copied without
					' conversion.
					.AuthNo = source.PublicUserSetting.AuthNo
					.UserType = source.PublicUserSetting.UserType
					.Address = source.PublicUserSetting.Address
					.UserName = source.PublicUserSetting.UserName
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					.Password = source.PublicUserSetting.Password
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					.TrackID = source.PublicUserSetting.TrackID
					.TrackName = source.PublicUserSetting.TrackName

					' 機能制限
					With .FunctionLimit
						.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

						' When printing is enabled, colour wins over black and white. If neither
						' source IsPrint is True, EnablePrint2 is left unassigned and keeps its
						' current value. Print send and copy follow the same rule. These checks
						' read the source's Boolean properties, so the later ColorPrint and
						' BwPrint assignments do not affect them.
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

						If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
							' Scan and fax send have no unassigned case: without colour send, they
							' fall back to "BlackOnly".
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

					' トータルプリント
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						' Limit is copied as is, while the on/off switch goes through the
						' string-to-Boolean conversion.
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With

					' Ｂ／Ｗプリント
					With .BwPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint() = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					' カラープリント
					With .ColorPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint() = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					' カラー送信
					.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
				End With

			End With

			' Returns the same object the caller's dest variable now holds.
			Return dest

		End Function

		' ************************************************************************************************
		''' <summary>
		''' アクティブディレクトリドメイン情報のコンバート
		''' </summary>
		''' <param name="source">コンバート元バックアップデータ</param>
		''' <param name="dest">コンバート先（WizardNoteV12用）データセット</param>
		''' <returns>コンバート先（WizardNoteV12用）データセット</returns>
		''' <remarks>
		''' </remarks>
		''' ************************************************************************************************
		Public Overloads Shared Function ConvertList(ByVal source As bt64To32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
													ByRef dest As btV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As btV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Same creation rule as ConvertItem; here Entry stays text, unlike the overload that
			' builds server entries.
			If dest Is Nothing Then
				dest = New btV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest

		End Function

		' ************************************************************************************************
		''' <summary>
		''' サーバ設定から認証サーバ情報へのコンバート
		''' </summary>
		''' <param name="source">コンバート元バックアップデータ</param>
		''' <returns>認証サーバ情報</returns>
		''' <remarks>
		''' </remarks>
		''' ************************************************************************************************
		Public Overloads Shared Function ConvertList(ByVal source As bt64To32.Device.UserAuth.Parameter.CServerSetting) As btV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			' Builds the primary server entry at Index "1". ServerName comes from the domain, tree
			' or domain name matching the type.
			Dim info As New btV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With info
				' For a ServerType outside these three, the entry is returned with only its
				' constructed values.
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' Runs last so that a Modified flag on the new entry is stored as
						' Registered.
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

			Return info

		End Function

		' ************************************************************************************************
		''' <summary>
		''' アクティブディレクトリドメイン情報から認証サーバ情報へのコンバート
		''' </summary>
		''' <param name="source">コンバート元バックアップデータ</param>
		''' <returns>認証サーバ情報</returns>
		''' <remarks>
		''' </remarks>
		''' ************************************************************************************************
		Public Overloads Shared Function ConvertList(ByVal source As bt64To32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As btV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			' Turns one Active Directory domain into a server entry of type "ActiveDirectory".
			Dim info As New btV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With info
				' Index comes from the source, so numbering follows the backup, not the position
				' in the new list.
				.Index = source.Index
				' The source's Entry text becomes a Boolean; an empty value gives False.
				.IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)
			End With

			Return info

		End Function

		' ************************************************************************************************
		''' <summary>
		''' 編集フラグの修正
		''' </summary>
		''' <param name="enmEditFlag">編集フラグ</param>
		''' <remarks>
		''' </remarks>
		''' ************************************************************************************************
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As btV53.Device.Common.CEnumDefine.EEditFlag)

			' Only Modified is rewritten, to Registered. Every other flag, Appended included,
			' passes through unchanged.
			Select Case enmEditFlag
				Case btV53.Device.Common.CEnumDefine.EEditFlag.Modified
					enmEditFlag = btV53.Device.Common.CEnumDefine.EEditFlag.Registered
			End Select

		End Sub

	End Class

End Namespace
