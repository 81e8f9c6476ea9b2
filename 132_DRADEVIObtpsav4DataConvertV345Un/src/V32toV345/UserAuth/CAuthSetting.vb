' Converts V32 user-authentication settings into V345 form, filling either a caller-supplied
' destination or a new one in place. ConvertItem copies the common, authentication, tracking and
' public-user sections. String flags become Booleans through CCommon.ChengeBoolean and edit flags
' go through GetEditFlag. For its server section it rebuilds the domain list with the two-argument
' ConvertList and builds a table of authentication servers indexed up to 20. That table holds the
' primary server from the ServerSetting overload, up to 19 extra Active Directory domains from the
' single-argument domain overload, and blank padding entries. SetEditFlag is the private helper
' the two server-entry overloads run on each new entry's edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

Namespace V32toV345.UserAuth
Public Class CAuthSetting

#Region "ConvertItems"
    Public Shared Function ConvertItem(ByVal source As V3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As V4.DataObjectV345.Device.UserAuth.CAuthSetting _
                                       ) As V4.DataObjectV345.Device.UserAuth.CAuthSetting
        ' Reused as the loop counter for the domain copy, the extra-domain loop and the padding
        ' loop.
        Dim i As Integer = 0
        Dim strAuthType As String
        ' Index of the next free slot in the server table: 1 means nothing added yet, and it rises
        ' past 20 once the table is full.
        Dim intServerSettingSetted As Integer
        Dim objAuthenticationServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Because dest is ByRef, a newly created object also replaces the caller's Nothing
        ' variable.
        If (dest Is Nothing) Then
            dest = New V4.DataObjectV345.Device.UserAuth.CAuthSetting()
        End If
        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' The nested V345 sections (CommonMode, AuthMode, ServerSetting, FunctionLimit and so
            ' on) are written through without being created here, so the destination must already
            ' hold them. Any flag string that ChengeBoolean cannot parse throws and leaves dest
            ' partly filled.
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                ' Kept for the Select below, which builds real server entries only for the
                ' "Server" authentication type.
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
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
                    End With
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A new list replaces any existing one, so converting into a reused dest does
                    ' not stack old domains. The source list must be non-null because its Count is
                    ' read directly.
                    .ActiveDirectoryDomainInfoList = New V4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                    Next

                    ' Slot 1 is still free, so padding starts at 1 unless a primary server is
                    ' added.
                    intServerSettingSetted = 1
                    .AuthenticationServerInfoList = New V4.DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' The string matches are case-sensitive. Any other authentication type, or any
                    ' server type other than the three handled, leaves the table to be filled only
                    ' with blanks.
                    Select Case strAuthType
                        Case "Server"
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, the default server is named by the
                                    ' default domain, while the Nds and Ntlm branches use "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry built from ServerSetting takes slot 1, so
                                    ' the counter moves to 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerSettingSetted = 2
                                    ' Extra domains keep their own source Index rather than the
                                    ' slot number. With 3 domains the counter ends at 5 and blanks
                                    ' fill 5 to 20. With 25 domains only the first 19 are added
                                    ' and the counter ends at 21.
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        '3.5の最大登録数(19)を超えてしまう場合
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            intServerSettingSetted += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' "1" is the Index that the ServerSetting overload of
                                    ' ConvertList gives the primary entry it creates.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerSettingSetted = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerSettingSetted = 2
                            End Select
                    End Select

                    '空情報追加
                    If (intServerSettingSetted <= 20) Then
                        For i = intServerSettingSetted To 20
                            objAuthenticationServerInfo = New V4.DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objAuthenticationServerInfo.Index = i.ToString
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If

                End With

            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Public-user limits are copied as their source values, while each on/off switch is
            ' parsed from its string form.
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
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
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
        Return dest
    End Function

    ''' <summary>
    ''' Copies one V32 domain entry into the ByRef target, creating it when Nothing. Entry stays a
    ''' string here, whereas the server-table overload parses it into a Boolean.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV32ActiveDirectoryDomainInfo As V3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef objV34ActiveDirectoryDomainInfo As V4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As V4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If (objV34ActiveDirectoryDomainInfo Is Nothing) Then
            objV34ActiveDirectoryDomainInfo = New V4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With objV34ActiveDirectoryDomainInfo
            .Index = objV32ActiveDirectoryDomainInfo.Index
            .Entry = objV32ActiveDirectoryDomainInfo.Entry
            .ActiveDirectoryDomain = objV32ActiveDirectoryDomainInfo.ActiveDirectoryDomain
        End With

        Return objV34ActiveDirectoryDomainInfo
    End Function

    ''' <summary>
    ''' Builds the primary server entry from the server setting's type. It always uses Index "1" and
    ''' IsEntryInfo True, and fills only the sub-object for that type (ActiveDirectoryInfo, NdsInfo
    ''' or NtlmInfo), which must already exist on the new entry. An unknown type returns the entry
    ''' with none of these fields set.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ServerSetting As V3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As V4.DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim objAuthenticationServerInfo As New V4.DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim enmEditFlag As V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag

        With objAuthenticationServerInfo
            Select Case objV30ServerSetting.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                    ' The flag goes through a local and is written back. This has the same effect
                    ' as passing the property ByRef directly, as the domain overload does, which
                    ' VB handles by copy-in and copy-out.
                    enmEditFlag = .EditFlag
                    SetEditFlag(enmEditFlag)
                    .EditFlag = enmEditFlag
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = objV30ServerSetting.NdsTree
                    .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                    .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                    enmEditFlag = .EditFlag
                    SetEditFlag(enmEditFlag)
                    .EditFlag = enmEditFlag
                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = objV30ServerSetting.NtlmDomain
                    .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                    enmEditFlag = .EditFlag
                    SetEditFlag(enmEditFlag)
                    .EditFlag = enmEditFlag
            End Select
        End With

        Return objAuthenticationServerInfo
    End Function

    ''' <summary>
    ''' Builds an extra Active Directory entry for the server table from one V32 domain entry. It
    ''' keeps the source Index and parses the string Entry flag, so an empty Entry yields False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As V3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objAuthenticationServerInfo As New V4.DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objAuthenticationServerInfo
            .Index = objV30ActiveDirectoryDomainInfo.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return objAuthenticationServerInfo
    End Function
#End Region
    ''' <summary>
    ''' As written, no case assigns a value different from the one passed in, so each entry keeps
    ''' the edit flag its new object started with.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case EEditFlag.Modified
                Exit Sub
            Case EEditFlag.Modified
                enmEditFlag = EEditFlag.Modified
            Case EEditFlag.Registered
                Exit Sub
        End Select
    End Sub


End Class
End Namespace
