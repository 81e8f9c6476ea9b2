' Converts a V32 user-authentication setting into its V53 form. ConvertItem fills dest section by
' section, turning V32 string flags into Booleans through CCommon.ChengeBoolean and deriving the
' V53 EnablePrint2-style strings from the V32 Is* flags. Its Active Directory and authentication
' server lists are built with the ConvertList overloads, and the authentication server list always
' ends with 20 entries, padded with index-only fillers. The two overloads that return
' CAuthenticationServerInfo pass each new entry's EditFlag through SetEditFlag, which turns
' Deleted into Appended.
Namespace V32toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert DataObject from V32 to V53
        ''' </summary>
        ''' <param name="source">[IN] V32 Object</param>
        ''' <returns>V53 Object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' intCnt is reused as the loop counter for both passes over the V32 Active Directory
            ' domain list.
            Dim intCnt As Integer = 0
            ' dest is ByRef, so a created object also reaches the caller. Its nested sections
            ' (CommonMode, AuthMode, ServerSetting, TrackMode, PublicUserSetting and their
            ' children) are written through With as found and are never created here.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            ' strAuthMode keeps the V32 auth type so the server-list step can test it for
            ' "Server".
            Dim strAuthMode As String = ""
            ' iCountAuth is the first index that padding will fill. It ends at 1 with no server
            ' entry, at 2 after a primary entry, and at 2 plus the number of copied domains for
            ' Active Directory.
            Dim iCountAuth As Integer = 0

            With dest
                ' source and every section read below are dereferenced without checks, so all must
                ' be non-Nothing.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V32 keeps these flags as strings; an empty string maps to False, and text
                    ' that CBool cannot read throws.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                'AuthMode
                With .AuthMode
                    strAuthMode = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'ServerSetting
                    With .ServerSetting
                        'FucntionLimit
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' Scan-to-USB is copied straight across, without ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' On the server side each V53 two-value string is only "All" or "Off".
                            ' It is taken from the V32 Is* property rather than from the string
                            ' flag converted above, and no "BlackOnly" arises here, unlike the
                            ' public-user block.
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
                        ' Server identity fields are copied unchanged; the ServerType value copied
                        ' here is also what selects the branch below.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        '' ActiveDirectorInfo
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' Every V32 domain entry is copied, with no cap, and Nothing as dest gives
                        ' each a new V53 object; the source list must not be Nothing.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt), Nothing))
                        Next
                        '' Authentication
                        iCountAuth = 1
                        ' The list starts empty on each call, so entries already on dest are not
                        ' kept.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Only auth type "Server" with server type "ActiveDirectory", "Nds" or
                        ' "Ntlm" adds real entries. Any other combination leaves iCountAuth at 1
                        ' and DefaultServer untouched, so the list is made only of the 20 fillers
                        ' below.
                        If strAuthMode = "Server" Then
                            Dim strTypeServer As String = source.AuthMode.ServerSetting.ServerType
                            If strTypeServer = "ActiveDirectory" Then
                                ' For Active Directory the default server is the default domain
                                ' name, not an index as in the Nds and Ntlm branches.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' The primary entry comes from the server setting and always has
                                ' Index "1".
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                iCountAuth = 2
                                For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domains follow the primary entry, so the list
                                    ' stays within 20. For example, 25 domains copy 19 and leave
                                    ' iCountAuth at 21, so no padding runs; 3 domains leave it at
                                    ' 5, and padding adds indexes 5 to 20. Copied entries keep
                                    ' their V32 Index, while padding indexes follow the count.
                                    If intCnt < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt)))
                                        iCountAuth = iCountAuth + 1
                                    End If
                                Next

                            ElseIf strTypeServer = "Nds" Then
                                ' "1" names the single primary entry, which is the only real entry
                                ' for Nds and for Ntlm.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iCountAuth = 2

                            ElseIf strTypeServer = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iCountAuth = 2

                            Else
                            End If
                        Else
                        End If

                        ' Padding fills indexes iCountAuth to 20 inclusive, so the list always
                        ' ends with 20 entries. For example, no server entry gives fillers 1 to
                        ' 20, and an Nds primary plus fillers 2 to 20 also gives 20. The test
                        ' fails only when 19 domains have brought iCountAuth to 21.
                        If iCountAuth <= 20 Then
                            For iIndex As Integer = iCountAuth To 20
                                ' Fillers carry only an Index string; every other field keeps its
                                ' default.
                                Dim objAutheticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                objAutheticationServerInfo.Index = iIndex.ToString()
                                .AuthenticationServerInfoList.Add(objAutheticationServerInfo)
                            Next
                        End If

                    End With
                End With
                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' PublicUserSetting
                With .PublicUserSetting
                    ' Public-user identity fields, including Password, are copied verbatim with no
                    ' conversion.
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
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print, print-send and copy choose from the V32 print flags. When
                        ' enabled, ColorPrint.IsPrint gives "All", otherwise BwPrint.IsPrint gives
                        ' "BlackOnly"; when disabled the value is "Off". If enabled but neither
                        ' IsPrint is set, no value is assigned, and the dest field keeps what it
                        ' held before.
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

                        ' Scan and fax depend on ColorSend.IsSend only: enabled gives "All" with
                        ' colour sending and "BlackOnly" without it, and disabled gives "Off".
                        ' Every case assigns a value here.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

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
                    'TotalPrint
                    With .TotalPrint
                        ' Limits are copied as they are; only the LimitOn and Print/Send flags go
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'ColorSend
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With
            ' The same dest instance, also left in the caller's ByRef variable, is returned.
            Return dest
        End Function


        ''' <summary>
        ''' Copies one domain entry field for field, reusing dest when given; ConvertItem passes
        ''' Nothing, so there it always gets a new object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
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
        ''' Builds the primary authentication server entry at Index "1" from whichever field matches
        ''' the server type: the Active Directory domain, the NDS tree with its context, or the NTLM
        ''' domain. A server type outside these three returns a new entry with no field set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
                             As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With dest
                Dim strType As String = source.ServerType
                If strType = "ActiveDirectory" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are used as found on the new
                    ' object and are not created here.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' This runs on a new object, so only a Deleted default would be changed, to
                    ' Appended.
                    SetEditFlag(.EditFlag)

                ElseIf strType = "Nds" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)

                ElseIf strType = "Ntlm" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
                End If
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Turns a V32 domain entry into an extra Active Directory server entry. Its Index comes
        ''' from the source, and Entry becomes IsEntryInfo through ChengeBoolean, so an empty Entry
        ''' yields False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                             As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With dest
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Only Deleted is changed, to Appended; every other flag is left as it is. Callers pass
        ''' the EditFlag property ByRef, which VB handles by reading it, passing a copy and writing
        ''' the result back through the setter.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
