' Converts V3.0 user-authentication settings into the V4.22 model. ConvertItem walks each settings
' branch of dest (common mode, authentication mode with its server setting, track mode and public
' user), copying plain values and turning V3.0 string flags into Booleans through
' CCommon.ChengeBoolean. It builds the V4.22 authentication server list from the V3.0 server
' setting and its Active Directory domains with the one-argument ConvertList overloads, and it
' copies the domain list with the two-argument overload. The nested objects of both source and
' dest are read without checks, so all of them must exist before the call.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V30toV422.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' Pass an existing dest to update it in place, or Nothing to get a new one; the same
		''' instance is written back to the ByRef argument and also returned.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
																ByRef dest As DataObjectV422.Device.UserAuth.CAuthSetting) As DataObjectV422.Device.UserAuth.CAuthSetting

			' One loop counter serves the domain copy, the Active Directory server loop and the
			' padding loop.
			Dim intLoop As Integer = 0

			If dest Is Nothing Then dest = New DataObjectV422.Device.UserAuth.CAuthSetting
			With dest

				' The edit state goes through GetEditFlag, so an unmapped V3.0 value becomes the
				' V4.22 zero value.
				.EditFlag = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.GetEditFlag(source.EditFlag)

				'共通設定動作
				With .CommonMode

					.LimitAction = source.CommonMode.LimitAction
					' V3.0 keeps these switches as strings; ChengeBoolean maps empty or Nothing to
					' False and throws on text that is neither Boolean nor numeric.
					.IsNoAuthPrintOn = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

				End With


				'認証モード
				With .AuthMode

					' The check for "Server" below reads this value again to decide whether real
					' server entries are created.
					Dim strAuthType As String = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType

					.IsListOn = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

					'サーバー設定
					With .ServerSetting

						'機能制限
						With .FunctionLimit
							.IsEnablePrint = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
						End With


						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						' 2015/02/02 MFPからのドメイン情報取得対応 Start
						.ActiveDirectoryDomainInfoList = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
						For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(DataConvertV422.UnityToUnity.V30toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop), Nothing))
						Next
						' This is the next Index number still to be filled in the server list; 1
						' means no real entry has been added yet.
						Dim intServerInfoListIndex As Integer = 1
						.AuthenticationServerInfoList = New DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
						' Real entries are added only for the "Server" auth type with one of the
						' three listed server types; otherwise the list gets only placeholders and
						' DefaultServer keeps its value.
						If strAuthType = "Server" Then
							Select Case source.AuthMode.ServerSetting.ServerType
								Case "ActiveDirectory"
									' For Active Directory the default server is the default
									' domain itself, while Nds and Ntlm point at entry "1".
									.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
									' Entry 1 comes from the main server setting, and the counter
									' then moves to 2 for the domain entries.
									.AuthenticationServerInfoList.Add(DataConvertV422.UnityToUnity.V30toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
									intServerInfoListIndex = 2
									For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										' Only the first 19 domains fit beside entry 1, which caps
										' real entries at 20. For example, 25 domains add only
										' indexes 0 to 18 and leave the counter at 21.
										If intLoop < 19 Then
											' Domain entries keep the Index string of their source
											' domain; the counter only tracks how many slots are
											' used.
											.AuthenticationServerInfoList.Add(DataConvertV422.UnityToUnity.V30toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop)))
											intServerInfoListIndex = intServerInfoListIndex + 1
										End If
									Next
								Case "Nds"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(DataConvertV422.UnityToUnity.V30toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
									intServerInfoListIndex = 2
								Case "Ntlm"
									.DefaultServer = "1"
									.AuthenticationServerInfoList.Add(DataConvertV422.UnityToUnity.V30toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
									intServerInfoListIndex = 2
							End Select
						End If
						' EnterpriseServerの数に従ってAuthenticationServerInfoListをInitial
						Dim authenticationServerInfo As DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
						' Pads the list with blank entries numbered from the counter up to 20, so
						' it always ends with 20 entries. For example, 3 domains leave the counter
						' at 5 and add 16 blanks; Nds or Ntlm add 19, no server auth adds 20, and
						' a counter of 21 adds none.
						If intServerInfoListIndex <= 20 Then
							For intLoop = intServerInfoListIndex To 20
								authenticationServerInfo = New DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
								authenticationServerInfo.Index = intLoop.ToString()
								.AuthenticationServerInfoList.Add(authenticationServerInfo)
							Next
						End If
						' 2015/02/02 MFPからのドメイン情報取得対応 END
					End With

				End With

				'トラック制限モード
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				'パブリックユーザー設定
				With .PublicUserSetting
					' Public user fields, including Password, are copied verbatim; only the string
					' flags in the nested limits are converted.
					.AuthNo = source.PublicUserSetting.AuthNo
					.UserType = source.PublicUserSetting.UserType
					.Address = source.PublicUserSetting.Address
					.UserName = source.PublicUserSetting.UserName
					.OverWritePassword = source.PublicUserSetting.OverWritePassword
					.Password = source.PublicUserSetting.Password
					.TargetTrackType = source.PublicUserSetting.TargetTrackType
					.TrackID = source.PublicUserSetting.TrackID
					.TrackName = source.PublicUserSetting.TrackName


					'機能制限
					With .FunctionLimit
						.IsEnablePrint = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
					End With

					'累積枚数制限
					With .TotalPrint
						' Limit values are copied unchanged, while their on/off switches are
						' converted from strings.
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With

					'ブラック印刷制限
					With .BwPrint
						.IsLimitOn = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					'カラー印刷制限
					With .ColorPrint
						.IsLimitOn = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					'カラー送信
					With .ColorSend
						.IsSend = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With

				End With

			End With

			Return dest

		End Function


		''' <summary>
		''' アクティブディレクトリドメイン終点リスト情報取得
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
																ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			' Reuses a dest supplied by the caller or creates one; the result goes back through
			' ByRef and through the return value.
			If dest Is Nothing Then
				dest = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If
			With dest
				' Index, Entry and the domain are copied without conversion, unlike the
				' one-argument overload, which turns Entry into a Boolean.
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest

		End Function

		''' <summary>
		''' サーバー認証情報変換
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
			' Builds server entry "1" from the main server setting; the ServerType text decides
			' which name becomes ServerName and which typed info object is filled.
			Dim dest As New DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With dest
				' A ServerType other than the three listed yields an entry that keeps the defaults
				' of a new object, including its Index.
				Select Case source.ServerType
					Case "ActiveDirectory"
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						' The nested info objects are written into directly, so they must already
						' exist in a new CAuthenticationServerInfo.
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						SetEditFlag(dest.EditFlag)
					Case "Nds"
						.Index = "1"
						.IsEntryInfo = True
						.ServerType = "Nds"
						.ServerName = source.NdsTree
						.NdsInfo.NdsTree = source.NdsTree
						.NdsInfo.NdsContext = source.NdsContext
						SetEditFlag(dest.EditFlag)
					Case "Ntlm"
						.Index = "1"
						.IsEntryInfo = True
						.ServerType = "Ntlm"
						.ServerName = source.NtlmDomain
						.NtlmInfo.NtlmDomain = source.NtlmDomain
						SetEditFlag(dest.EditFlag)
				End Select
			End With

			Return dest
		End Function

		''' <summary>
		''' サーバー認証情報変換
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
			' Turns one Active Directory domain into a server entry; the Entry text becomes
			' IsEntryInfo through ChengeBoolean, so an empty Entry gives False.
			Dim dest As New DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With dest
				.Index = source.Index
				.IsEntryInfo = DataConvertV422.UnityToUnity.V30toV422.Common.CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(dest.EditFlag)
			End With
			Return dest
		End Function

		''' <summary>
		''' 編集状態変換
		''' </summary>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag)
			Select Case enmEditFlag
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
					enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
			End Select
		End Sub

	End Class


End Namespace
