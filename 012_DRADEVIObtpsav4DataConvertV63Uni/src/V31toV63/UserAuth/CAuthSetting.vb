' Converts the V31 authentication setting into the V63 form. ConvertItem walks the common mode,
' authentication mode, server setting, tracking mode and public user setting. It copies plain
' values, turns V31 string flags into Booleans through CCommon.ChengeBoolean, and derives the V63
' "2" level strings (All, BlackOnly, Off) from V31 Boolean flags. The ConvertList overloads turn a
' single AD domain or the main server setting into list entries. The authentication server list is
' then padded so its indexes run to 20, and SetEditFlag adjusts each generated server entry's edit
' flag.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63

Namespace V31toV63.UserAuth
	''' <summary>
	''' 認証設定クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting
#Region "Method"

		''' <summary>
		''' 認証設定を変換する
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As V31.Device.UserAuth.CAuthSetting, ByRef dest As V63.Device.UserAuth.CAuthSetting) As V63.Device.UserAuth.CAuthSetting

			Dim iLp As Integer = 0
			Dim lAuthType As String
			Dim lIndex As Integer

			Dim lServerInfo As CAuthenticationServerInfo

			' dest is ByRef, so a newly created setting also reaches the caller's variable. When a
			' setting is passed in, its values are overwritten in place.
			If dest Is Nothing Then
				dest = New V63.Device.UserAuth.CAuthSetting
			End If

			' The nested With blocks write into CommonMode, AuthMode, ServerSetting, TrackMode,
			' PublicUserSetting and their children on both objects without creating them, so these
			' sub-objects must already be non-null on source and dest.
			With dest

				' 編集フラグ
				.EditFlag = V31toV63.Common.CCommon.GetEditFlag(source.EditFlag)

				' 認証モード共通
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = V31toV63.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = V31toV63.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				' 認証モード
				With .AuthMode
					' 認証方法
					lAuthType = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType

					' 一覧に公開ユーザーを表示
					.IsListOn = V31toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

					.AssignedAuthUser = source.AuthMode.AssignedAuthUser

					' 公開ユーザーを使用
					.IsPublicUser = V31toV63.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

					' ボックス管理者権限でFax送信を許可
					.IsBoxAdmin = V31toV63.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

					' サーバー認証設定
					With .ServerSetting
						' 機能制限
						With .FunctionLimit
							.IsEnablePrint = V31toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = V31toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = V31toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = V31toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = V31toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = V31toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
							' Server-mode levels have two states: All when the V31 Boolean flag is
							' True, Off otherwise. These read the V31 IsEnable* members, not the
							' string members converted just above.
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
						' The AD domain list is replaced by a new list, and every V31 domain is
						' copied one to one with no count limit, unlike the server list below.
						.ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
						' AD ドメイン設定
						For iLp = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLp), Nothing))
						Next

						' ADドメイン以外のサーバー設定
						lIndex = 1
						' サーバー認証設定一覧を作成
						.AuthenticationServerInfoList = New CAuthenticationServerInfoList
						' サーバー認証の場合
						If lAuthType = "Server" Then
							' 認証タイプ
							Select Case source.AuthMode.ServerSetting.ServerType
								' A first entry is built from the main server setting only when
								' the auth type saved in lAuthType is "Server". ServerType is
								' compared case-sensitively, so any other type, or a non-server
								' auth, leaves lIndex at 1 and the list holds only blank entries 1
								' to 20. For AD the default server comes from the default domain;
								' for Nds and Ntlm it is "1".
								Case "ActiveDirectory"
									' デフォルトサーバー番号
									.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
									' 通常モードのサーバー追加
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									' AD の数分繰り返し
									lIndex = 2
									For iLp = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										' Entry 1 is the main server, so at most 19 domains (iLp 0
										' to 18) are added, keeping the list at 20. lIndex counts
										' one past the last entry, but the domain entries take
										' their Index from the V31 domain rather than from lIndex.
										If iLp < 19 Then
											' 通常モードのサーバー追加
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLp)))
											lIndex = lIndex + 1
										End If
									Next
								Case "Nds"
									' デフォルトサーバー番号
									.DefaultServer = "1"
									' 通常モードのサーバー追加
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									lIndex = 2
								Case "Ntlm"
									' デフォルトサーバー番号
									.DefaultServer = "1"
									' 通常モードのサーバー追加
									.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
									lIndex = 2
							End Select
						End If

						' Blank entries fill indexes lIndex to 20. For example, AD with 3 domains
						' gives lIndex 5, so 16 blanks (5 to 20) follow the 4 real entries, 20 in
						' all. With 19 or more domains lIndex is 21 and nothing is added.
						If lIndex <= 20 Then
							For iLp = lIndex To 20
								lServerInfo = New CAuthenticationServerInfo
								lServerInfo.Index = iLp.ToString()
								.AuthenticationServerInfoList.Add(lServerInfo)
							Next
						End If
					End With
				End With

				' トラッキングID
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				' 公開ユーザーの認証設定
				With .PublicUserSetting
					' Public user identity fields, including the password, are copied as they are
					' with no conversion.
					.AuthNo = source.PublicUserSetting.AuthNo()
					.UserType = source.PublicUserSetting.UserType()
					.Address = source.PublicUserSetting.Address()
					.UserName = source.PublicUserSetting.UserName()
					.OverWritePassword = source.PublicUserSetting.OverWritePassword()
					.Password = source.PublicUserSetting.Password()
					.TargetTrackType = source.PublicUserSetting.TargetTrackType()
					.TrackID = source.PublicUserSetting.TrackID()
					.TrackName = source.PublicUserSetting.TrackName()
					With .FunctionLimit
						.IsEnablePrint = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						' プリント
						If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnablePrint2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnablePrint2 = "BlackOnly"
							End If
						Else
							.EnablePrint2 = "Off"
						End If
						' プリントボックス＋ファイリングボックス
						If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnablePrintSend2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnablePrintSend2 = "BlackOnly"
							End If
						Else
							.EnablePrintSend2 = "Off"
						End If
						' スキャン
						If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
							' Scan and fax send depend only on color send: All when it is on,
							' otherwise BlackOnly, and Off when the function is disabled.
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
						' Fax送信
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

					' カラー総印刷枚数
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With

					' ブラック
					With .BwPrint
						' These dest flags come from the V31 string members through ChengeBoolean,
						' while the levels above read the V31 Boolean IsPrint and IsSend members.
						.IsLimitOn = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					' カラー
					With .ColorPrint
						.IsLimitOn = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					' カラー送信制限
					With .ColorSend
						.IsSend = V31toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With
			End With

			Return dest

		End Function
		''' <summary>
		''' CActiveDirectoryDomainInfo を CActiveDirectoryDomainInfo に変換する
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList( _
		 ByVal source As V31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
		 ByRef dest As V63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
		   As V63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Same ByRef pattern as ConvertItem: a Nothing dest is replaced by a new object that
			' the caller also receives. Index, Entry and domain are copied unchanged.
			If dest Is Nothing Then
				dest = New V63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest

		End Function

		''' <summary>
		''' CServerSetting を CAuthenticationServerInfo に変換する
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList( _
		 ByVal source As V31.Device.UserAuth.Parameter.CServerSetting) _
		   As V63.Device.UserAuth.Parameter.CAuthenticationServerInfo

			' Builds entry 1 of the server list from the main server setting. The server name is
			' the AD domain, NDS tree or NTLM domain according to type, and any other ServerType
			' returns an entry holding only its constructor values. The type-specific info objects
			' must already be non-null.
			Dim dest As New V63.Device.UserAuth.Parameter.CAuthenticationServerInfo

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
		''' CActiveDirectoryDomainInfo を CAuthenticationServerInfo に変換する
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList( _
		 ByVal source As V31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
		   As V63.Device.UserAuth.Parameter.CAuthenticationServerInfo

			Dim dest As New V63.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With dest
				' A domain entry keeps the V31 index and derives IsEntryInfo from the V31 Entry
				' string, so an empty Entry gives False.
				.Index = source.Index
				.IsEntryInfo = V31toV63.Common.CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)
			End With

			Return dest

		End Function
		''' <summary>
		''' 未設定 の場合、新規作成に置き換える
		''' </summary>
		''' <param name="enmEditFlag"></param>
		''' <remarks></remarks>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As V63.Device.Common.CEnumDefine.EEditFlag)
			' Each generated server entry passes its own EditFlag here. A Registered flag becomes
			' Appended, and any other flag is left as it is.
			Select Case enmEditFlag
				Case V63.Device.Common.CEnumDefine.EEditFlag.Registered
					enmEditFlag = V63.Device.Common.CEnumDefine.EEditFlag.Appended
			End Select
		End Sub

#End Region

	End Class
End Namespace
