' Converts a V32 user-authentication setting into its V40 form, section by section. ConvertItem
' fills the common mode, the authentication mode with its server setting, the track mode and the
' public user setting, in that order, passing most flags through CCommon.ChengeBoolean. The
' ConvertList overloads serve it: one copies a domain-info entry into the V40 domain list, and two
' build V40 authentication-server entries, either from the server setting itself or from one
' domain entry. Real server entries are built only when the auth type is "Server", and the server
' list is then padded with blank indexed entries up to twenty. SetEditFlag runs on each built
' server entry and turns a Deleted flag into Registered.
Imports System.Diagnostics.Debug

Namespace V32toV40.UserAuth
    ''' <summary>
    ''' All members are Shared and the class holds no fields, so calls share no state and everything
    ''' moves through parameters and return values.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert UserAuth(V32 to V40)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As v4.DataObjectV40.Device.UserAuth.CAuthSetting) As v4.DataObjectV40.Device.UserAuth.CAuthSetting
            ' One loop counter is reused by the domain-list copy, the server-entry loop and the
            ' padding loop, and each For resets it.
            Dim i As Integer = 0
            ' Because dest is ByRef, a new instance created here is also seen by the caller. When
            ' an existing dest is passed, its fields are overwritten in place, but the two lists
            ' below are replaced with fresh ones, so any earlier entries are dropped.
            If (dest Is Nothing) Then dest = New v4.DataObjectV40.Device.UserAuth.CAuthSetting()

            'EditFlag
            dest.EditFlag = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.GetEditFlag(source.EditFlag)

            'CommonMode
            With dest.CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            'AuthMode
            Dim _strAuthType As String
            With dest.AuthMode
                ' This local is kept for the "Server" test below, which decides whether any real
                ' server entries are built.
                _strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                ' This alias for the destination server setting is used by the two With blocks
                ' below.
                Dim _DesServer As v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting = .ServerSetting

                With _DesServer.FunctionLimit
                    .IsEnablePrint = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                    .IsEnableFaxSend = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableCopy = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                    .IsEnablePrintSend = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableBox = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                    ' ScanToUsb is copied as is, without ChengeBoolean, unlike the other six
                    ' limits. The public-user limits do the same.
                    .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                End With

                With _DesServer
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The V40 domain list is rebuilt from scratch. Each entry is a new object
                    ' because Nothing is passed as the target, and it keeps the source Index,
                    ' Entry and domain unchanged.
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    Dim _IsActiveDirectoryList As Integer = 1

                    ' This new server list is filled below with at most twenty entries.
                    .AuthenticationServerInfoList = New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Only the "Server" auth type yields real server entries. Any other auth type,
                    ' or a server type outside the three cases, leaves the list empty and ready
                    ' for padding.
                    If _strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' DefaultServer takes the default domain name here, while Nds and
                                ' Ntlm use "1", the index of their single entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The single-argument overload builds the primary entry with Index
                                ' "1" from the domain on the server setting itself.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' Slot 1 is now used, so counting resumes at 2.
                                _IsActiveDirectoryList = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' This caps the domain entries at nineteen, so with the
                                    ' primary entry the list holds at most twenty. With 25
                                    ' domains, source indexes 0 to 18 are added, the rest are
                                    ' skipped, and the counter ends at 21, which skips padding.
                                    ' These entries keep the Index from the source domain info;
                                    ' only the padding uses the counter.
                                    If (i < 19) Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        _IsActiveDirectoryList = _IsActiveDirectoryList + 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                ' Nds has a single server entry, built from the tree and context
                                ' of the server setting.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                _IsActiveDirectoryList = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                ' Ntlm has a single server entry, built from the domain of the
                                ' server setting.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                _IsActiveDirectoryList = 2
                        End Select
                    End If

                    ' Pads the list with blank entries. The counter holds the next index to fill,
                    ' and padding runs only while it is at most 20. With no server entry the counter
                    ' stays 1, so blanks get indexes "1" to "20" (twenty entries). For example,
                    ' ActiveDirectory with three domains leaves the counter at 5, and blanks get
                    ' "5" to "20", which makes twenty entries in total.
                    If (_IsActiveDirectoryList <= 20) Then
                        For i = _IsActiveDirectoryList To 20
                            ' Each blank is a new entry with only its Index set, as text.
                            Dim _DesAuthenticationServerInfo As New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            _DesAuthenticationServerInfo.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(_DesAuthenticationServerInfo)
                        Next
                    End If


                End With

            End With

            'TrackMode
            With dest.TrackMode
                ' Only TrackType is carried over for track mode.
                .TrackType = source.TrackMode.TrackType
            End With

            'PublicUserSetting
            With dest.PublicUserSetting
                ' The public-user fields, including Password, are copied as they stand; only the
                ' flags below go through ChengeBoolean.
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
                    .IsEnablePrint = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                End With

                ' TotalPrint carries only a limit and its switch, while the black-and-white and
                ' color sections below also carry a Print flag.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    .IsLimitOn = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    .IsSend = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

            ' This returns the same object now held in dest, so a caller may use either.
            Return dest
        End Function

        ''' <summary>
        ''' Copies Index, Entry and the domain name into the given V40 domain info, creating it when
        ''' Nothing is passed; ByRef lets the caller receive that new object. Entry is copied as is
        ''' here, without ChengeBoolean.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV32ActiveDirectoryDomainInfo As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV40ActiveDirectoryDomainInfo As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If objV40ActiveDirectoryDomainInfo Is Nothing Then
                objV40ActiveDirectoryDomainInfo = New v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With objV40ActiveDirectoryDomainInfo
                .Index = objV32ActiveDirectoryDomainInfo.Index
                .Entry = objV32ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV32ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV40ActiveDirectoryDomainInfo
        End Function
        ''' <summary>
        ''' Builds the primary server entry from the V32 server setting according to its ServerType.
        ''' Each known type sets Index "1", marks the entry as in use, takes ServerName from that
        ''' type's key field (the domain, the NDS tree or the NTLM domain) and fills the matching
        ''' info object. Any other type returns a new entry with nothing set, which ConvertItem
        ''' never requests.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ServerSetting As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objAuthenticationServerInfo
                Select Case objV30ServerSetting.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        ' This runs on the new entry's default flag, and passing a property ByRef
                        ' writes the result back to EditFlag.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain
                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return objAuthenticationServerInfo
        End Function
        ''' <summary>
        ''' Turns one V32 domain info into a V40 ActiveDirectory server entry that keeps its source
        ''' Index and domain name. ConvertItem calls it for up to nineteen domains after the primary
        ''' entry.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With objAuthenticationServerInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                ' Entry goes through ChengeBoolean, as the other flags do.
                .IsEntryInfo = v4.DataConvertV40.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Maps Deleted to Registered and leaves every other value unchanged. It is called on the
        ''' EditFlag of each server entry built by the two single-argument ConvertList overloads.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class
End Namespace
