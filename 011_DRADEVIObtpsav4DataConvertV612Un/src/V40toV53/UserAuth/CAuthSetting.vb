' Converts a V40 user authentication setting into its V53 form. ConvertItem walks the source tree
' section by section, copying values and turning flag values into Booleans through
' CCommon.ChengeBoolean. For the newer per-function level fields it picks "All", "BlackOnly" or
' "Off" from the older flags. It then rebuilds two lists in the V53 object: a copy of the Active
' Directory domain list, and a new authentication server list built by the ConvertList overloads
' and padded with blank entries. SetEditFlag is shared by the overloads that fill a server entry,
' so those entries are not left marked Deleted.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V40toV53.Common


Namespace V40toV53.UserAuth

	''' <summary>
	''' CAuthSetting 値域クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting

		''' <summary>
		''' Fills dest and returns that same object. When dest is Nothing a new instance is made
		''' and, through ByRef, handed back to the caller's variable. Each source section is read
		''' without a Nothing check, so source and all its nested sections must be present.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

			' Reused as the counter for all three loops below.
			Dim LoopCnt As Integer = 0

			' 変換するバージョンのインスタンスを作成
			If (dest Is Nothing) Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting

			With dest
				' The edit flag goes through CCommon.GetEditFlag rather than being copied
				' directly.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				' 共通モードの設定
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With
				' 認証モードの設定
				With .AuthMode
					' Kept in a local so the server list branch further down can test the mode;
					' only "Server" produces real server entries.
					Dim authType As String = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
					' 各認証サーバーの設定
					With .ServerSetting
						' 制限機能設定
						With .FunctionLimit
							.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
							' Copyの設定
							If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
								' At server level each level field gets only "All" or "Off",
								' decided by the source IsEnable flag rather than the Enable value
								' converted above; colour plays no part here, unlike the public
								' user block.
								.EnableCopy2 = "All"
							Else
								.EnableCopy2 = "Off"
							End If
							' Scanの設定
							If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "Off"
							End If
							' Print + Sendの設定
							If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
								.EnablePrintSend2 = "All"
							Else
								.EnablePrintSend2 = "Off"
							End If
							' FaxSendの設定
							If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "Off"
							End If
							' Printの設定
							If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
								.EnablePrint2 = "All"
							Else
								.EnablePrint2 = "Off"
							End If

						End With

						' デフォルトサーバー名
						.ServerType = source.AuthMode.ServerSetting.ServerType
						' ActiveDirectoryドメイン名（現バージョン）
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						' Ntlmドメイン名
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						' NDS TREE名
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						' NDS Context名
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						' パスワードでの認証
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

						' ActiveDirectoryドメイン情報リストの設定
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

						' A fresh list replaces whatever dest held, so converting into the same
						' dest twice does not append duplicates. Each domain goes through the
						' two-argument ConvertList with Nothing, so every entry is a new object.
						.ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For LoopCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(LoopCnt), Nothing))
						Next

						'後継の設定で使う暫定仮設定
						Dim nAddCount As Integer = 1

						'==================================================================================
						'新USTバージョンの配列に変換(1025変更）
						'==================================================================================
						.AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

						'後継のもののServerTypeがActiveDirectoryなので
						If (authType = "Server") Then
							'旧のもののサーバタイプ判定
							Select Case source.AuthMode.ServerSetting.ServerType
								Case "ActiveDirectory"
									' The default server here is the default domain value, whereas
									' Nds and Ntlm use "1", the Index that the ServerSetting
									' overload gives the single entry it builds.
									.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									'後継のため1でなく2を設定
									nAddCount = 2

									'０番目がデフォルトになっていて、"source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList"に
									'はデフォルトでないものが入っているため、デフォルトでないものをセットする
									For LoopCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										' Only domain entries 0 to 18 are added, so with the first
										' entry the list holds at most 20 servers and nAddCount
										' reaches at most 21. For example, 25 domains give 1 + 19
										' entries and nAddCount 21. Each domain entry keeps the
										' Index it had in the source list.
										If (LoopCnt < 19) Then
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(LoopCnt)))
											nAddCount += 1
										End If
									Next

								Case "Nds"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									'後継のため1でなく2を設定
									nAddCount = 2

								Case "Ntlm"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									'後継のため1でなく2を設定
									nAddCount = 2

								' Any other server type adds nothing and leaves DefaultServer as
								' dest had it; nAddCount stays 1, so the padding below fills Index
								' 1 to 20.
								Case Else
							End Select
						End If

						' Pads the list with blank entries indexed nAddCount through 20 (for
						' example 2..20 after one Nds entry, giving 20 entries). When nAddCount is
						' already 21 or more, nothing is added.
						If (nAddCount <= 20) Then
							For LoopCnt = nAddCount To 20
								' Blank entries get only an Index. nAddCount is always one more
								' than the number of entries added above, so every path ends with
								' exactly 20 entries. In the Active Directory case, the blank
								' Index values follow on from that count even though the domain
								' entries keep their source Index.
								Dim authInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
								authInfo.Index = LoopCnt.ToString
								.AuthenticationServerInfoList.Add(authInfo)
							Next
						End If

					End With

				End With
				' カード種別設定
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With
				' パブリックユーザーの設定 
				With .PublicUserSetting
					' Public user identity and track fields are copied as they are, with no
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
					.IconID = source.PublicUserSetting.IconID
					' ユーザーごとの権限設定
					With .FunctionLimit
						.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
						' Printの設定
						If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
							' The print level depends on the colour and black-and-white
							' permissions: colour allowed gives "All", and only black-and-white
							' gives "BlackOnly". When the function is on but neither IsPrint is
							' set, EnablePrint2 is not assigned and keeps the value dest already
							' had.
							If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
								.EnablePrint2 = "All"
							ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
								.EnablePrint2 = "BlackOnly"
							End If
						Else
							.EnablePrint2 = "Off"
						End If
						' Print + Sendの設定
						If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
							' Same rule as Print. It reads ColorPrint and BwPrint from source, not
							' the dest values that are set further down, so the order of these
							' blocks does not matter.
							If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
								.EnablePrintSend2 = "All"
							ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
								.EnablePrintSend2 = "BlackOnly"
							End If
						Else
							.EnablePrintSend2 = "Off"
						End If
						' Scanの設定
						If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
							' Send-type functions look only at colour sending. With colour send
							' off the level falls to "BlackOnly", so unlike the print-type fields,
							' these always receive a value.
							If (source.PublicUserSetting.ColorSend.IsSend = True) Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If
						' Copyの設定
						If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
							' Copy follows the print rule, since it is decided by the print
							' permissions and not by colour sending.
							If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
								.EnableCopy2 = "All"
							ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
								.EnableCopy2 = "BlackOnly"
							End If
						Else
							.EnableCopy2 = "Off"
						End If
						' FaxSendの設定
						If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
							' Same rule as Scan: colour send decides between "All" and
							' "BlackOnly".
							If (source.PublicUserSetting.ColorSend.IsSend = True) Then
								.EnableFaxSend2 = "All"
							Else
								.EnableFaxSend2 = "BlackOnly"
							End If
						Else
							.EnableFaxSend2 = "Off"
						End If

					End With
					' 使用数上限設定
					With .TotalPrint
						' The limit count is copied as is; only the on/off flag is converted.
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With
					' 白黒印刷設定
					With .BwPrint
						.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With
					' フルカラー印刷設定
					With .ColorPrint
						.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With
					' カラー送信許可設定
					With .ColorSend
						' The source Send value feeds IsSend here, while the level choices above
						' read the source IsSend.
						.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With
			End With

			' The same object that was placed in dest is returned.
			Return dest

		End Function

		''' <summary>
		''' Active Directoryサーバーを設定したActiveDirectoryDomainInfoを返します
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換データを設定するインスタンス</param>
		''' <returns></returns>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' 変換するバージョンのインスタンスを作成
			If (dest Is Nothing) Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Fields are copied one to one. Entry keeps its source form here, while the
			' auth-server overload below turns it into a Boolean.
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest
		End Function

		''' <summary>
		''' 認証サーバーリスト（新）に設定する認証サーバー情報を返します
		''' </summary>
		''' <param name="source">変換元</param>
		''' <returns></returns>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			' Each call builds a new entry. For the three known server types it gets Index "1" and
			' is marked entered, and ServerName comes from the field that names that type: domain,
			' NDS tree or NTLM domain. Any other type returns the entry with its constructor
			' defaults, and SetEditFlag is not applied.
			Dim retAuthentication As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With retAuthentication

				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' A property passed ByRef: VB reads EditFlag, lets SetEditFlag change it,
						' then writes it back to the property.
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

					Case Else
				End Select
			End With

			Return retAuthentication
		End Function


		''' <summary>
		'''  ActiveDirectoryドメイン情報から認証サーバーリスト（新）の認証サーバー情報を返します
		''' </summary>
		''' <param name="source">変換元</param>
		''' <returns></returns>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			' Unlike the ServerSetting overload, this keeps the source Index and takes IsEntryInfo
			' from the source Entry value. The entry is always typed ActiveDirectory.
			Dim retAuthentication As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With retAuthentication

				.Index = source.Index
				.IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)
			End With

			Return retAuthentication
		End Function


		''' <summary>
		''' Turns Deleted into Registered and leaves every other value as it was.
		''' </summary>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
			If (enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted) Then enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
		End Sub

	End Class
End Namespace
