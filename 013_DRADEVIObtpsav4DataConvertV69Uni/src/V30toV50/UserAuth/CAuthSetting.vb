' Converts a V30 user-authentication settings object into its V50 counterpart, writing into the
' destination the caller passes in or into a new one. ConvertItem works through the source section
' by section: common mode, then auth mode with its server settings and function limits, then track
' mode, then the public user settings. It turns most flag values into booleans through
' CCommon.ChengeBoolean. In the server section it calls the ConvertList overloads to build the
' Active Directory domain list and an authentication-server list that always ends up with 20
' entries, padding unused slots with blank entries. Each server entry built here passes its edit
' flag through SetEditFlag.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V30toV50.UserAuth

''' <summary>
''' Holds only Shared members and keeps no state between calls, so each conversion depends only on
''' its arguments.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' Returns the same object that dest refers to on exit. Nested parts reached through dest
    ''' (CommonMode, AuthMode, TrackMode, PublicUserSetting and their children) are written into
    ''' rather than replaced, so they must already exist on that object or the assignments throw.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) As DataObjectV50.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        Dim AuthType As String
        Dim index As Integer
        Dim authInfo As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim AuthenticationSetting As DataObjectV50.Device.UserAuth.CAuthSetting
        Dim commonMode As DataObjectV50.Device.UserAuth.Parameter.CCommonMode
        Dim authMode As DataObjectV50.Device.UserAuth.Parameter.CAuthMode
        Dim serverSetting As DataObjectV50.Device.UserAuth.Parameter.CServerSetting
        Dim functionLimit As DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit
        Dim listCount As Integer
        Dim activeDirectoryDomain As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim serverType As String
        Dim tempAuthenticationServerInfoListCount As Integer
        Dim trackMode As DataObjectV50.Device.UserAuth.Parameter.CTrackMode
        Dim publicUserSetting As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
        Dim functionLimit2 As DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit
        Dim totalPrint As DataObjectV50.Device.UserAuth.Parameter.CTotalPrint
        Dim bwPrint As DataObjectV50.Device.UserAuth.Parameter.CBwPrint
        Dim colorPrint As DataObjectV50.Device.UserAuth.Parameter.CColorPrint
        Dim colorSend As DataObjectV50.Device.UserAuth.Parameter.CUserColorSend

        ' dest is ByRef, so when the caller passes Nothing its variable receives the newly created
        ' object as well as the return value.
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.CAuthSetting()

        AuthenticationSetting = dest
        With AuthenticationSetting
            ' The edit flag is mapped by Common.CCommon.GetEditFlag rather than copied, since the
            ' V30 and V50 values are of different types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            commonMode = .CommonMode
            With commonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            commonMode = Nothing

            authMode = .AuthMode
            ' Captured here because it later decides whether the server list gets real entries or
            ' only blank ones.
            AuthType = source.AuthMode.AuthType
            With authMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                serverSetting = .ServerSetting
                functionLimit = serverSetting.FunctionLimit
                With functionLimit
                    .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                    ' The "2" string fields come from the source's Is* boolean properties rather
                    ' than the values converted above. True gives "All" and anything else gives
                    ' "Off"; the server-level limits never produce "BlackOnly", unlike the public
                    ' user limits further down.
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
                functionLimit = Nothing

                With serverSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A new list replaces any list already on a reused dest, so old entries are
                    ' dropped rather than merged. A source list of zero entries makes listCount
                    ' -1, and the loop does not run.
                    .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    listCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    For i = 0 To listCount
                        ' Reset on each pass so the ByRef ConvertList overload creates a fresh
                        ' object. Otherwise it would overwrite the previous entry and add the same
                        ' object to the list again.
                        activeDirectoryDomain = Nothing
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), activeDirectoryDomain))
                    Next

                    ' index is the next slot number still to be filled; the padding loop below
                    ' starts from it.
                    index = 1

                    ' The list is rebuilt from scratch and filled to exactly 20 entries in every
                    ' path: real entries first, then blank ones.
                    .AuthenticationServerInfoList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Only the "Server" auth type gets real server entries. For any other type, or
                    ' an unmatched server type, index stays 1 and all 20 slots become blank
                    ' entries numbered "1" to "20".
                    If AuthType = "Server" Then
                        serverType = source.AuthMode.ServerSetting.ServerType

                        If serverType = "ActiveDirectory" Then
                            ' For Active Directory the default server is the default domain
                            ' string. The Nds and Ntlm branches instead set "1", the Index that
                            ' ConvertList gives the primary entry.
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            ' Slot 1 is always the primary entry built from the server settings
                            ' themselves; the domain list entries follow it.
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                            index = 2
                            tempAuthenticationServerInfoListCount = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            For i = 0 To tempAuthenticationServerInfoListCount
                                ' Takes at most 19 domain entries, so together with the primary
                                ' entry the list never passes 20. For example, 3 domains give
                                ' slots 1 to 4, index 5, and 16 blank slots (5 to 20). With 25
                                ' domains, the first 19 are taken, index reaches 21, and no
                                ' padding is added.
                                If i < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                    index = index + 1
                                End If
                            Next

                        ElseIf serverType = "Nds" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            ' Nds and Ntlm add only the single primary entry, so padding starts at
                            ' slot 2 and fills 19 blank entries.
                            index = 2

                        ElseIf serverType = "Ntlm" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            index = 2
                        End If
                    End If

                    ' Skipped when index is 21, which happens only when 19 domain entries were
                    ' added after the primary one.
                    If index <= 20 Then
                        For i = index To 20
                            authInfo = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            ' Blank entries carry only their slot number as a string; every other
                            ' field keeps the default of a new CAuthenticationServerInfo.
                            authInfo.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(authInfo)
                        Next
                    End If
                End With
                serverSetting = Nothing
            End With
            authMode = Nothing

            trackMode = .TrackMode
            With trackMode
                .TrackType = source.TrackMode.TrackType
            End With
            trackMode = Nothing

            publicUserSetting = .PublicUserSetting
            With publicUserSetting
                ' Public user values, including Password, are copied exactly as they appear in the
                ' source, with no conversion.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                functionLimit2 = .FunctionLimit
                With functionLimit2
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' For public users, print permission combines the enable flag with the colour
                    ' settings. Enabled with ColorPrint.IsPrint gives "All"; otherwise
                    ' BwPrint.IsPrint gives "BlackOnly". If neither is set, EnablePrint2 is not
                    ' assigned and keeps whatever value dest already held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then '印刷
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send follows the same colour rule as print, including leaving the
                    ' field unassigned when neither colour nor black-and-white printing is
                    ' allowed.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan depends on ColorSend.IsSend instead of the print settings. When enabled
                    ' it is always assigned: "All" with colour send, otherwise "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then 'スキャン
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy uses the print colour settings, not ColorSend, so a user with colour
                    ' printing gets "All" for copy even without colour send.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then 'コピー
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the scan rule and also takes its colour level from
                    ' ColorSend.IsSend.
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then 'FAX送信
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
                functionLimit2 = Nothing

                totalPrint = .TotalPrint
                With totalPrint
                    ' The limit value is copied as is; only the on/off flag is converted.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                totalPrint = Nothing

                bwPrint = .BwPrint
                With bwPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                bwPrint = Nothing

                colorPrint = .ColorPrint
                With colorPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                colorPrint = Nothing

                colorSend = .ColorSend
                With colorSend
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
                colorSend = Nothing
            End With
            publicUserSetting = Nothing
        End With
        AuthenticationSetting = Nothing

        Return dest
    End Function

    ''' <summary>
    ''' The ByRef overload copies Index, Entry and the domain name into a V50 domain info. It reuses
    ''' dest when one is supplied, which is why the caller resets dest to Nothing before each call.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Entry is copied without boolean conversion here, unlike the overload that builds server
        ' entries from the same source type.
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds the primary server entry for slot "1" from the server settings. The source's
    ''' ServerType selects which name becomes ServerName: the AD domain, the NDS tree or the NTLM
    ''' domain. For any other ServerType the returned entry keeps only the defaults of a new
    ''' CAuthenticationServerInfo.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) _
        As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim authinfo As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With authinfo

            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' The same domain string fills both ServerName and the nested Active Directory
                    ' info.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' Passed ByRef, so SetEditFlag can rewrite the new entry's flag in place.
                    SetEditFlag(.EditFlag)

                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    ' NDS needs both tree and context; only the tree is used as the display server
                    ' name.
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
        Return authinfo
    End Function

    ''' <summary>
    ''' Turns one Active Directory domain entry into a server-list entry of type "ActiveDirectory".
    ''' It keeps the source's Index, so slot numbers of these entries come from the source rather
    ''' than from their position in the list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim authinfo As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With authinfo
            .Index = source.Index
            ' Unlike the domain-info overload, Entry is converted to a boolean here because the
            ' target field is IsEntryInfo.
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)

        End With
        Return authinfo

    End Function

    ''' <summary>
    ''' Changes a Deleted edit flag to Modified in place through ByRef; every other value is left as
    ''' it is. Each server entry built in this class passes through it.
    ''' </summary>
    Private Overloads Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub

End Class
End Namespace
