' Converts the V322 user authentication setting into the V345 one. ConvertItem walks the source
' section by section, copying text values unchanged and passing text flags through
' CCommon.ChengeBoolean to get Booleans. Its main reshaping is the server list: the single V322
' server setting and its extra Active Directory domains become a list of authentication server
' entries that is always 20 long, filled up with blank numbered entries. The ConvertList overloads
' build the domain records and the server entries that ConvertItem adds.
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V322toV345.Common
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataObjectV345 = DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V322toV345.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' When dest is Nothing, a new setting is created and assigned back through the ByRef
    ''' parameter. Source and every nested section it reads, including the domain list, are used
    ''' without checks. The With blocks write into dest's nested objects without creating them, so
    ''' all of these must be non-null.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                 ByRef dest As DataObjectV345.Device.UserAuth.CAuthSetting) _
                                 As DataObjectV345.Device.UserAuth.CAuthSetting
        ' serverCount ends up as the first index to pad from; Count is the loop counter shared by
        ' the domain loops and the padding loop.
        Dim serverCount As Integer = 0
        Dim Count As Integer = 0
        If dest Is Nothing Then
            dest = New DataObjectV345.Device.UserAuth.CAuthSetting
        End If

        Dim type As String
        With dest

            ' The flag is mapped by name through GetEditFlag rather than cast.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            'AuthMode
            With .AuthMode
                ' The auth type is kept in type for the "Server" test further down.
                type = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType

                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'ServerSetting
                With .ServerSetting
                    'FunctionLimit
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
                    ' A new list replaces any domains already in a passed-in dest. Each source
                    ' domain becomes a fresh record because Nothing is passed as dest, and an
                    ' empty source list adds none since the loop runs 0 To -1.
                    .ActiveDirectoryDomainInfoList = New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For Count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Count), Nothing))

                    Next
                    ' A value of 1 means no server entry was added, so padding starts at index 1.
                    serverCount = 1
                    .AuthenticationServerInfoList = New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Any auth type other than "Server", and any server type not listed below,
                    ' adds no entries, so the list gets 20 blank entries indexed "1" to "20".
                    If type = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' text, while Nds and Ntlm use "1", the index of their single
                                ' entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The main entry takes index "1", so serverCount moves on to 2.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                serverCount = 2
                                For Count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 extra domains are added, so that with the main
                                    ' entry the list holds 20. With 25 domains only the first 19
                                    ' go in and serverCount ends at 21.
                                    If Count < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Count)))
                                        serverCount = serverCount + 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                serverCount = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                serverCount = 2
                        End Select
                    End If
                    ' Padding fills the list to 20. For example, Active Directory with 3 domains
                    ' leaves serverCount at 5, so 16 blanks indexed "5" to "20" are added for 20
                    ' in all; at 21 nothing is added.
                    If serverCount <= 20 Then
                        For Count = serverCount To 20
                            ' A blank entry has only its Index set.
                            Dim dataTmp As New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            dataTmp.Index = Count.ToString()
                            .AuthenticationServerInfoList.Add(dataTmp)
                        Next
                    End If

                End With
            End With

            'TrackMode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            'PublicUserSetting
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
                'FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                End With

                'TotalPrint
                With .TotalPrint
                    ' Limit values stay text as in the source, while the matching LimitOn flag
                    ' becomes a Boolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies Index, Entry and the domain name unchanged, so Entry stays text here, unlike the
    ''' server-entry overload below that turns it into a Boolean. A Nothing dest is replaced by a
    ''' new record.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                 ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                 As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If dest Is Nothing Then
            dest = New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Builds the main server entry for the V322 server type, always with index "1" and IsEntryInfo
    ''' True, naming it by the Active Directory domain, NDS tree or NTLM domain. A server type not
    ''' listed returns an entry with none of these fields set. It writes into the entry's
    ''' ActiveDirectoryInfo, NdsInfo or NtlmInfo objects, which must already exist.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) _
                             As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim retServerInfo As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
        retServerInfo = New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With retServerInfo
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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

        Return retServerInfo
    End Function
    ''' <summary>
    ''' Turns an extra Active Directory domain into a server entry that keeps the source's own
    ''' Index. Entry goes through ChengeBoolean, so an empty Entry reads as False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                 As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim retServerInfo As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
        retServerInfo = New DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With retServerInfo
            ' The index comes from the source record rather than the list position, so these
            ' entries need not run 2, 3, 4; the padding in ConvertItem still numbers blanks from
            ' serverCount.
            .Index = source.Index
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return retServerInfo
    End Function
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                enmEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub

End Class
End Namespace
