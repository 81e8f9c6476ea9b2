' Converts a V40 user-authentication setting object into its V53 counterpart. ConvertItem walks
' the whole source tree (common mode, auth mode with its server settings, track mode and public
' user) and copies each field into the destination, passing flag-like values through ChengeBoolean
' and the edit flag through GetEditFlag. The ConvertList overloads turn V40 server settings and
' Active Directory domain entries into V53 domain-info and authentication-server entries.
' ConvertItem uses them to build the server list, which ends up with exactly 20 entries on every
' path.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V40toV53.Common.CCommon


Namespace V40toV53.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef: when the caller passes Nothing, a new V53 object is created and also written
    ''' back to the caller's variable, and the same object is returned. source and every nested part
    ''' it reads (CommonMode, AuthMode, ServerSetting, FunctionLimit, PublicUserSetting and so on)
    ''' are dereferenced without checks, so all of them must be non-null.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
        End If

        With dest
            .EditFlag = GetEditFlag(source.EditFlag)
            ' Common Mode 
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            ' Auth Mode
            With .AuthMode
                ' The auth type is captured here because later code inside the nested With blocks
                ' uses it to decide whether the server list is filled from the source or left as
                ' blank placeholders.
                Dim authType As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)
                ' Server Setting
                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        ' The V53 "2" fields are string-valued. Here they only ever get "All" or
                        ' "Off", because the server function limit has no colour settings to
                        ' derive "BlackOnly" from. Each one is taken from the source's Is*
                        ' boolean, not from the value converted just above.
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
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A fresh list replaces whatever the destination held, so reusing an existing
                    ' dest does not accumulate domains. Passing Nothing as the second argument
                    ' selects the two-parameter ConvertList overload, which allocates a new
                    ' domain-info object.
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For j As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(j), Nothing))
                    Next j
                    ' i is the index of the next server slot to fill. It starts at 1 so that, when
                    ' nothing is converted, padding creates slots 1 through 20.
                    Dim i As Integer = 1

                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Only the "Server" auth type copies real server data. For any other auth
                    ' type, or a server type not matched below, the list is made entirely of blank
                    ' placeholder slots.
                    If authType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' name, whereas Nds and Ntlm use "1", the index given to the
                                ' primary entry by ConvertList.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                i = 2
                                For k As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 extra domains are taken, so with the primary
                                    ' entry the list never exceeds 20. For example, with 25 source
                                    ' domains, entries k = 0 to 18 are added, i reaches 21 and no
                                    ' padding follows.
                                    If k < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(k)))
                                        i += 1
                                    End If
                                Next k
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                i = 2

                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                i = 2
                        End Select

                    End If
                    ' Pads the list up to index 20. For example, for Nds, i is 2, so slots 2 to 20
                    ' are added (19 blanks) and the list holds 20 entries. For Active Directory
                    ' with 3 domains, i is 5 and slots 5 to 20 are added.
                    If i <= 20 Then
                        For index As Integer = i To 20
                            ' Placeholder entries carry only their index string. Every other
                            ' property keeps the default of a newly constructed
                            ' CAuthenticationServerInfo.
                            Dim info As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            info.Index = index.ToString
                            .AuthenticationServerInfoList.Add(info)
                        Next index
                    End If
                End With
            End With
            .TrackMode.TrackType = source.TrackMode.TrackType
            ' Public User 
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
                .IconID = source.PublicUserSetting.IconID
                With .FunctionLimit
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    ' When printing is enabled, the colour permission takes precedence: "All" if
                    ' colour printing is allowed, otherwise "BlackOnly" if black-and-white
                    ' printing is allowed. If neither is allowed, EnablePrint2 is not assigned and
                    ' keeps the value already in dest. The checks read the source's IsPrint
                    ' properties, not the Print values converted further down.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' This uses the same precedence as print: colour, then black-and-white,
                    ' otherwise the existing value is left untouched.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan (and fax below) checks only colour send. When colour send is off, the
                    ' result is "BlackOnly" with no separate black-and-white check, so an enabled
                    ' scan never leaves the field unassigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy follows the print rules, not the send rules, because it is decided by
                    ' the print colour permissions.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With
                ' Page limits are copied unchanged. Only the on/off switches pass through
                ' ChengeBoolean.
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
    ''' This overload uses the same ByRef pattern as ConvertItem: a missing destination is created,
    ''' assigned back to the caller and returned. Index, entry flag and domain are copied as they
    ''' are.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds the primary server entry, always at index "1" and marked as an entry. ServerName
    ''' comes from the field that identifies the server for each type: the domain for
    ''' ActiveDirectory and Ntlm, and the tree for Nds. For an unmatched server type, the returned
    ''' object has only constructor defaults.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim result As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With result
            ' The nested sub-objects (ActiveDirectoryInfo, NdsInfo, NtlmInfo) are written without
            ' being created here, so they must already exist on a new CAuthenticationServerInfo.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    With result
                        SetEditFlag(.EditFlag)
                    End With
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    With result
                        SetEditFlag(.EditFlag)
                    End With
                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    With result
                        SetEditFlag(.EditFlag)
                    End With
            End Select
        End With
        Return result
    End Function


    ''' <summary>
    ''' Converts an additional Active Directory domain into a server entry. It keeps the source's
    ''' index, so its slot number comes from the V40 data rather than from its position in the list.
    ''' The entry flag is derived through ChengeBoolean instead of being forced on.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim result As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With result
            .Index = source.Index
            .IsEntryInfo = ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            With result
                SetEditFlag(.EditFlag)
            End With

        End With
        Return result
    End Function

    ''' <summary>
    ''' EditFlag is passed ByRef. Only the Registered case is matched, and it writes back the same
    ''' value, so the flag passed in leaves with the value it had.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
    End Sub
End Class
End Namespace
