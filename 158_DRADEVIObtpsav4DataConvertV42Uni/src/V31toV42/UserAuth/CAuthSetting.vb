' Converts a version 3.1 user authentication setting into the version 4.2 object, copying each
' nested part (common mode, auth mode with its server setting, track mode and public user) into
' the objects already held by the destination. ConvertItem drives the work and calls the
' ConvertList overloads for list entries. In server mode it builds an authentication server list
' from the server setting and its Active Directory domains, then pads that list with blank entries
' up to index 20. SetEditFlag sets the edit flag of each new server entry after it is built.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports v4doV42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V31toV42.UserAuth
	''' <summary>
	''' ユーザー認証設定のデータクラスへのデータ変換クラス
	''' </summary>
	Public Class CAuthSetting
		''' <summary>
		''' ユーザー認証設定の変換
		''' </summary>
		''' <param name="source">変換元データオブジェクト</param>
		''' <returns>変換後データオブジェクト</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As v4doV42.Device.UserAuth.CAuthSetting) As v4doV42.Device.UserAuth.CAuthSetting
			Dim index As Integer = 0
			' The caller's variable gets the new object because dest is ByRef, and the same object
			' is also returned.
			If dest Is Nothing Then
				dest = New v4doV42.Device.UserAuth.CAuthSetting
			End If
			Dim AuthSetting As v4doV42.Device.UserAuth.CAuthSetting = dest
			' 編集フラグ
			AuthSetting.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			' 認証共通設定
			Dim CommonMode As v4doV42.Device.UserAuth.Parameter.CCommonMode = AuthSetting.CommonMode
			' The nested objects are read from dest and filled in place; this method never creates
			' them, so dest must already hold CommonMode, AuthMode, ServerSetting, FunctionLimit,
			' TrackMode and PublicUserSetting with its child objects.
			CommonMode.LimitAction = source.CommonMode.LimitAction
			CommonMode.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
			CommonMode.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
			' Setting the local to Nothing only drops this reference; the object stays attached to
			' dest with the values just written.
			CommonMode = Nothing
			' 認証モード
			Dim AuthMode As v4doV42.Device.UserAuth.Parameter.CAuthMode = AuthSetting.AuthMode
			' This keeps the source auth type so the server list branch below can test it.
			Dim ChangeAuthMode As String = source.AuthMode.AuthType
			AuthMode.AuthType = source.AuthMode.AuthType
			AuthMode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
			AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser
			AuthMode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
			AuthMode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
			' サーバーセッティング
			Dim ServerSetting As v4doV42.Device.UserAuth.Parameter.CServerSetting = AuthMode.ServerSetting
			Dim FunctionLimit As v4doV42.Device.UserAuth.Parameter.CFunctionLimit = ServerSetting.FunctionLimit
			FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
			FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
			FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
			FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
			FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
			FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
			FunctionLimit = Nothing
			ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType
			ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
			ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
			ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree
			ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext
			ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
			ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
			' A fresh list replaces any entries a reused dest already had, so repeated calls do
			' not add to old domain entries.
			ServerSetting.ActiveDirectoryDomainInfoList = New v4doV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
            For index = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                ' Passing Nothing makes the ByRef overload create a new domain object for each
                ' source entry.
                ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
            Next
			' ConverIndex is the first index number the blank padding below will use; it starts at
			' 1 for the case where no real server entries are added.
			Dim ConverIndex As Integer = 1
			ServerSetting.AuthenticationServerInfoList = New v4doV42.Device.UserAuth.Parameter.CAuthenticationServerInfoList
			' Only the "Server" auth type adds real server entries; any other type, or a server
			' type not matched below, leaves the list empty for padding to fill.
			If ChangeAuthMode = "Server" Then
				Select Case source.AuthMode.ServerSetting.ServerType
					Case "ActiveDirectory"
						' The Active Directory entry built from the server setting has Index "1",
						' and then one entry per domain follows it.
						ServerSetting.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
						ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
						ConverIndex = 2
                        For index = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            ' At most 19 domain entries are added, so the list never passes 20.
                            ' For example, with 3 domains ConverIndex ends at 5 and padding adds 5
                            ' to 20. With 25 domains ConverIndex ends at 21, so no padding runs.
                            If index < 19 Then
                                ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                ConverIndex = ConverIndex + 1
                            End If
                        Next
					Case "Nds"
						' Nds and Ntlm produce a single entry with Index "1", which this default
						' points to.
						ServerSetting.DefaultServer = "1"
						ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
						ConverIndex = 2
					Case "Ntlm"
						ServerSetting.DefaultServer = "1"
						ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
						ConverIndex = 2
				End Select

			End If
			' Pads with blank entries numbered from ConverIndex to 20 inclusive. For example, Nds
			' or Ntlm leaves ConverIndex at 2, so 19 blanks are added for 20 entries in all; a
			' non-server mode adds entries 1 to 20. This runs only while ConverIndex is at most 20.
			If ConverIndex <= 20 Then
				For index = ConverIndex To 20
					Dim WorkAuthenticationServerInfo As New v4doV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
					' Padding entries get only an index number; all other fields keep the defaults
					' of a new object.
					WorkAuthenticationServerInfo.Index = index.ToString
					ServerSetting.AuthenticationServerInfoList.Add(WorkAuthenticationServerInfo)
				Next
			End If

			ServerSetting = Nothing
			AuthMode = Nothing

			' トラックモード
			Dim TrackMode As v4doV42.Device.UserAuth.Parameter.CTrackMode = AuthSetting.TrackMode
			TrackMode.TrackType = source.TrackMode.TrackType
			TrackMode = Nothing
			' 認証ユーザー
			Dim PublicUserSetting As v4doV42.Device.UserAuth.Parameter.CAuthUserSetting = AuthSetting.PublicUserSetting
			' The public user's fields are copied as they are, with the flag values turned into
			' the Boolean Is properties.
			PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo
			PublicUserSetting.UserType = source.PublicUserSetting.UserType
			PublicUserSetting.Address = source.PublicUserSetting.Address
			PublicUserSetting.UserName = source.PublicUserSetting.UserName
			PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword
			PublicUserSetting.Password = source.PublicUserSetting.Password
			PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType
			PublicUserSetting.TrackID = source.PublicUserSetting.TrackID
			PublicUserSetting.TrackName = source.PublicUserSetting.TrackName
			Dim UserFunctionLimit As v4doV42.Device.UserAuth.Parameter.CFunctionLimit = PublicUserSetting.FunctionLimit
			UserFunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
			UserFunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
			UserFunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
			UserFunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
			UserFunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
			UserFunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
			UserFunctionLimit = Nothing
			Dim TotalPrint As v4doV42.Device.UserAuth.Parameter.CTotalPrint = PublicUserSetting.TotalPrint
			TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
			TotalPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
			TotalPrint = Nothing
			Dim BWPrint As v4doV42.Device.UserAuth.Parameter.CBwPrint = PublicUserSetting.BwPrint
			BWPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
			BWPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
			BWPrint.Limit = source.PublicUserSetting.BwPrint.Limit
			BWPrint = Nothing
			Dim ColorPrint As v4doV42.Device.UserAuth.Parameter.CColorPrint = PublicUserSetting.ColorPrint
			ColorPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
			ColorPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
			ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
			ColorPrint = Nothing
			Dim ColorSend As v4doV42.Device.UserAuth.Parameter.CUserColorSend = PublicUserSetting.ColorSend
			ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
			ColorSend = Nothing
			PublicUserSetting = Nothing
			AuthSetting = Nothing
			' This is the same object that was passed in, or the one created above, now filled in.
			Return CType(dest, v4doV42.Device.UserAuth.CAuthSetting)
		End Function

		''' <summary>
		''' リスト　変換（CActiveDirectoryDomainInfoList)
		''' </summary>
		''' <param name="source">変換元データオブジェクト</param>
		''' <returns>変換後データオブジェクト</returns>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4doV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4doV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' As in ConvertItem, a Nothing dest is replaced with a new object that the caller also
			' receives.
			If dest Is Nothing Then
				dest = New v4doV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest
		End Function

		''' <summary>
		''' リスト　変換（CAuthenticationServerInfoList)
		''' </summary>
		''' <param name="source">変換元データオブジェクト</param>
		''' <returns>変換後データオブジェクト</returns>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As v4doV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim item As New v4doV42.Device.UserAuth.Parameter.CAuthenticationServerInfo()
			With item
				' If the server type is none of the three cases, the item comes back with only its
				' default values.
				Select Case source.ServerType
					Case "ActiveDirectory"
						' The entry from the main server setting always takes index "1" and is
						' marked as entered.
						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' The property is passed ByRef, so VB writes the changed value back to
						' EditFlag after the call.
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
			Return item
		End Function
		''' <summary>
		''' リスト　変換（CAuthenticationServerInfoList)
		''' </summary>
		''' <param name="source">変換元データオブジェクト</param>
		''' <returns>変換後データオブジェクト</returns>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4doV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim item As New v4doV42.Device.UserAuth.Parameter.CAuthenticationServerInfo()
			With item
				' The index comes from the source domain entry, not from the entry's place in the
				' list. Its numbers can therefore differ from the padding numbers that ConverIndex
				' gives.
				.Index = source.Index
				' Unlike the main server entry, whether this entry counts as entered follows the
				' source domain's Entry value.
				.IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
				.ServerType = "ActiveDirectory"
				.ServerName = source.ActiveDirectoryDomain
				.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
				SetEditFlag(.EditFlag)
			End With
			Return item
		End Function
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4doV42.Device.Common.CEnumDefine.EEditFlag)
			' Only Appended is changed, to Registered; every other edit flag value is left as it
			' was.
			Select Case (enmEditFlag)
				Case v4doV42.Device.Common.CEnumDefine.EEditFlag.Appended		' 追加
					enmEditFlag = v4doV42.Device.Common.CEnumDefine.EEditFlag.Registered
			End Select
		End Sub

	End Class

End Namespace
