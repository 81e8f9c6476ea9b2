' Converts V34 user-authentication settings into the V53 model. ConvertItem walks the common,
' authentication, track and public-user sections, turning string flags into Booleans through
' CCommon.ChengeBoolean and deriving three-state function limits (All, BlackOnly, Off) from V34
' Boolean switches. For server authentication it also builds a twenty-entry authentication server
' list with the ConvertList overloads, and SetEditFlag adjusts the flag of each generated entry.
' The methods are shared and keep no state between calls.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V34toV53.UserAuth
	''' <summary>
	''' Convert CAuthSetting().
	''' </summary>
	''' <remarks>
	''' </remarks>
  Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest in place and also returns it. Because dest is ByRef, passing Nothing makes
        ''' the caller's variable point at the new object. source and each nested section it reads
        ''' must be non-Nothing, and the matching dest sections are written through With blocks
        ''' without being created here.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) _
                                           As DataObjectV53.Device.UserAuth.CAuthSetting

            Dim intCount As Integer = 0

            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '-------------------------------------------------------------
                'CommonMode
                '-------------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '-------------------------------------------------------------
                'AuthMode
                '-------------------------------------------------------------
                Dim strAuthType As String
                With .AuthMode
                    ' The auth type is kept in a local so the server-list step after the
                    ' ServerSetting block can test it. Only the value Server leads to real server
                    ' entries.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '-------------------------------------------------------------
                    'AuthMode - ServerSetting
                    '-------------------------------------------------------------
                    With .ServerSetting

                        With .FunctionLimit
                            ' Two forms of each limit are written. The Is* Booleans come from the
                            ' V34 string fields via ChengeBoolean, while the *2 fields below come
                            ' from the separate V34 Boolean properties such as IsEnableCopy.
                            ' Address manual input and scan-to-USB are copied directly.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' For server authentication the *2 limits take only All or Off,
                            ' because no colour setting is consulted here. For example,
                            ' IsEnableScan True gives EnableScan2 All.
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

                        ' These server fields are copied as they are. ConvertList(CServerSetting)
                        ' later uses the one that matches ServerType.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is rebuilt from scratch, replacing whatever dest held.
                        ' Each entry goes through the two-argument ConvertList with Nothing, so
                        ' every V53 entry is a new object. An empty source list gives an empty V53
                        ' list, because the loop runs from 0 to -1.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))
                        Next
                    End With

                    ' Holds the next Index to give a placeholder entry. It starts at 1 so that,
                    ' with no real server, the list gets twenty blanks numbered 1 to 20.
                    Dim intCountAuthServerList As Integer = 1

                    .ServerSetting.AuthenticationServerInfoList = _
                    New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                    ' Real entries are added only for Server authentication with one of the three
                    ' handled server types. Any other auth type or server type leaves the list
                    ' empty before padding.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' name, and the first entry (Index 1) describes the primary
                                ' domain. Nds and Ntlm use 1 as DefaultServer.
                                .ServerSetting.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intCountAuthServerList = 2

                                For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains (intCount 0 to 18) are added, so
                                    ' together with the primary entry the list never exceeds 20.
                                    ' These entries keep the Index stored in the source. For
                                    ' example, 25 domains add 19 entries and leave the counter at
                                    ' 21.
                                    If intCount < 19 Then
                                        .ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                        intCountAuthServerList += 1
                                    End If
                                Next

                            Case "Nds"
                                .ServerSetting.DefaultServer = "1"
                                .ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intCountAuthServerList = 2

                            Case "Ntlm"
                                .ServerSetting.DefaultServer = "1"
                                .ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intCountAuthServerList = 2

                        End Select
                    End If

                    ' Pads the list with empty entries whose Index continues from the counter up
                    ' to 20. For example, Active Directory with 3 domains leaves the counter at 5,
                    ' so blanks 5 to 20 are added (16 of them, 20 entries in all). Nds or Ntlm
                    ' adds blanks 2 to 20, and 19 or more domains leave the counter at 21, which
                    ' skips padding.
                    If intCountAuthServerList <= 20 Then
                        For intCount = intCountAuthServerList To 20
                            Dim objAuthNew As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            objAuthNew.Index = intCount.ToString()
                            .ServerSetting.AuthenticationServerInfoList.Add(objAuthNew)
                        Next
                    End If
                End With

                '-------------------------------------------------------------
                'TrackMode
                '-------------------------------------------------------------
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                '-------------------------------------------------------------
                'PublicUserSetting
                '-------------------------------------------------------------
                With .PublicUserSetting
                    ' Public-user fields, including the password, are copied unchanged. Only the
                    ' limit flags below are converted.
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

                    '-------------------------------------------------------------
                    'PublicUserSetting - FunctionLimit
                    '-------------------------------------------------------------
                    With .FunctionLimit
                        ' The *2 decisions below read the V34 Boolean IsEnable*,
                        ' ColorPrint.IsPrint, BwPrint.IsPrint and ColorSend.IsSend properties of
                        ' source, not the converted dest values. Because of that, the order of the
                        ' sub-blocks later in this method does not affect them.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print, print-send and copy share one rule. Disabled gives Off; enabled
                        ' gives All when colour printing is allowed, or else BlackOnly when
                        ' black-and-white printing is allowed. If the function is enabled but
                        ' neither is allowed, the *2 field is not assigned and keeps whatever
                        ' value dest already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' カラー印刷使用（フルカラー制限に転記）
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                ' カラー印刷使用不能、白黒印刷使用（白黒印刷のみ制限に転記）
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            ' どちらも使用不能（使用不能に転記）
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' カラー印刷使用（フルカラー制限に転記）
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                ' カラー印刷使用不能、白黒印刷使用（白黒印刷のみ制限に転記）
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            ' どちらも使用不能（使用不能に転記）
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend only on colour sending: enabled with colour
                        ' send gives All, and enabled without it gives BlackOnly, so these always
                        ' receive a value. For example, IsEnableFaxSend True with ColorSend.IsSend
                        ' False gives EnableFaxSend2 BlackOnly.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' スキャン送信のカラー送信使用（フルカラー制限に転記）
                                .EnableScan2 = "All"
                            Else
                                ' スキャン送信のカラー送信使用不能（白黒制限に転記）
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            ' どちらも使用不能（使用不能に転記）
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' カラー印刷使用（フルカラー制限に転記）
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                ' カラー印刷使用不能、白黒印刷使用（白黒印刷のみ制限に転記）
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            ' どちらも使用不能（使用不能に転記）
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' ファクス送信のカラー送信使用（フルカラー制限に転記）
                                .EnableFaxSend2 = "All"
                            Else
                                ' ファクス送信のカラー送信使用不能（白黒制限に転記）
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            ' どちらも使用不能（使用不能に転記）
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    '-------------------------------------------------------------
                    'PublicUserSetting - FunctionLimit - TotalPrint
                    '-------------------------------------------------------------
                    With .TotalPrint
                        ' Limits are copied as they are, and only the on/off and allow flags of
                        ' these blocks go through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    '-------------------------------------------------------------
                    'PublicUserSetting - FunctionLimit - BwPrint
                    '-------------------------------------------------------------
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    '-------------------------------------------------------------
                    'PublicUserSetting - FunctionLimit - ColorPrint
                    '-------------------------------------------------------------
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '-------------------------------------------------------------
                    'PublicUserSetting - FunctionLimit - ColorSend
                    '-------------------------------------------------------------
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With


            End With

            Return dest
    End Function

		''' <summary>
		''' Copies one V34 domain into a V53 domain object, creating it when dest is Nothing, and
		''' the ByRef dest then hands the new object to the caller. Entry is copied without
		''' conversion here, whereas the one-argument overload turns it into a Boolean.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
																			 ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
																			 As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			If dest Is Nothing Then
				dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest
		End Function

		''' <summary>
		''' Builds the first authentication-server entry, with Index 1, from the primary server
		''' settings. ServerName comes from the field matching the type: the domain, the NDS tree or
		''' the NTLM domain. A ServerType matching no case returns an entry with no field set by
		''' this method.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) _
		As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim cServerSetting As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

			With cServerSetting

				Select Case source.ServerType
					Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain
						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
						' EditFlag is a property passed ByRef, so VB copies its value in and
						' writes the possibly changed value back after SetEditFlag returns.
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

			Return cServerSetting
		End Function

		''' <summary>
		''' Turns one V34 domain into a server-list entry. Entry goes through ChengeBoolean, so an
		''' empty string gives False.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
		As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim cActiveDirectoryDomainInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()


			With cActiveDirectoryDomainInfo

        ' Index comes from the source domain rather than from the entry's position in the list.
        ' ServerName and the nested Active Directory info both hold the domain name.
        .Index = source.Index
        .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
        .ServerType = "ActiveDirectory"
        .ServerName = source.ActiveDirectoryDomain
        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        SetEditFlag(.EditFlag)
      End With

      Return cActiveDirectoryDomainInfo
    End Function

    ''' <summary>
    ''' Changes a Registered flag to Appended and leaves every other value as it is. It is applied
    ''' to each generated server entry, so an entry whose flag starts as Registered ends up
    ''' Appended.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

      Select Case enmEditFlag
        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
          enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
      End Select

    End Sub

  End Class
End Namespace
