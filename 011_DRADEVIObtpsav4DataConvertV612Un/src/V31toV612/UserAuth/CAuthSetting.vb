' Converts a V31 user-authentication setting into the V612 model. ConvertItem walks the source
' section by section (common mode, auth mode with its server setting, track mode and public user)
' and writes into a dest that it creates when none is given. Along the way it turns text flags
' into Booleans with ChengeBoolean and edit flags with GetEditFlag. The three ConvertList
' overloads each build one entry for ConvertItem: a domain-list entry, or an authentication-server
' entry made from the server setting or from a single domain. ConvertItem adds twenty entries to a
' fresh server list, using placeholders for unused slots.
Option Strict Off
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV612.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V31toV612.UserAuth
''' <summary>
''' CAuthSetting‚ğ•ÏŠ·
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' CAuthSetting‚ğ•ÏŠ·
    ''' </summary>   
    ''' <param name="source">•ÏŠ·Œ³—p‚·‚éCAuthSettingƒIƒuƒWƒFƒNƒg</param>
    ''' <param name="dest">•ÏŠ·æ—p‚ª‚‚é3.0CAuthSettingƒIƒuƒWƒFƒNƒg</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting

        ' i is reused by both domain loops below; each For resets it, so no value carries between
        ' them.
        Dim i As Integer = 0

        '---V3.1.2— p‚ÌObjCollectionì¬
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting
        End If

        With dest

            '--EditFlag
            .EditFlag = GetEditFlag(source.EditFlag)

            '---CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            '---AuthMode
            Dim authtype As String
            With .AuthMode
                ' AuthType is kept in a local because inside the nested ServerSetting With below,
                ' a leading dot no longer refers to AuthMode.
                authtype = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                '---ServerSetting
                With .ServerSetting
                    '---FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        '---‚P’Ê‚è‚©‚ç‚Q’Ê‚è‚Ö•ÏŠ·
                        'EnableCopy2
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'EnableScan2
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'EnablePrintSend2
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'EnableFaxSend2
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        'EnablePrint2
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With

                    '---ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces whatever dest held, so converting into an existing dest
                    ' never appends to old entries. Each domain is copied through the two-argument
                    ' ConvertList with Nothing, giving a fresh object per item, and the source
                    ' list must be non-null.
                    .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                    Next i

                    '---ServerSetting > AuthenticationServerInfoList
                    Dim iIndex As Integer = 1 '---ÅÌ‚ÉİÅÌ‚ÉİÄ║“~0ˆÊ‚©0+1
                    .AuthenticationServerInfoList = New DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    If authtype = "Server" Then

                        ' Real entries are added only when AuthType is "Server". Any other
                        ' AuthType, or a ServerType outside the three cases, leaves iIndex at 1
                        ' and the list holds twenty placeholders.
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' The first entry comes from the server setting itself with Index
                                ' "1"; domain entries follow, capped at 19, so there are at most
                                ' 20 real entries. Example: 5 domains leave iIndex at 7, and
                                ' placeholders take 7 to 20; 25 domains add only the first 19,
                                ' leaving iIndex at 21 and no placeholders.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iIndex = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    '---Ú×‚ÌŒÂ”ßÀİÄ‚ª19ŒÂ‚©‚ç2-1‚©‚ç 20-2=18ˆÈ‰º‚Éİİ½Ä
                                    If i < 19 Then
                                        ' Domain entries keep the source's Index text rather than
                                        ' taking iIndex; iIndex only counts the slots used.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                        iIndex += 1
                                    End If
                                Next i
                            Case "Nds"
                                ' Nds and Ntlm add one entry each, so placeholders fill indices 2
                                ' to 20, giving 1 + 19 = 20 entries.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iIndex = 2
                            Case "Ntlm"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iIndex = 2
                        End Select

                    End If

                    '---ActiveDirectoryDomainInfoList‚©‚çݒ‚ª”ñ‚ÉİÄŠî–{îİĞÓİNone‚ÉùÀİÄä„İ(20ŒÂ–¢–ÆÀİÄ‚Ìê‡)
                    If (iIndex <= 20) Then
                        For i = iIndex To 20
                            Dim objInfo As New CAuthenticationServerInfo
                            objInfo.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(objInfo)
                        Next i
                    End If
                End With
            End With

            '---TrackMode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            '---PublicUserSetting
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

                '---FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    '---‚P’Ê‚è‚©‚ç‚Q’Ê‚è‚Ö•ÏŠ·(FunctionLimit‚ÅİßŒä)
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print send follows the same print-flag rule. Every test here reads the
                    ' source's own Boolean IsPrint and IsSend, so the dest BwPrint, ColorPrint and
                    ' ColorSend being filled further down has no effect on the result.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and fax send test only ColorSend, so an enabled function without colour
                    ' send becomes "BlackOnly" and these two are always assigned.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                        If (source.PublicUserSetting.ColorSend.IsSend) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the print flags rather than the send flags, and is left
                    ' unassigned in the same case as print.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                        If (source.PublicUserSetting.ColorSend.IsSend) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                '---TotalPrint
                With .TotalPrint
                    ' Limits are copied unchanged; only the on/off text is turned into a Boolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                '---BwPrint
                With .BwPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                '---ColorPrint
                With .ColorPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                '---ColorSend
                With .ColorSend
                    .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ServerInfo‚ğ•ÏŠ·
    ''' </summary>   
    ''' <param name="source">•ÏŠ·Œ³—p‚·‚éCServerInfoƒIƒuƒWƒFƒNƒg</param>
    ''' <param name="dest">•ÏŠ·æ—p‚ª‚‚é3.0CServerInfoƒIƒuƒWƒFƒNƒg</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                            As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Copies a domain-list entry field by field, with no conversion. Entry stays text here,
        ' unlike the server-list overload, which turns it into IsEntryInfo; dest is ByRef and is
        ' created when it is Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' “o˜^‚³‚ê‚Ä‚¢‚éFunctionŒÂ”‚ğİÀİÄŠî–{îİĞÓİComboInfo‚ÉˆÚ‚·
    ''' </summary>
    ''' <param name="source">•ÏŠ·Œ³</param>
    ''' <returns>CAuthenticationServerInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the first authentication-server entry from the server setting. ActiveDirectory
        ' and Ntlm mark it as registered, with Index "1" and the domain as ServerName. Nds sets
        ' only IsEntryInfo to False and the edit flag, leaving Index, ServerType and ServerName as
        ' the new object has them. An unknown ServerType returns the new object untouched.
        Dim retValue As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With retValue
            Select Case source.ServerType '---Server‚ÌŽí—Þ‚É‚æ‚Á‚Ä‚Ìˆ—İÀİÄİØİÄ
                Case Is = "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True '---í‚ÉŠÇ—“o˜^“I‚É‚È‚ë‚¤‚©
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' ActiveDirectoryInfo, and NtlmInfo below, are written without being created,
                    ' so a new CAuthenticationServerInfo must already hold them.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' SetEditFlag works on the new object's own flag, so it changes something only
                    ' if that flag starts as OnError.
                    SetEditFlag(.EditFlag)


                Case Is = "Nds"
                    .IsEntryInfo = False
                    SetEditFlag(.EditFlag)

                Case Is = "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True '---í‚ÉŠÇ—“o˜^“I‚É‚È‚ë‚¤‚©
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)

            End Select
        End With

        Return retValue
    End Function

    ''' <summary>
    ''' “o˜^‚³‚ê‚Ä‚¢‚éFunctionŒÂ”‚ğİÀİÄŠî–{îİĞÓİComboInfo‚ÉˆÚ‚·
    ''' </summary>
    ''' <param name="source">•ÏŠ·Œ³</param>
    ''' <returns>CAuthenticationServerInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds an additional server-list entry from one domain. The entry is always typed
        ' ActiveDirectory, takes the domain name as ServerName and keeps the source Index as text.
        Dim retValue As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With retValue
            .Index = source.Index
            ' Entry goes through ChengeBoolean, so empty text gives False.
            .IsEntryInfo = ChengeBoolean(source.Entry) '---Active‚Í”ñÇ—“o˜^‚Ì‚(×Ú°ÏÀ{î×°{ÃŞ×²İˆÅ–¾ÀİÄ)‚Í“o˜^‚³‚ê‚Ä‚¢‚é‚Å
            .ServerType = "ActiveDirectory" '---Active‚Í”ñÇ—“o˜^‚Ì‚Ìí—Þ‚Í'Active'ÀİÄ
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return retValue
    End Function

    ''' <summary>
    ''' Rewrites OnError to Appended in place through ByRef and leaves every other value unchanged.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)
        Select Case enmEditFlag
            Case EEditFlag.OnError
                enmEditFlag = EEditFlag.Appended
        End Select
    End Sub

End Class
    End Namespace
