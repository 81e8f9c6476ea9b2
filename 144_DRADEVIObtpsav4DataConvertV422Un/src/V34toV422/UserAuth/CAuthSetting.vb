' Converts V34 authentication settings into the V422 layout. ConvertItem copies common mode, auth
' mode, server settings, tracking and public-user settings field by field, and turns string flags
' into Booleans through CCommon.ChengeBoolean. It also builds the V422 server list. The
' ConvertList overloads turn a V34 server setting or Active Directory domain entry into either a
' V422 domain entry or a V422 authentication-server entry, and SetEditFlag adjusts the edit flag
' of each new server entry. The authentication-server list always ends with exactly 20 entries:
' the configured server first, then domain entries, then blank padded slots.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV422

Namespace V34toV422.UserAuth
Public Class CAuthSetting
	''' <summary>
	''' Fills dest in place, creating it when Nothing, and returns the same instance; because dest
	''' is ByRef the caller's variable also receives a new instance. source and all its nested
	''' parts, including ActiveDirectoryDomainInfoList, are read without Nothing checks, and dest's
	''' nested objects are written through With, so they must already exist.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV422.Device.UserAuth.CAuthSetting) As DataObjectV422.Device.UserAuth.CAuthSetting
		Dim i As Integer = 0
		Dim intItemNoInitialize As Integer
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.CAuthSetting
		End If
		With dest
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			With .CommonMode
				.LimitAction = source.CommonMode.LimitAction
				.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
				.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
			End With
            ' Caches the source auth type, which decides below whether a configured server is
            ' placed first in the list.
            Dim strAuthType As String
			With .AuthMode
				strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType                              '暫定移行１項目名称変更に伴う変更②
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
				With .ServerSetting
					With .FunctionLimit
						.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
						.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
						.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
						.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
						.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
						.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
						.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
					End With
					.ServerType = source.AuthMode.ServerSetting.ServerType
					.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
					.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
					.NdsTree = source.AuthMode.ServerSetting.NdsTree
					.NdsContext = source.AuthMode.ServerSetting.NdsContext
					.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
					.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
					' Every V34 domain entry is copied in order into a new V422 list, keeping its
					' own Index and Entry values; the ByRef Nothing argument makes ConvertList
					' create each entry.
					.ActiveDirectoryDomainInfoList = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
						.ActiveDirectoryDomainInfoList.Add(UnityToUnity.V34toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
					Next i

					Dim AuthenticationServer As DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    ' intIndexLine is the next free 1-based slot in the 20-slot server list; it
                    ' stays 1 when no server is configured, so padding then fills all 20.
                    Dim intIndexLine As Integer = 1
					.AuthenticationServerInfoList = New DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Only the auth type "Server" places real entries; any other type, or a server
                    ' type matching no case, leaves the list to be fully padded.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Slot 1 holds the main domain built from ServerSetting;
                                ' DefaultServer takes the default domain name here, while Nds and
                                ' Ntlm use "1".
                                .AuthenticationServerInfoList.Add(UnityToUnity.V34toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intIndexLine = 2
                                For intItemNoInitialize = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                                    ' At most 19 domain entries are added, so with slot 1 the list
                                    ' never exceeds 20; for example 3 domains give slots 1 to 4
                                    ' and intIndexLine 5, while 25 domains add only the first 19
                                    ' and leave intIndexLine at 21.
                                    If intItemNoInitialize < 19 Then
                                        ' These entries keep the Index from the source domain
                                        ' entry rather than intIndexLine.
                                        .AuthenticationServerInfoList.Add(UnityToUnity.V34toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intItemNoInitialize)))
                                        intIndexLine += 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(UnityToUnity.V34toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intIndexLine = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(UnityToUnity.V34toV422.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intIndexLine = 2
                        End Select
                    End If

                    ' Blank entries fill positions intIndexLine through 20 with Index set to the
                    ' position number, so 3 domains add 16 blanks numbered 5 to 20 and a plain Nds
                    ' setup adds 19 blanks numbered 2 to 20; with intIndexLine 21 nothing is
                    ' added.
                    If intIndexLine <= 20 Then
                        For intItemNoInitialize = intIndexLine To 20
                            ' A new instance per slot keeps the padded entries independent.
                            AuthenticationServer = New DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            AuthenticationServer.Index = intItemNoInitialize.ToString()
                            .AuthenticationServerInfoList.Add(AuthenticationServer)
                        Next
                    End If

				End With
			End With
			.TrackMode.TrackType = source.TrackMode.TrackType

			' Public-user settings are copied directly except the on/off strings, which go through
			' ChengeBoolean; a string that CBool cannot read throws and aborts the whole
			' conversion.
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

				With .FunctionLimit
					.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
					.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
					.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
					.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
					.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
					.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
					.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
					.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
				End With

				With .TotalPrint
					.Limit = source.PublicUserSetting.TotalPrint.Limit
					.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
				End With

				With .BwPrint
					.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
					.Limit = source.PublicUserSetting.BwPrint.Limit
				End With
				With .ColorPrint
					.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
					.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
					.Limit = source.PublicUserSetting.ColorPrint.Limit
				End With
				With .ColorSend
					.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
				End With
			End With
		End With
		'与えられたインスタンスを返す
		Return dest
	End Function	'ConvertItem

	''' <summary>
	''' Copies Index, Entry and domain name into dest, creating dest when Nothing, and returns it;
	''' used to rebuild ActiveDirectoryDomainInfoList one entry at a time.
	''' </summary>
	Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		If dest Is Nothing Then
			dest = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		End If
		With dest
			.Index = source.Index
            .Entry = source.Entry

            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

		End With
		'与えられたインスタンスを返す
		Return dest
	End Function	'ConvertList

	'「GUIソフトがV422以降なら必ずNo1にActiveDirectory」というロジックに続くため、
	'1項目制約でも、必ず格納されるNo1(1項目目)だけコレクションに追加するだけでは、
	'情報損失が発生する。ベタ値再設定でも同様に情報損失。

	Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
		' Builds slot 1 of the server list from the single V34 server setting; ServerName takes
		' the domain, tree or NTLM domain according to ServerType, and an unmatched type returns
		' an entry with none of these fields set.
		Dim AuthenticationServer As New DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
		With AuthenticationServer
			Select Case source.ServerType
				Case "ActiveDirectory"
					.Index = "1"
                    .IsEntryInfo = True                     'ServerNameまたは1項目でも情報があればTrue
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"                     '暫定移行１項目目は必ずActiveDirectory（V422～） 暫定移行１項目名称変更に伴う変更②
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
					SetEditFlag(.EditFlag)
				Case "Nds"
					.Index = "1"
                    .IsEntryInfo = True                     'ServerNameまたは1項目でも情報があればTrue
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
					.NdsInfo.NdsContext = source.NdsContext
					SetEditFlag(.EditFlag)
				Case "Ntlm"
					.Index = "1"
                    .IsEntryInfo = True                     'ServerNameまたは1項目でも情報があればTrue
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
					SetEditFlag(.EditFlag)
			End Select
		End With
		Return AuthenticationServer
	End Function

	''' <summary>
	''' Turns one V34 domain entry into a V422 server entry of type ActiveDirectory, keeping its
	''' Index and converting the Entry string with ChengeBoolean, so an empty Entry gives
	''' IsEntryInfo False.
	''' </summary>
	Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
		Dim AuthenticationServer As New DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
		With AuthenticationServer
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)            'ServerNameまたは1項目でも情報があればTrue
            .ServerType = "ActiveDirectory"             '暫定移行１項目名称変更に伴う変更②
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			SetEditFlag(.EditFlag)
		End With
		Return AuthenticationServer
	End Function

#Region "内部使用関数"
	''' <summary>
	''' Turns Registered into Appended and leaves every other flag as it is; ByRef lets the caller's
	''' field be updated in place.
	''' </summary>
	Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
	End Sub
#End Region

End Class
End Namespace
