' Converts V322 user-authentication settings into the V53 form. ConvertItem copies the common,
' auth-mode, track-mode and public-user sections, turning string flags into Booleans through
' CCommon.ChengeBoolean and deriving V53 string fields such as EnablePrint2 from the source's
' Boolean flags. It also rebuilds the authentication server list, using the ConvertList overloads
' to make the primary server entry and the Active Directory domain entries, then pads the list
' with index-only placeholders up to twenty entries. SetEditFlag is applied to each built server
' entry so that a Modified flag on it becomes Appended.
Namespace V322toV53.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' dest is ByRef and created when Nothing, so the caller's variable receives the new object
        ''' as well as the return value; DataDatatoV53 passes Nothing and uses the return value. In
        ''' a passed-in dest, any field a branch below leaves unassigned keeps its earlier value.
        ''' </summary>
        Public Shared Function ConvertItem( _
                          ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                          ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) _
                    As DataObjectV53.Device.UserAuth.CAuthSetting

            ' Shared loop counter for the domain-list copy, the domain server entries and the
            ' placeholder loop.
            Dim num As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting


            With (dest)
                ' Edit flags are mapped member by member through CCommon.GetEditFlag rather than
                ' cast.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The source flags are strings here; ChengeBoolean turns an empty one into
                    ' False.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                Dim authType As String
                With .AuthMode
                    ' authType is read later, inside the server-setting block, to decide whether
                    ' the server list gets real entries.
                    authType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean( _
                                                                  source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)

                            .IsEnableScan = Common.CCommon.ChengeBoolean( _
                                                                  source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean( _
                                                                     source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean( _
                                                                  source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean( _
                                                                       source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean( _
                                                                 source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Boolean in the source and are copied as they
                            ' are. The block that follows sets each V53 field ending in 2 to "All"
                            ' when the matching source Boolean is True and "Off" otherwise, so
                            ' "BlackOnly" never appears at the server level, unlike in the
                            ' public-user block further down.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            'V3.5.5.1 Add below
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            'V3.5.5.1 Add end
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' Both lists are replaced with new ones rather than appended to, so
                        ' entries in a passed-in dest are discarded; with an empty source domain
                        ' list the copy loop runs zero times.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For num = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                      ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(num), Nothing))
                        Next
                        ' MaxofIndex is the first index still needing a placeholder. The branches
                        ' below raise it past the entries they add, and placeholders fill up to
                        ' index 20, so the list always ends with twenty entries: an auth type
                        ' other than "Server" gives 20 placeholders, and Nds or Ntlm gives one
                        ' server entry plus 19 placeholders.
                        Dim MaxofIndex As Integer = 1
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Real server entries are only built when the auth type is "Server"; a
                        ' ServerType other than the three cases below adds nothing and leaves
                        ' MaxofIndex at 1.
                        If authType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The primary entry from ConvertList(ServerSetting) takes
                                    ' index 1, so domain entries start the count at 2.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add( _
                                              ConvertList(source.AuthMode.ServerSetting))
                                    MaxofIndex = 2
                                    For num = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries are added (num 0 to 18), and
                                        ' later domains are skipped. With 3 domains MaxofIndex
                                        ' ends at 5 and placeholders fill 5 to 20, giving 1 + 3 +
                                        ' 16 = 20 entries; with 25 domains it ends at 21 and no
                                        ' placeholders are added.
                                        If num < 19 Then
                                            .AuthenticationServerInfoList.Add( _
                                                      ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(num)))
                                            MaxofIndex = MaxofIndex + 1
                                        End If

                                    Next
                                Case "Nds"
                                    ' DefaultServer "1" points at the single primary entry, which
                                    ' ConvertList(ServerSetting) gives Index "1".
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add( _
                                              ConvertList(source.AuthMode.ServerSetting))
                                    MaxofIndex = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add( _
                                              ConvertList(source.AuthMode.ServerSetting))
                                    MaxofIndex = 2

                            End Select
                        End If
                        ' Placeholders are only added while MaxofIndex is at most 20, and each one
                        ' carries just an Index.
                        If MaxofIndex <= 20 Then
                            For num = MaxofIndex To 20
                                Dim obj As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                obj.Index = num.ToString
                                .AuthenticationServerInfoList.Add(obj)
                            Next
                        End If

                    End With

                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' Public-user identity, password and track fields are copied unchanged; only
                    ' the limit, print, send and function flags below go through ChengeBoolean.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' Limit values are copied as they are; only the on/off flags are converted
                        ' from strings.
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
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' These fields combine the function flag with colour capability, reading
                        ' the source's Boolean Is properties rather than the string fields
                        ' converted above. With print enabled, colour print gives "All" and
                        ' black-and-white print alone gives "BlackOnly"; if neither print flag is
                        ' True, EnablePrint2 is not assigned and keeps the value dest already had.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same rule as print, keyed on the same colour and
                        ' black-and-white print flags.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan uses the colour send flag instead of the print flags, so an enabled
                        ' scan always gets a value: "All" with colour send, otherwise "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule: with neither print flag True the field is
                        ' left unassigned.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows the scan rule, keyed on the colour send flag.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        '''  ActiveDirectoryの登録情報を設定する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換先情報</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                    ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                               As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Used to fill ActiveDirectoryDomainInfoList; index, entry and domain are copied as
            ' strings without conversion, and dest is created when the caller passes Nothing.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With (dest)
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
        ''' <summary>
        ''' AuthenticationServerInfoの登録情報を設定する
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the primary server entry at Index "1" with IsEntryInfo True, naming the
            ' server after the domain or tree that matches ServerType. For a ServerType other than
            ' the three handled, the new entry is returned with none of these set.
            Dim objNew As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objNew
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Whether EditFlag is a field or a property, VB writes SetEditFlag's
                        ' result back to it through the ByRef argument.
                        SetEditFlag(objNew.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(objNew.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(objNew.EditFlag)
                End Select
            End With

            Return objNew
        End Function
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds one Active Directory server entry from a domain record, keeping the source's
            ' own Index string and converting its Entry text to IsEntryInfo through ChengeBoolean.
            Dim objNew As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objNew
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(objNew.EditFlag)
            End With

            Return objNew
        End Function
        ''' <summary>
        ''' Turns Modified into Appended and leaves every other flag unchanged; every server entry
        ''' built by the ConvertList overloads passes through it.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
