' Converts a V32 user-authentication setting object into a V421 one, copying it section by
' section: common mode, auth mode with its server setting, track mode and public-user setting.
' Flag values are turned into Booleans through Common.CCommon.ChengeBoolean, and the edit flag
' goes through GetEditFlag. For server authentication, ConvertItem builds the V421
' authentication-server list from the V32 server setting and its Active Directory domain entries
' using the ConvertList overloads. It then pads that list with entries that carry only an index.
' SetEditFlag is shared by the two server-entry builders and turns a Deleted edit flag into
' Modified.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV421.UserAuth
Public Class CAuthSetting

#Region "Methods"

#Region "ConvertItem"

    ''' <summary>
    ''' dest is ByRef, so a destination created here because the caller passed Nothing is handed
    ''' back through the argument as well as through the return value. Nested members such as
    ''' CommonMode, AuthMode and PublicUserSetting are written in place through With blocks and are
    ''' not created here.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, _
                          ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting) As DataObjectV421.Device.UserAuth.CAuthSetting

        ' One counter is reused by the domain copy loop, the Active Directory server loop and the
        ' padding loop; each loop resets it.
        Dim iLoop As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV421.Device.UserAuth.CAuthSetting
        End If

        With dest

            ' The edit flag is mapped through GetEditFlag rather than assigned directly, because
            ' the two versions use different flag types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

            End With

            ' Keeps the V32 auth type so the server-list branch below can test it from inside the
            ' nested With blocks.
            Dim strAuthType As String
            With .AuthMode
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                Dim iMaxAuthServerList As Integer

                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' The scan-to-USB flag is copied as is, without ChengeBoolean, unlike the
                        ' other function limits. The same applies to the public-user flag below.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    End With

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A new list replaces whatever dest held, so converting into an existing
                    ' object does not append duplicates. Each domain entry is converted with
                    ' Nothing as the destination, so it gets its own new V421 object.
                    .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For iLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop), Nothing))
                    Next iLoop

                    ' Holds the index of the first slot still to be padded. 1 means no real server
                    ' entry has been added yet.
                    iMaxAuthServerList = 1
                    .AuthenticationServerInfoList = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Real server entries are built only for the "Server" auth type and one of the
                    ' three listed server types. Every other combination leaves the list to be
                    ' filled by padding alone.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory, the default server is the V32 default
                                ' domain value. Nds and Ntlm use "1", the fixed index that the
                                ' server-setting ConvertList gives the primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The primary entry built from the server setting takes slot 1, so
                                ' the counter moves to 2 before the domain entries are added.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iMaxAuthServerList = 2
                                For iLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Caps domain entries at 19, so the list never holds more than
                                    ' 20 real entries. With 25 domain entries, only the first 19
                                    ' are added and the counter ends at 21, so no padding runs and
                                    ' the list has 20 entries.
                                    If iLoop < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop)))
                                        iMaxAuthServerList += 1
                                    End If
                                Next iLoop
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iMaxAuthServerList = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iMaxAuthServerList = 2
                        End Select
                    End If

                    ' Padding runs only while iMaxAuthServerList is at most 20. With no server entry
                    ' it is 1, so entries 1 to 20 are added. With Active Directory and 3 domain
                    ' entries it is 5, so 4 real entries plus padded 5 to 20 give 20. With 18
                    ' domain entries it reaches 20 and only entry 20 is padded.
                    If iMaxAuthServerList <= 20 Then
                        For iLoop = iMaxAuthServerList To 20
                            ' A padding entry gets only its Index; every other member keeps the
                            ' default of a new CAuthenticationServerInfo.
                            Dim cAuthenticationServerInfo As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' The index is stored as text, for example "7" for the seventh slot.
                            cAuthenticationServerInfo.Index = iLoop.ToString
                            .AuthenticationServerInfoList.Add(cAuthenticationServerInfo)
                        Next iLoop
                    End If
                End With

            End With

            ' Track mode carries only the track type across.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            With .PublicUserSetting
                ' Public-user identity, password and track fields are copied unchanged. Only the
                ' nested limit groups below apply Boolean conversion.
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
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                End With

                ' Each print limit keeps its numeric Limit as is, while its on/off flags go
                ' through ChengeBoolean.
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

        ' Returns the same object that was assigned to dest, whether it was passed in or created
        ' above.
        Return dest
    End Function

#End Region

#Region "ConvertList"

    ''' <summary>
    ''' リスト変換処理（CActiveDirectoryDomainInfoList）
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                          ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' ConvertItem always passes Nothing, so each call there creates a fresh object. Entry is
        ' copied unchanged here, whereas the server-info overload converts it with ChengeBoolean.
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

    ''' <summary>
    ''' リスト変換処理
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換結果</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
    As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Returns a new entry every time. If ServerType matches none of the three cases, the entry
        ' comes back with only its defaults. ConvertItem calls this only inside matching cases, so
        ' that does not happen there.
        Dim cAuthenticationServer As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With cAuthenticationServer
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' Every server type gets the fixed index "1", making this the primary slot
                    ' that ConvertItem counts as entry 1.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' Active Directory fills both the generic ServerName and the type-specific
                    ' domain with the same domain value. Nds uses the tree, and Ntlm uses the NTLM
                    ' domain, in the same way.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' SetEditFlag acts on the new entry's own initial EditFlag, not on any flag
                    ' from the source.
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

        Return cAuthenticationServer
    End Function

    ''' <summary>
    ''' リスト変換処理
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換結果</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
    As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Converts one V32 domain entry into an Active Directory server entry. The source Index
        ' text is kept as is, so these entries take their position from the V32 data, not from
        ' ConvertItem's counter.
        Dim iAuthenticationServerInfo As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With iAuthenticationServerInfo
            .Index = source.Index
            ' Here Entry is turned into a Boolean, unlike the plain copy in the domain-to-domain
            ' overload.
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return iAuthenticationServerInfo
    End Function

    ''' <summary>
    ''' 編集フラグ編集処理
    ''' </summary>
    ''' <param name="enmEditFlag">編集フラグ</param>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag)
        ' Only Deleted is rewritten, to Modified; every other value is left as it is. Because the
        ' argument is ByRef, the new value is written back to the EditFlag member that was passed
        ' in.
        Select Case enmEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub

#End Region

#End Region
End Class
End Namespace
