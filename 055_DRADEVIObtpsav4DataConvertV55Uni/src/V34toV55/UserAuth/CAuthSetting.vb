' Converts a V34 authentication setting into its V55 form. ConvertItem walks the source section by
' section, using CCommon.ChengeBoolean to turn string flags into Booleans and deriving the V55
' All/BlackOnly/Off strings from Boolean source flags. The three ConvertList overloads build
' per-entry objects: one copies an Active Directory domain entry as is, and the other two build an
' authentication server row from the server setting or from a domain entry. ConvertItem always
' fills the server row list to exactly 20 entries, and SetEditFlag turns Deleted into Modified on
' the rows built from V34 data.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V34toV55.UserAuth
	''' <summary>
	''' 認証機能情報(V34)を認証機能情報(V55)に変換
	''' </summary>
	Public Class CAuthSetting

		''' <summary>
		''' 変換メソッド
		''' </summary>
		''' <param name="source">変換前</param>
		''' <param name="dest">変換後</param>
		''' <returns>変換後オブジェクト</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV55.Device.UserAuth.CAuthSetting) As DataObjectV55.Device.UserAuth.CAuthSetting

			' One loop counter is reused by the domain copy loop, the server-row loop and the
			' padding loop.
			Dim i As Integer

			' When the caller passes Nothing, a new setting is created and, through ByRef, stored
			' into the caller's variable as well; an existing dest is filled in place and
			' returned.
			If dest Is Nothing Then
				dest = New DataObjectV55.Device.UserAuth.CAuthSetting()
			End If

			With dest
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				'共通モード
				With .CommonMode
					'limitActionは項目一緒なのでそのままを入れる
					.LimitAction = source.CommonMode.LimitAction
					'NoAuthPrintOnはBoolでいれる
					.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					'NoAuthPullScanOn
					.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				'認証モード
				With .AuthMode
					'    認証種別
					' V34の項目[ローカル/Public/Server]を
					' V55の項目 [True/False]に分岐する必要があるので、しかたないのでV34 > V55でいれる
					Dim strAuthType As String = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					'リスト選択のオン・オフ
					.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					'ログイン時利用者
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					'PublicUserのオン・オフ
					.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					'box管理者のオン・オフ
					.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

					'サーバ設定
					With .ServerSetting
						'機能制限
						With .FunctionLimit
							' Server-level Is flags come from V34 strings through ChengeBoolean,
							' while manual address input and scan-to-USB are already Booleans in
							' V34 and are copied directly.
							.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

							'V55用のオブジェクト変換
							If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
								' These strings come from the source's Boolean IsEnable
								' properties, not from the string flags above. At server level
								' they only take All or Off, never BlackOnly.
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

						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

						'ActiveDirectoryInfo
						.ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						' Each domain entry becomes a fresh V55 entry, in the same order and
						' count. This list is kept separate from the server row list built below.
						For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
						Next

						' This is the next 1-based row number to fill in the server list, and the
						' padding loop starts from it.
						Dim intRow As Integer = 1

						'AuthenticationServerInfoList
						.AuthenticationServerInfoList = New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfoList

						' This uses the auth type saved before it was copied. Rows from the server
						' setting are added only in Server mode with a known server type;
						' otherwise all 20 rows are padding rows.
						If strAuthType = "Server" Then
							Select Case source.AuthMode.ServerSetting.ServerType
								Case "ActiveDirectory"
									'V34で1件目が存在する時
									.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intRow = 2
									' 2件目
									For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										' Domain rows are capped at 19 so that, with the first
										' row, the list never passes 20. For example, 25 domain
										' entries add rows for the first 19 only, intRow reaches
										' 21, and no padding follows.
										If i < 19 Then
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
											intRow = intRow + 1
										End If
									Next
								Case "Nds"
									' "1" matches the Index that ConvertList gives the single row
									' built from the server setting.
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intRow = 2
								Case "Ntlm"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intRow = 2
							End Select
						End If
						'不足分を追加
						If intRow <= 20 Then
							For i = intRow To 20
								' A padding row gets its row number as Index and otherwise keeps
								' the defaults of a new object, whereas a domain row keeps its V34
								' Index, which need not match its row number.
								Dim objAuthenticationServerInfo As New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo()
								' V34を追加したのでそれ以降が空のデータを追加(20件満たないと起動できないため)
								objAuthenticationServerInfo.Index = i.ToString
								.AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
							Next
						End If

					End With
				End With

				' トラック情報
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				' Puclic 
				With .PublicUserSetting
					' The public user's identity and track fields are copied unchanged.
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
						.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

						' V55で設定不能 ' 
						' カラー、モノクロ .IsEnablePrintとVの組み合わせにより設定
						If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnablePrint2 = "All"
							Else
								If source.PublicUserSetting.BwPrint.IsPrint = True Then
									.EnablePrint2 = "BlackOnly"
								End If
							End If
						Else
							.EnablePrint2 = "Off"
						End If

						' V55で設定不能 ' 
						' カラー、モノクロ .IsEnablePrintSendとVの組み合わせにより設定
						If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
							' Print-send follows the same rules as print and reads the same
							' ColorPrint and BwPrint flags, not any send flag.
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnablePrintSend2 = "All"
							Else
								If source.PublicUserSetting.BwPrint.IsPrint = True Then
									.EnablePrintSend2 = "BlackOnly"
								End If
							End If
						Else
							.EnablePrintSend2 = "Off"
						End If

						' V55で設定不能 ' 
						' カラー、モノクロ .IsEnableScanとVの組み合わせにより設定
						If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
							' Scan has no mono check: when enabled it is All with colour send and
							' BlackOnly otherwise, so it is always assigned.
							If source.PublicUserSetting.ColorSend.IsSend = True Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If

						' V55で設定不能 ' 
						' カラー、モノクロ .IsEnableCopyとVの組み合わせにより設定
						If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
							' Copy repeats the print pattern, including leaving EnableCopy2
							' unassigned when neither the colour nor the mono print flag is set.
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnableCopy2 = "All"
							Else
								If source.PublicUserSetting.BwPrint.IsPrint = True Then
									.EnableCopy2 = "BlackOnly"
								End If
							End If
						Else
							.EnableCopy2 = "Off"
						End If

						' V55で設定不能 ' 
						' カラー、モノクロ  FunctionLimit .IsEnableFaxSend
						' とColorSend.IsSendのVの組み合わせにより設定
						If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
							' Fax uses ColorSend.IsSend like scan, so it is always assigned too.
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
						' LimitOn and Print strings become Booleans in this block and the two
						' below, while Limit values are copied as they are.
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With

					' モノクロ印刷設定
					' Boolenに変換
					With .BwPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					' カラー印刷設定
					' Boolenに変換
					With .ColorPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					' カラー送信設定
					' Boolenに変換
					With .ColorSend
						' The colour send flag is converted here, but the scan and fax decisions
						' above read ColorSend.IsSend from the source instead.
						.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With

			End With

			Return dest
		End Function

		''' <summary>
		''' リスト変換
		''' </summary>
		''' <param name="source">変換前</param>
		''' <param name="dest">変換後</param>
		''' <returns>変換後オブジェクト</returns>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' The same dest rule as in ConvertItem applies: a Nothing destination is replaced by a
			' new object and written back to the caller.
			If dest Is Nothing Then
				dest = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With dest
				' Entry stays a string here; it becomes a Boolean only when a domain entry is
				' turned into a server row.
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest
		End Function

		''' <summary>
		''' リスト変換
		''' </summary>
		''' <param name="source">変換前</param>
		''' <returns>変換後オブジェクト</returns>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim newAuthenticationServerInfo As New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With newAuthenticationServerInfo

				' Only the three known server types fill the row. Any other type returns a row
				' with just the defaults of a new object, and SetEditFlag is not called.
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"	'V34階層の1つ目なので現状は関係ない
						.IsEntryInfo = True
						' For Active Directory, the domain name serves as both the server name and
						' the directory detail.
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' サーバータイプAD
						SetEditFlag(.EditFlag)
					Case "Nds"
						.Index = "1"	'V34階層の1つ目なので現状は関係ない
						' サーバータイプNDS
						.IsEntryInfo = True
						.ServerType = "Nds"
						' NDS uses the tree as its server name and keeps both tree and context in
						' NdsInfo.
						.ServerName = source.NdsTree
						' NdsInfo 登録
						.NdsInfo.NdsTree = source.NdsTree
						.NdsInfo.NdsContext = source.NdsContext
						SetEditFlag(.EditFlag)
					Case "Ntlm"
						.Index = "1"	'V34階層の1つ目なので現状は関係ない
						' サーバータイプNTLM
						.IsEntryInfo = True
						.ServerType = "Ntlm"
						' NTLM uses the domain as its server name and keeps it in NtlmInfo.
						.ServerName = source.NtlmDomain
						.NtlmInfo.NtlmDomain = source.NtlmDomain
						SetEditFlag(.EditFlag)
				End Select

			End With

			Return newAuthenticationServerInfo
		End Function

		''' <summary>
		''' リスト変換
		''' </summary>
		''' <param name="source">変換前</param>
		''' <returns>変換後オブジェクト</returns>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim newAuthenticationServerInfo As New DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With newAuthenticationServerInfo
				.Index = source.Index					'V34 階層の何番目か
				' Unlike the server-setting row, the entry flag comes from the V34 Entry string,
				' so an empty Entry gives a row with IsEntryInfo set to False.
				.IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)
			End With

			Return newAuthenticationServerInfo

		End Function

		''' <summary>
		''' バージョン差分を吸収する
		''' </summary>
		''' <param name="enmEditFlag">編集Flag</param>
		''' <remarks>V34と情報が異なるため、V34でうまれてしまったS001のみをS000に修正する</remarks>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag)
			' Only Deleted is rewritten, to Modified; every other flag, including Appended, passes
			' through unchanged.
			Select Case enmEditFlag
				Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
					enmEditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
			End Select
		End Sub

	End Class
End Namespace
