' Converts a V40 user-authentication setting into its V53 form, one field at a time. ConvertItem
' goes through the common mode, the authentication mode with its server setting, the track mode
' and the public-user setting in turn. It copies each value directly or through the CCommon
' helpers, and it derives the new "All", "BlackOnly" and "Off" restriction strings from the old
' enable flags. The ConvertList overloads turn single server or Active Directory domain entries
' into V53 list items. SetEditFlag marks the generated server entries as appended.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V40toV53.UserAuth
    ''' <summary>
    ''' Holds only shared members, so it is used without an instance and keeps no state between
    ''' calls.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest from source and returns that same object. When dest is Nothing, a new V53
        ''' setting is created and, because dest is ByRef, handed back to the caller as well.
        ''' Members not assigned here keep whatever dest already held, while both server lists are
        ''' always replaced by new ones. source and its nested sections are read without Nothing
        ''' checks.
        ''' </summary>
        Public Shared Function ConvertItem( _
                        ByVal source As V40.Device.UserAuth.CAuthSetting, _
                        ByRef dest As V53.Device.UserAuth.CAuthSetting) As  V53.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New V53.Device.UserAuth.CAuthSetting()
            End If
            ' One loop counter is reused by the domain-list copy, the Active Directory server loop
            ' and the padding loop.
            Dim index As Integer = 0
            With dest
                ' The edit flag is translated through GetEditFlag rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                '---------------------------------------------------------------------------------------
                '共通モード
                '---------------------------------------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Old on/off values become Booleans through ChengeBoolean, whereas LimitAction
                    ' above is copied unchanged.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                '---------------------------------------------------------------------------------------
                '認証モード
                '---------------------------------------------------------------------------------------
                Dim wAuthenticationStartType As String
                ' wIndex is the next server-list slot number to pad from. It starts at 1, so when
                ' no server entries are added the padding fills all 20 slots.
                Dim wIndex As Integer
                With .AuthMode
                    ' The source authentication type is kept aside so the server-list build below
                    ' can test for "Server".
                    wAuthenticationStartType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    '--------------------------------------------
                    'サーバー設定
                    '--------------------------------------------
                    With .ServerSetting
                        ' サーバー承認制限
                        With .FunctionLimit
                            .IsEnablePrint = _
                                Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = _
                                Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = _
                                Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = _
                                Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = _
                                Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = _
                                Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two flags are already Boolean in source, so they are copied
                            ' without ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit. _
                                                                        IsEnableAddressManualInput

                            ' Each "2" setting comes from the matching source IsEnable flag: True
                            ' gives "All" and False gives "Off". The server limit has no
                            ' "BlackOnly" case, unlike the public-user limit below.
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

                        ' The domain list is rebuilt from scratch, so entries in a passed-in dest
                        ' are dropped. Each source entry maps to one V53 domain entry in the same
                        ' order.
                        .ActiveDirectoryDomainInfoList = New V53.Device.UserAuth.Parameter. _
                                                                        CActiveDirectoryDomainInfoList()
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing selects the two-argument overload, which creates a
                            ' fresh CActiveDirectoryDomainInfo for every entry.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList( _
                                                        source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                        Next
                        '個別認証サーバー設定
                        wIndex = 1
                        ' The authentication server list always ends with 20 entries: entries
                        ' derived from the server setting come first, followed by blank
                        ' placeholders.
                        .AuthenticationServerInfoList = New _
                                                    V53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Only server authentication produces real entries. For any other
                        ' authentication type, or a server type not matched below, wIndex stays 1
                        ' and the list holds 20 blank slots numbered "1" to "20".
                        If wAuthenticationStartType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, not a slot number as for NDS and NTLM.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    wIndex = 2
                                    ' The primary domain takes slot 1, so at most 19 extra domains
                                    ' fit. Domains past the 19th are left out of this list but
                                    ' remain in ActiveDirectoryDomainInfoList above. Example: 3
                                    ' domains give 4 entries and leave wIndex at 5.
                                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If index < 19 Then
                                            ' The one-argument overload is chosen here, so each
                                            ' domain becomes a CAuthenticationServerInfo. Its
                                            ' Index comes from the source domain entry, not from
                                            ' wIndex.
                                            .AuthenticationServerInfoList.Add(ConvertList( _
                                                    source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                            wIndex += 1
                                        End If
                                    Next
                                ' NDS and NTLM each produce only the primary entry built from the
                                ' server setting, with "1" as the default server.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    wIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    wIndex = 2
                            End Select
                        End If

                        ' With 19 or more domains wIndex reaches 21 and no padding is added.
                        ' Example: Nds leaves wIndex at 2, so slots "2" to "20" are added as empty
                        ' entries, giving 20 in total.
                        If wIndex <= 20 Then
                            For index = wIndex To 20
                                Dim wAuthenticationServerInfo As New V53.Device.UserAuth.Parameter. _
                                                                            CAuthenticationServerInfo()
                                ' Placeholders carry only their slot number as Index; every other
                                ' member keeps the new object's defaults.
                                wAuthenticationServerInfo.Index = index.ToString()
                                .AuthenticationServerInfoList.Add(wAuthenticationServerInfo)
                            Next
                        End If
                    End With

                End With
                '---------------------------------------------------------------------------------------
                'トラックモード
                '---------------------------------------------------------------------------------------
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                '---------------------------------------------------------------------------------------
                '公共ユーザー設定
                '---------------------------------------------------------------------------------------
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
                    ' 公共ユーザー承認制限
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit. _
                                                                        EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit. _
                                                                    EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit. _
                                                                    EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit. _
                                                                    EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit. _
                                                                    EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit. _
                                                                    EnableBox)
                        ' Already Boolean in source, so copied directly, as in the server limit.
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        ' The print allowance is "All" when color printing is allowed and
                        ' "BlackOnly" when only black-and-white printing is. If printing is
                        ' enabled but neither flag is set, EnablePrint2 is not assigned and keeps
                        ' its earlier value. These checks read the source's IsPrint and IsSend, so
                        ' they do not depend on the ColorPrint and BwPrint blocks assigned further
                        ' down.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print sending follows the same rule as printing, including the case
                        ' where no value is assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan has no unassigned case: an enabled scan is "All" when color sending
                        ' is allowed and "BlackOnly" otherwise.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print rule, keyed on the print flags rather than the
                        ' send flags.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax follows the scan rule, keyed on color sending.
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
                    ' 総印字制限
                    With .TotalPrint
                        ' Limits are copied as they are; only the on/off switches go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' B/W印刷の印字
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' Print becomes the V53 IsPrint Boolean here, while the allowance strings
                        ' above used the source's own IsPrint.
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' Color印刷印字
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' Color送信印字
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            ' The returned object is the same one now held in dest.
            Return dest
        End Function

        ''' <summary>
        ''' Copies the index, entry flag and domain name into a V53 domain entry, creating the entry
        ''' when dest is Nothing. It returns dest, which the ByRef parameter also hands back.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As  _
                                    V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds the primary server entry, always in slot "1", from the single-server fields of a
        ''' V40 server setting. ServerName takes the domain, the tree or the NTLM domain according
        ''' to ServerType.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CServerSetting) As  _
                                    V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim authenticationServerInfo As New V53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With authenticationServerInfo
                ' A ServerType other than the three listed returns an entry with none of these
                ' members set and its edit flag untouched.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so Visual Basic copies its value in
                        ' and writes the possibly changed value back after SetEditFlag returns.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For NDS the tree names the server, and the context is kept only in
                        ' NdsInfo.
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
            Return authenticationServerInfo
        End Function
        ''' <summary>
        ''' Turns one Active Directory domain entry into a server-list entry. Unlike the
        ''' server-setting overload, Index and the entry flag come from the source instead of being
        ''' fixed to "1" and True.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As  _
                                    V53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim authenticationServerInfo As New V53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With authenticationServerInfo
                .Index = source.Index
                ' Entry goes through ChengeBoolean here, while the two-argument overload copies it
                ' unchanged.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return authenticationServerInfo
        End Function

        ''' <summary>
        ''' Changes a Modified flag to Appended and leaves any other value as it is. As a result, a
        ''' converted server entry flagged Modified ends up marked Appended.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case V53.Device.Common.CEnumDefine.EEditFlag.Modified          '変更
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class
End Namespace
