' Converts V32 user-authentication settings into the V63 model. ConvertItem walks the source
' section by section: common mode, authentication mode with its server and function limits, track
' mode, and the public user. It writes into a destination that it creates when none is passed. The
' ConvertList overloads turn a V32 domain entry or server setting into V63 list items. SetEditFlag
' rewrites a Deleted flag as Registered on each server entry they build. String flags go through
' CCommon.ChengeBoolean, and the server list is padded with placeholder entries numbered up to 20.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V32toV63.Common.CCommon

Namespace V32toV63.UserAuth
    ''' <summary>
    ''' UserAuthexNFpHfBXÏ·
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' SNB
        ''' </summary>
        ''' <param name="source">ÏÎ</param>
        ''' <param name="dest">ÏæR</param>
        ''' <returns>ÏæR</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting) _
                         As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting

            ' A single counter shared by all three For loops in ConvertItem, each of which resets
            ' it.
            Dim intCnt As Integer = 0
            ' Passing Nothing, as DataDatatoV63 does, gets a new setting. Passing an existing
            ' object updates it in place and returns the same instance.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting
            End If
            ' Kept so the server-list step can decide later whether to build the primary server
            ' entry. Only the exact text "Server" does so.
            Dim AuthType As String

            ' Everything below writes into dest, so a ByRef caller sees every change even if it
            ' ignores the return value.
            With dest

                ' Set EditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' No.1 ===== Setting the parameter of UserAuth Common-Mode
                With .CommonMode
                    ' The source flags here are strings, so they go through ChengeBoolean, where
                    ' empty text reads as False. LimitAction is copied unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' No.2 ===== Setting the parameter of UserAuth AuthMode Function
                With .AuthMode
                    ' No.2-1) Set AuthType
                    AuthType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    ' IsListOn is parsed from text, while the assigned user is copied as it
                    ' stands.
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    ' No.2-2-1) Set AuthMode / ADUser (Being used Public User)
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)

                    ' No.2-2-2) Set AuthMode / ADAdmin (Being used as Administrator)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)
                    ' No.2-3-5) Set AuthMode / ADServer Setting
                    With .ServerSetting
                        ' Function Limit
                        With .FunctionLimit
                            ' The V32 function limits are read twice. The string fields feed the
                            ' V63 IsEnable flags here, and the source Boolean IsEnable properties
                            ' feed the text EnableXxx2 fields below.
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' ScanTo USB
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' EnableCopy2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Server-based limits have only two levels: a true source flag
                                ' gives "All" and a false one gives "Off". Unlike the public user
                                ' below, there is no "BlackOnly" case here.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            ' EnableScan2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            ' EnablePrintSend2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            ' EnableFaxSend2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            ' EnablePrint2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        ' The server identity fields are copied unchanged. The type text decides
                        ' later which primary server entry is built.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' CActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every source domain is copied into the V63 domain list with no cap,
                        ' while the server list below takes at most 19 of them. The two-argument
                        ' call binds to the ByRef overload, which returns a domain-info object.
                        For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt), Nothing))
                        Next
                        ' ä¡
                        Dim intCount As Integer = 1
                        ' 19ÂÜå»é«ƒäƒåƒŸåœÎ¾åŸÎ
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' ¡æÒûæ¯æRô¯SÛឯ¡æÒGJÙ
                        If AuthType = "Server" Then
                            ' Only "ActiveDirectory", "Nds" and "Ntlm" build a primary entry. Any
                            ' other type, or an AuthType other than "Server", leaves intCount at
                            ' 1, so the filler adds 20 placeholders with indices 1 to 20.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                '¡ÙÇ³ActiveDirectory¡æR𡯓èú¡æÒËîêäƒåƒŸåœÎ¾åûû
                                Case "ActiveDirectory"
                                    '¡ÅÒÑî¥åœÎ¾åûû
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    '¡Ç¡ÅÒÑî¥åœÎ¾åûû
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    '  ¡æÒäò
                                    intCount = 2
                                    '  Ñï·ÜŸéÍïô¡æÒäò¡Ç19ÂāäƒåƒŸåœÎ¾ú
                                    For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Entry 1 is the primary server, so at most 19 domains
                                        ' follow it, for 20 used entries at most. Example: with 25
                                        ' domains, only the first 19 are added and intCount ends
                                        ' at 21.
                                        If intCnt < 19 Then
                                            ' The one-argument overload is chosen here. It builds
                                            ' a server entry whose Index comes from the domain's
                                            ' own Index, not from intCount.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt)))
                                            '  ¡æÒäò
                                            intCount += 1
                                        End If
                                    Next
                                ' Nds has a single server, so the default points at "1", the Index
                                ' that the primary entry receives.
                                Case "Nds"
                                    '¡ÅÒÑî¥åœÎ¾åûû
                                    .DefaultServer = "1"
                                    '¡Ç¡ÅÒÑî¥åœÎ¾åûû
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    '¡æÒäò¡æÒäò
                                    intCount = 2
                                ' Ntlm works like Nds: one primary entry, default "1", and
                                ' placeholders from index 2.
                                Case "Ntlm"
                                    '¡ÅÒÑî¥åœÎ¾åûû
                                    .DefaultServer = "1"
                                    '¡Ç¡ÅÒÑî¥åœÎ¾åûû
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    '¡æÒäò¡æÒäò
                                    intCount = 2
                            End Select
                        End If
                        ' åœÎ¾å¡æÒûäò
                        If intCount <= 20 Then
                            ' intCountÇ19ÉÝüå
                            For intCnt = intCount To 20
                                ' Placeholder slots carry only their Index and keep every other
                                ' field at its default. Example: Nds sets intCount to 2, so
                                ' indices 2 to 20 are added, 19 slots, for 20 in all.
                                ' ActiveDirectory with 3 domains gives intCount 5, so slots 5 to
                                ' 20 are added. Filler runs only while intCount is 20 or below, so at
                                ' 21 none is added.
                                Dim info As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Placeholder indices are the loop value as text, so they continue
                                ' from the count of entries already added.
                                info.Index = intCnt.ToString
                                .AuthenticationServerInfoList.Add(info)
                            Next
                        End If
                    End With
                End With

                ' No.3 ===== Setting the parameter of UserAuth TrackMode Function
                With .TrackMode
                    ' Only the track type carries over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                ' No.4 ===== Setting the parameter of PublicUserSetting
                With .PublicUserSetting
                    ' The public user's identity and track fields, including the password and its
                    ' overwrite flag, are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ' =====¼® 4-1: Set the parameter of UserFunctions
                    With .FunctionLimit
                        ' This uses the same split as the server limits. The string flags feed the
                        ' IsEnable values, and the Boolean flags together with the print and send
                        ' settings feed the EnableXxx2 levels.
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' ScanTo USB
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' EnablePrint2
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            ' If colour printing is allowed the level is "All"; otherwise, if
                            ' black-and-white printing is allowed, it is "BlackOnly". These tests
                            ' read the source's Boolean IsPrint, not the destination fields copied
                            ' further down. If neither is set, EnablePrint2 is not assigned and
                            ' keeps the destination's earlier value.
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' EnablePrintSend2
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            ' Print-send follows the same order as printing: colour first, then
                            ' black-and-white.
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' EnableScan2
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            ' Scan uses the colour-send permission. While scanning is enabled, a
                            ' missing colour permission drops the level to "BlackOnly", never to
                            ' "Off".
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' EnableCopy2
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            ' Copy takes its level from the print permissions, not from a send
                            ' setting.
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'EnableFaxSend2
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            ' Fax send works like scan: colour send gives "All", otherwise
                            ' "BlackOnly".
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    ' =====¼® 4-2: Set the parameter of TotalPrint
                    With .TotalPrint
                        ' The limits are copied as they stand; only the on flags are parsed from
                        ' text.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' =====¼® 4-3: Set the parameter of BlackWhitePrint Function
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' =====¼® 4-4: Set the parameter of ColorPrint Function
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' =====¼® 4-5: Set the parameter of ColorSend
                    With .ColorSend
                        ' Colour send keeps only the Send flag, parsed from text, so empty text
                        ' reads as False.
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With
            End With

            ' The object returned is the same one assigned to the ByRef dest, so a caller may use
            ' either.
            Return dest

        End Function

        ''' <summary>
        ''' ¡åœÎ¾åûû®TÛ´SNB
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                         As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' No.²-3-5-6) ÜþÍãæÊæRî 43Âá¡åœÎ¾å44ÂáåãÇ¼

            If dest Is Nothing Then
                ' A new domain-info item is made only when the caller passes Nothing; otherwise
                ' the given item is overwritten.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            ' Index and Entry stay as text here. Only the server-entry overload below parses Entry
            ' into a Boolean.
            With dest
                ' ä¡
                .Index = source.Index
                ' ¤ÆæÒäò
                .Entry = source.Entry

                ' û¡åûû
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' ¡åœÎ¾åûû®TÛ´SNB
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
                         As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

                ' Any server type other than the three below returns an entry with its constructor
                ' defaults, without Index "1" and without the SetEditFlag step.
                Dim destAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

                With destAuthenticationServerInfo

                    ' All Server Informationæ¯æ¤¸æÒGJ¡Ç¡æÒäò
                    Select Case source.ServerType
                        ' ¡ÙÇ³ActiveDirectory¡æR𡯓è
                        Case "ActiveDirectory"

                            ' The primary server always takes Index "1". ConvertItem places it
                            ' first and fills the later slots after it, up to 20.
                            .Index = "1"
                            .IsEntryInfo = True

                            ' ¡Ù¡Ù¡Ù¡Ù Setting Server Name ‰³ŠÅ¡Ù¡Ù¡Ù¡Ù
                            ' ¡Ù Setting  û¡åûû Ädirectory
                            .ServerName = source.ActiveDirectoryDomain

                            ' ¡Ù¡Ù ¡Ç¡Ù Setting Server Type onÓœûåœ²ÉýÎÛ´
                            .ServerType = "ActiveDirectory"

                            '############# Active Directoryæ¯´°Ç³¡¡åœÎ¾å¡ ##################
                            ' Setting Active directory Server user name
                            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                            ' Setting "EditFlag" 4ÇD1Ó
                            SetEditFlag(.EditFlag)

                        ' NDS uses the tree as the server name and keeps both tree and context in
                        ' NdsInfo.
                        Case "Nds"

                            .Index = "1"
                            .IsEntryInfo = True
                            ' =================
                            ' Setting Server Type onÓœFast Password
                            .ServerType = "Nds"
                            ' Server Name Fast PasswordÜþÍãNds Tree
                            .ServerName = source.NdsTree
                            '############# Fast Passwordæ¯´°Ç³ÜþÍã ##################
                            ' Setting Tree
                            .NdsInfo.NdsTree = source.NdsTree
                            ' Setting context
                            .NdsInfo.NdsContext = source.NdsContext

                            ' Setting "EditFlag" 4ÇD1Ó
                            SetEditFlag(.EditFlag)

                        ' NTLM uses its domain as both the server name and the NtlmInfo domain.
                        Case "Ntlm"

                            .Index = "1"
                            .IsEntryInfo = True
                            ' =================
                            ' Setting Server Type onÓœNTLM Network
                            .ServerType = "Ntlm"
                            ' Server Name NTLM Network Ü³üÉ
                            .ServerName = source.NtlmDomain
                            '############# NTLM Networkæ¯´°Ç³Ü³üÉ¡ ##################
                            ' Setting NtDomain
                            .NtlmInfo.NtlmDomain = source.NtlmDomain

                            ' Setting "EditFlag" 4ÇD1Ó
                            SetEditFlag(.EditFlag)
                    End Select
                End With
            Return destAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' ¡åœÎ¾åûû®TÛ´SNB
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                         As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' This entry is built from a secondary domain. Unlike the primary entry, IsEntryInfo
            ' follows the source Entry text, so an empty Entry gives False.
            Dim destAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' No.²-3-5-6) ÜþÍãæÊæRî 43Âá¡åœÎ¾å44ÂáåãÇ¼
            With destAuthenticationServerInfo
                ' ¡Ù ÀÍ¸üÙÉ Index  åœÎ¾å¡æÒäò þåû¡æÒäò
                .Index = source.Index
                ' ¡Ù Setting  Entry Äöãè¡æ¯æ¤¸ÛÉ0ÄüÓ"1"¡æR𡯓è¤§ÛÉ ¤ÆæÒäò
                .IsEntryInfo = ChengeBoolean(source.Entry)
                ' ¡Ù Setting Server Type ÜþÍãÛ½AD û¡åûû
                .ServerType = "ActiveDirectory"
                ' ¡Ù Setting  û¡åûû Ädirectory
                .ServerName = source.ActiveDirectoryDomain

                ' ############# Active Directoryæ¯´°Ç³¡¡åœÎ¾å¡ ##################
                ' ¡Ù Setting Active directory Server user name
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' Setting "EditFlag" 4ÇD1Ó
                SetEditFlag(.EditFlag)
            End With

            Return destAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' SetEditFlag
        ''' </summary>
        ''' <param name="enmEditFlag">ÅÒà±æ¯æRôÜþÍã©æÒäæ¯æÒûæõæ³æ</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag)

            ' Only Deleted changes, and it becomes Registered; every other flag, including the
            ' constructor default, stays as it was. Example: a new entry whose flag is Deleted
            ' leaves with Registered.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' If EditFlag is "Remove" then, set EditFlag to "PlaceHolder"
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Sub

    End Class
End Namespace
