' Translates a v3.2 user-authentication setting into the v5.0 layout. ConvertItem walks the common
' mode, authentication mode, server setting, track mode and public-user setting. Along the way it
' turns v3.2 text flags into Booleans through CCommon and derives the v5.0 three-way function
' limits (All, BlackOnly, Off) from v3.2 Boolean switches. The ConvertList overloads build single
' list entries: domain-info copies, and authentication-server entries for either the server
' setting or one domain. The v5.0 authentication-server list always ends with exactly 20 entries,
' real servers first and numbered placeholders after them, and SetEditFlag marks the built server
' entries as appended rather than registered.
Imports v4V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports v3V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V32toV50.Common.CCommon
Namespace V32toV50.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place from source and returns it; when dest is Nothing, a new object is
        ''' created and, since dest is ByRef, handed back to the caller. Every nested source object
        ''' is read without checks, so all of them must be non-Nothing: CommonMode, AuthMode with
        ''' its ServerSetting and FunctionLimit, TrackMode, and PublicUserSetting with its parts.
        ''' The nested dest objects are written through directly as well, so they must already exist
        ''' on the v5.0 instance.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3V32.CAuthSetting, ByRef dest As v4V50.CAuthSetting) As v4V50.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then dest = New v4V50.CAuthSetting()

            ' Captured so the server-list step below can tell whether server authentication is
            ' selected.
            Dim strAuthType As String
            ' Next 1-based slot to fill in the 20-entry authentication-server list.
            Dim iIndex As Integer
            Dim oServerInfo As v4V50.Parameter.CAuthenticationServerInfo

            With dest
                ' Mapped through GetEditFlag rather than cast, because the two versions define
                ' separate enum types.
                .EditFlag = GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            ' The Is* Booleans come from the v3.2 text fields, while the *2 fields
                            ' below come from the v3.2 Boolean properties; the two sets are read
                            ' independently of each other.
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' Already a Boolean in v3.2, so it is copied without ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' Server-side limits carry no colour distinction, so each *2 field is
                            ' only All or Off; for example, IsEnableCopy True gives EnableCopy2 =
                            ' "All".
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' Every v3.2 domain entry is copied into a fresh v5.0 list with no cap on
                        ' the count; the cap applies only to the server list built below.
                        .ActiveDirectoryDomainInfoList = New v4V50.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' Starts at slot 1 so that, when no server entry is added, the
                        ' placeholders fill slots 1 to 20.
                        iIndex = 1
                        ' A fresh list is assigned, so any entries already on dest are discarded
                        ' and the 20-entry total below holds.
                        .AuthenticationServerInfoList = New v4V50.Parameter.CAuthenticationServerInfoList
                        ' Server entries are added only when the authentication type is "Server".
                        ' Any other type, or an unrecognised ServerType, leaves the list with
                        ' placeholders only and DefaultServer untouched.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name; for Nds and Ntlm it is slot "1", their single
                                    ' server entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Slot 1 holds the primary domain from the server setting, and
                                    ' the domain list follows from slot 2 onward.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries fit after slot 1. With 25
                                        ' source domains, entries 0 to 18 are added, iIndex ends
                                        ' at 21 and no placeholders follow.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            iIndex += 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                            End Select
                        End If
                        ' Pads the list with empty entries numbered iIndex to 20. For example, Nds
                        ' leaves iIndex at 2, giving 19 placeholders indexed "2" to "20"; Active
                        ' Directory with 3 domains leaves iIndex at 5, giving 16.
                        If iIndex <= 20 Then
                            For i = iIndex To 20
                                oServerInfo = New v4V50.Parameter.CAuthenticationServerInfo
                                oServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(oServerInfo)
                            Next
                        End If
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' Public-user identity, credential and track fields are copied as they stand.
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
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print-type limits use the source's Boolean colour and black-and-white
                        ' print switches: colour allowed gives All, otherwise black-and-white
                        ' allowed gives BlackOnly. If neither is allowed, EnablePrint2 keeps
                        ' whatever value dest already had. These conditions read source
                        ' properties, not the dest ColorPrint and BwPrint values converted further
                        ' down, so the order of these blocks does not matter.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Send-type limits depend only on colour sending: ColorSend.IsSend True
                        ' gives All, otherwise BlackOnly, so unlike the print limits they are
                        ' always assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print switches, not the send switch, and shares the
                        ' rule that neither switch leaves EnableCopy2 unchanged.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With
                    ' Page limits are copied as they stand; only the on/off text fields pass
                    ' through ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies index, entry and domain name into dest, creating it when Nothing; Entry stays
        ''' text here, whereas the server-list overload converts it to a Boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3V32.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4V50.Parameter.CActiveDirectoryDomainInfo) As v4V50.Parameter.CActiveDirectoryDomainInfo
            If (dest Is Nothing) Then
                dest = New v4V50.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the slot-1 server entry from the server setting. According to ServerType, the
        ''' server name is the Active Directory domain, the NDS tree or the NTLM domain, and the
        ''' matching sub-info object is filled. Any other ServerType returns an entry with none of
        ''' these fields set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3V32.Parameter.CServerSetting) As v4V50.Parameter.CAuthenticationServerInfo
            Dim oServerInfo As New v4V50.Parameter.CAuthenticationServerInfo
            With oServerInfo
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
            Return oServerInfo
        End Function

        ''' <summary>
        ''' Builds a server entry for one Active Directory domain, keeping the domain's own v3.2
        ''' index rather than the slot position at which it is added.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3V32.Parameter.CActiveDirectoryDomainInfo) As v4V50.Parameter.CAuthenticationServerInfo
            Dim oServerInfo As New v4V50.Parameter.CAuthenticationServerInfo
            With oServerInfo
                .Index = source.Index
                ' Entry is text in v3.2; empty or Nothing makes the entry not registered for use.
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return oServerInfo
        End Function

        ''' <summary>
        ''' Changes Registered to Appended and leaves every other flag as it is; ByRef lets it
        ''' update the EditFlag property passed in.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
