' Converts V30 user-authentication settings into V40 form. ConvertItem walks each section in turn:
' common mode, auth mode with its server settings, track mode and the public-user setting. It
' copies string values directly and turns string flags into Booleans through
' CCommon.ChengeBoolean. The main reshaping is the V40 authentication-server list. The ConvertList
' overloads turn the single V30 server setting and each Active Directory domain into server
' entries. The list is then padded with empty numbered entries up to index 20. SetEditFlag turns
' the NotRegistered flag of each newly built entry into Modified.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Common


Namespace V30toV40.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' When dest is Nothing, a new setting is created and also returned through the ByRef argument.
    ''' The nested sections of dest (CommonMode, AuthMode, TrackMode, PublicUserSetting and their
    ''' children) are written without being created here, so they must already exist. Every source
    ''' section that is read must also be non-Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V30.Device.UserAuth.CAuthSetting, ByRef dest As V40.Device.UserAuth.CAuthSetting) As V40.Device.UserAuth.CAuthSetting

        Dim strAuthType As String
        ' The same counter is reused by all the loops below.
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New V40.Device.UserAuth.CAuthSetting()
        End If

        With dest
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                ' The auth type is kept aside because it alone decides below whether any server
                ' entries are built.
                strAuthType = source.AuthMode.AuthType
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
                    ' A new list replaces any earlier one. Every domain entry is copied, with no
                    ' cap, unlike the server list built below.
                    .ActiveDirectoryDomainInfoList = New V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    Dim objAuthenticationServerInfo As V40.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    ' Holds the next free server index. At 1, no slot is used yet.
                    Dim int As Integer

                    int = 1

                    .AuthenticationServerInfoList = New V40.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                    ' Only the auth type "Server" adds real entries. For any other type the list
                    ' gets only padding: 20 empty entries with indexes "1" through "20".
                    Select Case strAuthType
                        Case "Server"
                            Dim strServerType As String
                            strServerType = source.AuthMode.ServerSetting.ServerType
                            ' A server type other than the three listed adds no entry, so int
                            ' stays 1.
                            Select Case strServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the domain name.
                                    ' Nds and Ntlm use "1" instead.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The main server setting becomes entry "1", because
                                    ' ConvertList sets Index to "1" for these server types.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    int = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only domains 0 to 18 are added, so there are at most 20
                                        ' entries counting the main one. Each added entry keeps
                                        ' its V30 Index. For example, 25 domains add 19 entries
                                        ' and int ends at 21, so no padding follows. With 3
                                        ' domains, int ends at 5.
                                        If Not (19 <= i) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            int = int + 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    int = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    int = 2

                            End Select

                    End Select

                    ' Fills indexes int through 20 with blank entries. For example, Nds or Ntlm
                    ' leave int at 2, so indexes "2" through "20" are added, giving 20 entries in
                    ' all. For Active Directory, this assumes the domain entries took indexes 2
                    ' through int - 1.
                    If int <= 20 Then
                        For i = int To 20
                            objAuthenticationServerInfo = New V40.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            objAuthenticationServerInfo.Index = i.ToString
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If


                End With

            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Public-user fields, including Password, are copied as they are. Only the flag
            ' strings are converted.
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
                    ' Print
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    ' Scan
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                End With

                With .TotalPrint
                    ' Limit is copied as it is, and only LimitOn becomes a Boolean.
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
                    ' For color sending only the on/off flag is carried over.
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With

        ConvertItem = dest

    End Function

    ''' <summary>
    ''' Copies a domain entry into the V40 domain-info type without change. Entry stays a string
    ''' here, unlike the third overload, which turns it into a Boolean. When the second argument is
    ''' Nothing, a new object is created.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef objV40ActiveDirectoryDomainInfo As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If objV40ActiveDirectoryDomainInfo Is Nothing Then
            objV40ActiveDirectoryDomainInfo = New V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With objV40ActiveDirectoryDomainInfo
            .Index = objV30ActiveDirectoryDomainInfo.Index
            .Entry = objV30ActiveDirectoryDomainInfo.Entry
            .ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
        End With

        ConvertList = objV40ActiveDirectoryDomainInfo
    End Function
    ''' <summary>
    ''' Builds server entry "1" from the main V30 setting. ServerName comes from the AD domain, the
    ''' NDS tree or the NTLM domain, depending on the type. The type-specific info objects are
    ''' written without being created, so the V40 entry must provide them. An unlisted server type
    ''' returns an entry with only its default values.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ServerSetting As V30.Device.UserAuth.Parameter.CServerSetting) As V40.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objV40AuthenticationServerInfo As New V40.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With objV40AuthenticationServerInfo
            Select Case objV30ServerSetting.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"

                    .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                    With objV40AuthenticationServerInfo
                        ' Passing EditFlag ByRef works whether it is a field or a property,
                        ' because VB writes the changed value back after the call. A fresh entry
                        ' that starts as NotRegistered ends up Modified.
                        SetEditFlag(.EditFlag)
                    End With
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True

                    .ServerType = "Nds"
                    .ServerName = objV30ServerSetting.NdsTree

                    .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                    .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                    With objV40AuthenticationServerInfo
                        SetEditFlag(.EditFlag)
                    End With
                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = objV30ServerSetting.NtlmDomain

                    .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                    With objV40AuthenticationServerInfo
                        SetEditFlag(.EditFlag)
                    End With
            End Select
        End With

        ConvertList = objV40AuthenticationServerInfo
    End Function

    ''' <summary>
    ''' Turns one AD domain entry into a server entry. It keeps the V30 Index and converts Entry
    ''' with ChengeBoolean, so an empty Entry gives False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V40.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objV40AuthenticationServerInfo As New V40.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With objV40AuthenticationServerInfo
            .Index = objV30ActiveDirectoryDomainInfo.Index
            .IsEntryInfo = CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain

            .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            With objV40AuthenticationServerInfo
                SetEditFlag(.EditFlag)
            End With
        End With

        ConvertList = objV40AuthenticationServerInfo
    End Function

    ''' <summary>
    ''' Only NotRegistered becomes Modified; every other flag is left as it is.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As V40.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case V40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                enmEditFlag = V40.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub
End Class
End Namespace
