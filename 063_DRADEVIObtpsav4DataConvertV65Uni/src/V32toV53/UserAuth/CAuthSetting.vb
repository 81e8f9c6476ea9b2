' Converts the version 3.2 user-authentication settings into the version 5.3 form. ConvertItem
' walks the source group by group: common mode, authentication mode with its server settings and
' function limits, tracking mode and the public user. It copies plain fields, turns string flags
' into Booleans through ChengeBoolean and maps the edit flag through GetEditFlag. The three
' ConvertList overloads turn Active Directory domain entries and the server setting into items for
' the 5.3 lists, and SetEditFlag re-maps their edit flag. ConvertItem leaves
' AuthenticationServerInfoList with exactly twenty entries in every case.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V32toV53.Common.CCommon

Namespace V32toV53.UserAuth
	''' <summary>
	''' ユーザー認証設定情報間コンバートクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting

		''' <summary>
		''' コンバート処理
		''' </summary>
		''' <param name="source">コンバート対象データ Ver 3.2</param>
		''' <returns>コンバート結果データ Ver 5.3</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As V3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As V4.DataObjectV53.Device.UserAuth.CAuthSetting) As V4.DataObjectV53.Device.UserAuth.CAuthSetting

			' One counter is shared by every For loop below; each loop sets its own start value,
			' so no count carries over.
			Dim intLoop As Integer = 0
			' When the caller passes Nothing, as DataDatatoV53 does, a new object is created and
			' also written back through the ByRef parameter. The nested groups (CommonMode,
			' AuthMode and the rest) are read off dest without being created here, so they must
			' already exist on the object.
			If dest Is Nothing Then
				dest = New V4.DataObjectV53.Device.UserAuth.CAuthSetting()
			End If

			With dest
				' 編集区分の設定
				.EditFlag = GetEditFlag(source.EditFlag)
				' LimitAction is copied as is; the two no-authentication flags are strings in 3.2
				' and Booleans in 5.3.
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				' 認証種別設定の作成
				' オンパネルとクライアントで名称が異なる設定が存在するため、オンパネルの項目を用意する
				With .AuthMode
					' The auth type is kept in a local because the nested With blocks below rebind
					' the dot to ServerSetting, where this value decides whether the server list
					' gets a real default entry.
					Dim AuthType = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

					With .ServerSetting
						With .FunctionLimit
							' Each function-limit string becomes a Boolean; ScanToUsb is already
							' Boolean in the source and is copied directly.
							.IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
							' The five *2 strings come from the source's Boolean Is* properties,
							' not from the strings converted above: True gives "All" and False
							' gives "Off". The server-side limits never yield "BlackOnly", unlike
							' the public-user block below.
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
						' Server type and domain fields are copied verbatim; the type string is
						' matched below against "ActiveDirectory", "Nds" and "Ntlm".
						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' ActiveDirectoryDomain設定をループ
						.ActiveDirectoryDomainInfoList = New V4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						' Each 3.2 domain entry becomes a 5.3 domain entry with the same Index,
						' Entry and domain through the two-argument ConvertList; an empty source
						' list gives an empty new list.
						For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intLoop), Nothing))
						Next

						'-- START 1Fx用の処理を追加 2011/01/27 -------------------------------------------- START
						'ソースのserver_selectの設定に関わらずエラーになっていたため処理を見直し
						Dim intCountDomain As Integer = 1
						' The list is rebuilt from scratch as the default server at index "1",
						' then any domain servers, then empty placeholders up to index 20.
						' intCountDomain holds the next free index.
						.AuthenticationServerInfoList = New V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
						' Only the Server auth type gets real entries; any other auth type, or a
						' server type other than the three matched, leaves intCountDomain at 1, so
						' the list becomes twenty placeholders indexed "1" to "20".
						If AuthType = "Server" Then
							Dim ServerType As String = source.AuthMode.ServerSetting.ServerType
							Select Case ServerType

								Case "ActiveDirectory"

									' The default Active Directory domain becomes DefaultServer,
									' and the server setting itself fills slot 1 before the extra
									' domains are added from slot 2.
									.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intCountDomain = 2

									' At most 19 domain entries are added so that, with the
									' default entry, the list stays at 20. For example, 3 domains
									' leave intCountDomain at 5, while 25 domains stop it at 21,
									' which skips the padding loop.
									For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										' 018.038 20 → 19件までに修正する
										If intLoop < 19 Then
											' These entries keep the Index and Entry state from
											' their source; intCountDomain only counts them.
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intLoop)))
											intCountDomain = intCountDomain + 1
										End If
									Next

								' NDS has a single server: DefaultServer is fixed at "1", one
								' entry fills slot 1, and padding then adds indexes 2 to 20.
								Case "Nds"
									' Ver4　"1"を設定する機能は残っているが、問題が発生するため１しか設定しないように修正
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intCountDomain = 2

								' Handled like Nds, with the NTLM domain as the server name.
								Case "Ntlm"
									' Ver4　"1"を設定する機能は残っているが、問題が発生するため１しか設定しないように修正
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									intCountDomain = 2

							End Select

						End If

						' インデックス20に達するまで設定を追加
						If intCountDomain <= 20 Then
							' Placeholders carry only their Index. With intCountDomain at 5, for
							' example, this adds 16 entries, indexes "5" through "20".
							For intLoop = intCountDomain To 20
								Dim objInfo = New V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
								objInfo.Index = intLoop.ToString
								.AuthenticationServerInfoList.Add(objInfo)
							Next
						End If

						'-- START 1Fx用の処理を追加 2011/01/27 -------------------------------------------- END
					End With
				End With

				' 追跡認証設定の作成
				With .TrackMode
					' Only the track type is carried over for tracking mode.
					.TrackType = source.TrackMode.TrackType
				End With

				'Public User 設定の作成
				With .PublicUserSetting
					' Public user identity fields, including the password, are copied as is.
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
						.IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						' For print, print-send and copy, colour permission gives "All", or else
						' black-and-white permission gives "BlackOnly". When the function is
						' enabled but the source allows neither, the *2 value is not assigned and
						' keeps what dest already held; "Off" is written only when the function
						' itself is disabled.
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
						' Scan and fax send have no black-only permission of their own: they are
						' "All" when colour sending is allowed and "BlackOnly" otherwise.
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
					' Limit counts are copied as numbers; only the on/off flags go through
					' ChengeBoolean.
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With
					' ブラック印刷回数制限の設定
					With .BwPrint
						' The 5.3 IsPrint is set from the source's Print string, whereas the *2
						' values above read the source's own IsPrint property.
						.IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With
					' フルカラー印刷回数制限の設定
					With .ColorPrint
						.IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With
					' フルカラー送信回数制限の設定
					With .ColorSend
						' Only the colour-send permission is carried over for sending.
						.IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With
			End With

			' The same object is both returned and left in the ByRef dest.
			Return dest

		End Function

		'----------------------------------------------------------------------------------------------------
		'ADD 018.022 START
		''' <summary>
		''' コンバート処理  CActiveDirectoryDomainInfo 用
		''' </summary>
		''' <param name="source">コンバート対象データ Ver 3.2</param>
		''' <param name="dest">コンバート結果データ Ver 5.3</param>
		''' <returns>コンバート結果データ Ver 5.3</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As V3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Same create-if-Nothing rule as ConvertItem; passing an existing object overwrites
			' just these three fields.
			If dest Is Nothing Then
				dest = New V4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
			End If

			With dest
				' Entry stays a string here; the one-argument overload for domain entries turns it
				' into IsEntryInfo.
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest

		End Function
		'ADD 018.022 END
		'----------------------------------------------------------------------------------------------------

		'----------------------------------------------------------------------------------------------------
		'ADD 018.038 START
		''' <summary>
		''' コンバート処理  CServerSetting 用
		''' </summary>
		''' <param name="source">コンバート対象データ Ver 3.2</param>
		''' <returns>コンバート結果データ Ver 5.3</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As V3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			'** 戻り値を定義
			Dim dest As New V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			' 固定項目のコピー
			With dest

				' Each recognised server type fills slot 1 with the server name taken from its own
				' field (domain, NDS tree or NTLM domain) and the matching type-specific info. Any
				' other type returns the new object with only its default values.
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"  'V5.3ではUNITY暗号化のデフォルトサーバーのインデックスは１固定
						.IsEntryInfo = True  'V5.3ではサーバーの通信確認状態
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory" 'V5.3ではUNITY暗号化のサーバー種別はActiveDirectoryデフォルトサーバー
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' The property is passed ByRef, so Visual Basic writes any change back to
						' .EditFlag after the call; the flag starts from whatever value a new
						' CAuthenticationServerInfo holds.
						SetEditFlag(.EditFlag) 'ADD 018.028
					Case "Nds"
						.Index = "1"  'V5.3ではUNITY暗号化のデフォルトサーバーのインデックスは１固定
						.IsEntryInfo = True  'V5.3ではサーバーの通信確認状態
						.ServerType = "Nds"
						.ServerName = source.NdsTree
						.NdsInfo.NdsTree = source.NdsTree
						.NdsInfo.NdsContext = source.NdsContext
						SetEditFlag(.EditFlag) 'ADD 018.028
					Case "Ntlm"
						.Index = "1"  'V5.3ではUNITY暗号化のデフォルトサーバーのインデックスは１固定
						.IsEntryInfo = True  'V5.3ではサーバーの通信確認状態
						.ServerType = "Ntlm"
						.ServerName = source.NtlmDomain
						.NtlmInfo.NtlmDomain = source.NtlmDomain
						SetEditFlag(.EditFlag) 'ADD 018.028
				End Select

			End With

			'** 戻り値を返す
			Return dest

		End Function

		''' <summary>
		''' コンバート処理  CActiveDirectoryDomainInfo 用
		''' </summary>
		''' <param name="source">コンバート対象データ Ver 3.2</param>
		''' <returns>コンバート結果データ Ver 5.3</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As V3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			'** 戻り値を定義
			Dim dest As New V4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

			' 固定項目のコピー
			With dest
				'Ver3.2とVer3.5は6項目で大部分が異なる。
				.Index = source.Index  'V5.3ではインデックスを連番で設定
				' An empty or Nothing Entry string gives False.
				.IsEntryInfo = ChengeBoolean(source.Entry)  'V5.3ではサーバーの通信確認状態
				' ConvertItem builds these entries only in its ActiveDirectory case, and they are
				' always typed as Active Directory.
				.ServerType = "ActiveDirectory" 'V5.3ではUNITY暗号化のサーバー種別はActiveDirectoryデフォルトサーバー
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				' A Registered flag here becomes Appended, as in the other server entries.
				SetEditFlag(.EditFlag) 'ADD 018.028
			End With

			'** 戻り値を返す
			Return dest

		End Function
		'ADD 018.038 END
		'----------------------------------------------------------------------------------------------------

		'----------------------------------------------------------------------------------------------------
		'ADD 018.028
		''' <summary>
		''' ユーザーの編集フラグを変換する。
		''' </summary>
		''' <param name="enmEditFlag">変換対象データ</param>
		''' <remarks></remarks>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
			' Only Registered is changed, to Appended; every other flag is left as it is.
			Select Case enmEditFlag
				Case V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
					'Ver3.5では解釈が変わる。
					enmEditFlag = V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
			End Select
		End Sub
	End Class


End Namespace
