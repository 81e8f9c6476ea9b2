' Converts version 3.1 user-authentication settings into version 3.45 objects. ConvertItem walks
' the source tree section by section: it copies strings directly, turns string flags into Booleans
' through CCommon.ChengeBoolean, and calls the ConvertList overloads for list entries. Besides
' copying the domain list, it builds a 20-entry authentication server list: a primary entry made
' from the server setting, then Active Directory domain entries, then blank numbered entries.
' SetEditFlag runs on each primary and domain server entry, so one that starts as Registered
' becomes Appended.
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V31toV345.Common

Namespace V31toV345.UserAuth

    ''' <summary>
    ''' Conversion of object form version 3.1 to version 3.45(Object -> Object)
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Conversion of object form version 3.1 to version 3.45(Object -> Object)
        ''' </summary>
        Public Shared Function ConvertItem(source As v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV345.Device.UserAuth.CAuthSetting) As DataObjectV345.Device.UserAuth.CAuthSetting

            ' ループ用カウンタ
            Dim iLoopCnt As Integer = 0
            ' iNum is the Index the next server entry would take; the padding loop starts from it.
            Dim iNum As Integer


            ' dest is ByRef, so a new object created here also replaces the caller's Nothing; an
            ' existing dest is overwritten field by field and returned. source and each of its
            ' nested sections must not be Nothing.
            If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.CAuthSetting()

            With dest

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' The nested sections of dest are written in place rather than created here, so
                ' they must already exist on the target object.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' strAuthtype keeps the source AuthType for the server-list decision below.
                Dim strAuthtype As String
                With .AuthMode
                    strAuthtype = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                        ' The domain list is rebuilt, replacing any list dest already held. Every
                        ' source entry is copied in order through the first ConvertList overload,
                        ' and an empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For iLoopCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoopCnt), Nothing))

                        Next


                        ' iNum starts at 1, so when no primary entry is added, padding fills Index
                        ' 1 through 20.
                        iNum = 1

                        ' The list always ends with exactly 20 entries. For example, AuthType
                        ' "Server" with ServerType "ActiveDirectory" and 3 domains gives the
                        ' primary entry, then 3 domain entries (iNum ends at 5), then blanks with
                        ' Index 5 to 20.
                        .AuthenticationServerInfoList = New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only AuthType "Server" adds real entries. Any other AuthType, or a
                        ' ServerType outside the three cases, leaves DefaultServer untouched and
                        ' fills the list with 20 blank entries.
                        If strAuthtype = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The primary entry takes slot 1, so at most 19 domain entries
                                    ' fit after it.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iNum = 2

                                    For iLoopCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        ' Indices 0 to 18 pass, and iNum counts each added entry.
                                        ' With 25 source domains, entries 0 to 18 are added, iNum
                                        ' reaches 21, and no padding follows.
                                        If iLoopCnt < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoopCnt)))
                                            iNum = iNum + 1
                                        End If

                                    Next


                                ' Nds and Ntlm have a single server, so DefaultServer points at
                                ' slot "1", and the primary entry is followed only by blank
                                ' entries from Index 2.
                                Case "Nds"
                                    ' DefaultServer処理 対応 2011/02/22
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iNum = 2


                                Case "Ntlm"
                                    ' DefaultServer処理 対応 2011/02/22
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iNum = 2

                            End Select

                        End If

                        ' Padding entries carry only an Index, numbered from iNum. The loop adds
                        ' 21 - iNum entries, none when iNum is 21.
                        If iNum <= 20 Then
                            For iLoopCnt = iNum To 20

                                ' Each slot gets its own new object, so no two list items share an
                                ' instance.
                                Dim objV40ServerInfo As New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objV40ServerInfo.Index = iLoopCnt.ToString
                                .AuthenticationServerInfoList.Add(objV40ServerInfo)

                            Next
                        End If

                    End With

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' PublicUserSetting strings, including Password and the limit values, are copied
                ' as they are; only the on/off flags go through ChengeBoolean.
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

                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With

                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            Return dest


        End Function

        ''' <summary>
        ''' Conversion of object form version 3.1 to version 3.45(Object -> Object)
        ''' </summary>
        Public Shared Function ConvertList(objV31ActiveDirectoryDomainInfo As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV34ActiveDirectoryDomainInfo As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Values are copied unchanged. Entry keeps its source form here, whereas the
            ' server-list overload passes it through ChengeBoolean.
            If objV34ActiveDirectoryDomainInfo Is Nothing Then objV34ActiveDirectoryDomainInfo = New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The target is filled in place and also returned. ConvertItem passes Nothing and uses
            ' the return value.
            With objV34ActiveDirectoryDomainInfo
                .Index = objV31ActiveDirectoryDomainInfo.Index
                .Entry = objV31ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV31ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV34ActiveDirectoryDomainInfo

        End Function


        ''' <summary>
        ''' Builds the primary server entry from the whole server setting. Index is always "1" and
        ''' IsEntryInfo is True, while ServerName comes from the domain, the NDS tree or the NTLM
        ''' domain, depending on ServerType. Any other ServerType returns a new entry with nothing
        ''' set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ServerSetting As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim V40AuthenticationServerInfo As New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With V40AuthenticationServerInfo

                Select Case objV30ServerSetting.ServerType

                    Case "ActiveDirectory"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"

                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        ' ActiveDirectoryInfo.EditFlag = 0 なので設定する必要はない
                        SetEditFlag(.EditFlag)

                    Case "Nds"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree

                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                        ' NdsInfo.EditFlag = 0 なので設定する必要はない
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain

                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                        ' NtlmInfo.EditFlag = 0 なので設定する必要はない
                        SetEditFlag(.EditFlag)

                End Select

            End With

            Return V40AuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Turns one Active Directory domain entry into a server entry. It keeps the source Index
        ''' and uses the domain name for both ServerName and ActiveDirectoryInfo.
        ''' </summary>
        Public Shared Function ConvertList(objV30ActiveDirectoryDomainInfo As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim V40AuthenticationServerInfo As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With V40AuthenticationServerInfo

                .Index = objV30ActiveDirectoryDomainInfo.Index
                ' ChengeBoolean reads an empty Entry as False.
                .IsEntryInfo = CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"

                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                ' EditFlag is a property passed ByRef, so VB copies it in and writes the result
                ' back after SetEditFlag returns.
                SetEditFlag(.EditFlag)

            End With

            Return V40AuthenticationServerInfo

        End Function


        ''' <summary>
        ''' Only Registered is changed, to Appended; every other state is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Else
                    ' 何もしない
            End Select

        End Sub
    End Class
End Namespace
