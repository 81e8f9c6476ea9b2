' Converts a V31 user-authentication setting into its V53 form by copying each section field by
' field. ConvertItem is the entry point. It fills or creates the destination and maps the common
' mode, auth mode, track mode and public-user sections. It calls the ConvertList overloads to copy
' the domain list and to build the authentication server list. The server list always ends with 20
' entries: the real server entries come first when the auth type is Server, and blank numbered
' entries fill the rest. Each server entry built from source data goes through SetEditFlag, so a
' Deleted flag on it becomes Modified.
Namespace V31toV53.UserAuth

    ''' <summary>
    ''' Holds only shared functions and no fields, so calls share no state and need no particular
    ''' order.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="source">CAuthSetting</param>
        ''' <param name="dest">CAuthSetting</param>
        ''' <returns>CAuthSetting</returns>
        Public Shared Function ConvertItem(source As v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' Reused by the domain copy loop, the Active Directory loop and the padding loop; in
            ' the padding loop it also becomes the entry number written to Index.
            Dim index As Integer

            ' dest is ByRef, so when the caller passes Nothing the new object is written back to
            ' the caller's variable as well as returned. A non-null dest is updated in place, and
            ' any field not set below keeps its earlier value. The nested With blocks write into
            ' the section objects already on dest and do not create them.
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            ' Kept so that the server-list branch further down can test the auth type while the
            ' With block points at ServerSetting.
            Dim strAuthType As String
            ' Next entry number for the padding loop at the end; that loop adds blank entries from
            ' count through 20.
            Dim count As Integer
            Dim objCAuthenticationServerInfo As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode

                    .LimitAction = source.CommonMode.LimitAction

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

                            ' The server setting's five *2 fields get only "All" or "Off", read
                            ' from the source's IsEnable flags rather than the Boolean fields
                            ' converted just above; this section never produces "BlackOnly".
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

                        ' The domain list is rebuilt from empty on every call, so entries already
                        ' on dest are dropped. Each source domain becomes a new object because
                        ' Nothing is passed as dest.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                        Next

                        ' With no real server entry added, padding starts at entry 1 and yields 20
                        ' blank entries.
                        count = 1

                        .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' A real server entry is added only when the auth type is exactly "Server"
                        ' and ServerType is one of the three cases below. Any other combination
                        ' leaves the new list empty before padding.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name. Entry 1 comes from the main domain, and the
                                    ' additional domains follow it.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    count = 2
                                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 extra domains are added, so with the main
                                        ' entry there are never more than 20 real entries.
                                        ' Example: 3 domains give entries 1 plus 3, count ends at
                                        ' 5, and padding adds blank entries 5 through 20, making
                                        ' 20 in all. With 19 or more domains count reaches 21 and
                                        ' nothing is padded.
                                        If index < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))

                                            count = count + 1
                                        End If
                                    Next

                                Case "Nds"
                                    ' Nds has a single server entry, so the default server is
                                    ' entry "1" and padding starts at 2.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    count = 2
                                Case "Ntlm"
                                    ' Ntlm works the same way as Nds: one entry, default "1",
                                    ' padding from 2.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    count = 2
                            End Select
                        End If

                        ' The blank entries carry only their entry number as text in Index. Every
                        ' branch above therefore ends with exactly 20 entries in the list.
                        If count <= 20 Then
                            For index = count To 20
                                objCAuthenticationServerInfo = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objCAuthenticationServerInfo.Index = index.ToString
                                .AuthenticationServerInfoList.Add(objCAuthenticationServerInfo)
                            Next

                        End If

                    End With

                End With


                With .TrackMode

                    .TrackType = source.TrackMode.TrackType

                End With


                With .PublicUserSetting

                    ' Public-user identity, password and track fields are copied unchanged.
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
                        ' Print maps to "All" when colour printing is allowed, to "BlackOnly" when
                        ' only black-and-white printing is, and to "Off" when printing is
                        ' disabled. If printing is enabled but neither colour nor black-and-white
                        ' printing is allowed, EnablePrint2 keeps its previous value on dest.
                        ' Print send and copy below follow the same rule.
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
                        ' Scan and fax send always get a value. When the function is enabled they
                        ' become "All" if colour sending is allowed, otherwise "BlackOnly".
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

                    ' The limit sections are copied after FunctionLimit. The mapping above reads
                    ' the source's colour and black-and-white flags, not these converted values,
                    ' so this order does not change the result.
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
        ''' Copies one Active Directory domain entry unchanged. As in ConvertItem, a Nothing dest is
        ''' replaced by a new object that is also written back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertList(source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest

                .Index = source.Index

                .Entry = source.Entry

                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the first authentication server entry from the main server setting. Each known
        ''' type fixes Index at "1", marks the entry as in use, and uses that type's domain or tree
        ''' value as the server name. An unrecognised ServerType returns a new entry with none of
        ''' these fields set and without calling SetEditFlag.
        ''' </summary>
        Public Shared Function ConvertList(source As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objCAuthenticationServerInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objCAuthenticationServerInfo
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

            Return objCAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Turns an additional Active Directory domain into a server entry. It keeps the source's
        ''' Index and entry state and uses the domain name as both the server name and the AD
        ''' domain.
        ''' </summary>
        Public Shared Function ConvertList(source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objCAuthenticationServerInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objCAuthenticationServerInfo
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return objCAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Changes a Deleted flag to Modified and leaves every other value as it is. When a
        ''' property is passed ByRef, Visual Basic writes the new value back to that property after
        ''' the call.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Else

            End Select

        End Sub

    End Class

End Namespace
