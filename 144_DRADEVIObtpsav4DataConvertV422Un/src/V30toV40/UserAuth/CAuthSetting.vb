' Converts a version 3.0 user-authentication setting object into the version 4.0 form, copying
' common-mode, auth-mode, tracking and public-user values field by field and turning flag values
' into Booleans through CCommon.ChengeBoolean. ConvertItem drives the whole conversion and hands
' nested pieces to the ConvertList overloads. One overload copies Active Directory domain entries
' into the v4 domain list, one builds the first authentication-server entry from the v3 server
' setting, and one turns each domain entry into a further server entry. The server list is then
' padded with blank entries numbered from authIndex through 20. Every server entry built by a
' ConvertList overload has its edit flag passed through SetEditFlag, which changes Deleted to
' Registered.
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV40
Namespace V30toV40.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing the new object is stored back into the
        ''' caller's variable as well as returned. With an existing dest, values are overwritten in
        ''' place and both Active Directory lists are replaced by new lists. The nested objects
        ''' CommonMode, AuthMode, TrackMode and PublicUserSetting are written into, not created, so
        ''' dest must already hold them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV40.Device.UserAuth.CAuthSetting) As v4.DataObjectV40.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New v4.DataObjectV40.Device.UserAuth.CAuthSetting
            End If

            ' The auth type is kept here because the Server test further down runs inside the
            ' nested With blocks on dest.
            Dim strAuthType As String
            ' Holds the first index the padding loop fills. It stays at 1 when no real server
            ' entry is added, so the list then holds only blank entries 1 to 20.
            Dim authIndex As Integer
            Dim authData As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Every v3 flag that becomes an Is… property goes through ChengeBoolean. Plain
                    ' values such as LimitAction are copied unchanged.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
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
                        ' A fresh list is built so the converted domains replace any entries dest
                        ' already had instead of being appended to them. Passing Nothing makes
                        ' ConvertList create a new v4 domain object for each entry.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        authIndex = 1

                        ' The list starts empty on every call; the real server entries and the
                        ' padding below fill it.
                        .AuthenticationServerInfoList = New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the Server auth type produces real server entries. A ServerType
                        ' other than the three cases adds nothing and leaves authIndex at 1.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' Active Directory takes its default server from
                                    ' DefaultActiveDirectoryDomain. Nds and Ntlm fix it to "1",
                                    ' the Index that the server-setting overload gives the entry
                                    ' it builds.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The main server setting becomes the first entry, and
                                    ' authIndex moves to 2 to count it.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    authIndex = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries are added, so with the main
                                        ' entry the list never holds more than 20 real entries.
                                        ' The loop still runs over the remaining domains but skips
                                        ' them. Example: 25 domains give 1 + 19 = 20 entries and
                                        ' authIndex ends at 21.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            authIndex += 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    authIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    authIndex = 2
                            End Select
                        End If

                        ' Fills the list up to index 20. Example: with 3 domains authIndex is 5,
                        ' so blank entries 5 through 20 are added, 16 in all, for 20 entries in
                        ' total. At authIndex 21 nothing is added.
                        If authIndex <= 20 Then
                            For i = authIndex To 20
                                ' Padding entries get only an Index; every other property keeps
                                ' its constructor default.
                                authData = New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                authData.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(authData)
                            Next
                        End If

                    End With
                End With

                ' TrackType is copied as it stands, with no conversion.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' The public-user fields, including Password and OverWritePassword, are copied
                ' unchanged. Only the nested On flags go through ChengeBoolean.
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
                    ' The numeric limits are copied as they stand. Only the LimitOn and Print
                    ' switches are converted.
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
        ''' Fills or creates the v4 domain object that ConvertItem adds to
        ''' ActiveDirectoryDomainInfoList. Entry is copied without conversion here, unlike the
        ''' overload that builds server entries. A passed-in Nothing is replaced and written back
        ''' through ByRef.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV40ActiveDirectoryDomainInfo As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If objV40ActiveDirectoryDomainInfo Is Nothing Then
                objV40ActiveDirectoryDomainInfo = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            'プロパティのコピー
            With objV40ActiveDirectoryDomainInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                .Entry = objV30ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV40ActiveDirectoryDomainInfo
        End Function

        ''' <summary>
        ''' Builds the Index "1" server entry from the main v3 server setting. ServerName comes from
        ''' the Active Directory domain, the NDS tree or the NTLM domain, depending on ServerType.
        ''' An unrecognised ServerType returns an entry that keeps its constructor defaults.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ServerSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objV40ServerSetting As New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            'プロパティのコピー
            With objV40ServerSetting
                Select Case objV30ServerSetting.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        With objV40ServerSetting
                            ' The new object's current edit flag is copied to a local variable,
                            ' normalised by SetEditFlag, and assigned back. The same three steps
                            ' recur in each branch and in the domain overload.
                            Dim enmEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                            SetEditFlag(enmEditFlag)
                            .EditFlag = enmEditFlag
                        End With
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                        With objV40ServerSetting
                            Dim enmEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                            SetEditFlag(enmEditFlag)
                            .EditFlag = enmEditFlag
                        End With
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain
                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                        With objV40ServerSetting
                            Dim enmEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                            SetEditFlag(enmEditFlag)
                            .EditFlag = enmEditFlag
                        End With
                End Select
            End With

            Return objV40ServerSetting
        End Function

        ''' <summary>
        ''' Turns one v3 Active Directory domain entry into a server entry. Index is taken from the
        ''' source rather than from its position in the list, and Entry is converted to IsEntryInfo
        ''' through ChengeBoolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objV40ActiveDirectoryDomainInfo As New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            'プロパティのコピー
            With objV40ActiveDirectoryDomainInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                With objV40ActiveDirectoryDomainInfo
                    Dim enmEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                    SetEditFlag(enmEditFlag)
                    .EditFlag = enmEditFlag
                End With
            End With

            Return objV40ActiveDirectoryDomainInfo
        End Function

        ''' <summary>
        ''' Changes the flag only when it is Deleted, setting it to Registered; any other value is
        ''' left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case Is = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class

End Namespace
