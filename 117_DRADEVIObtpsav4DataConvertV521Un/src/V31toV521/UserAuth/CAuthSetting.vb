' Converts a V3.1 user authentication settings object into its V5.21 counterpart. ConvertItem
' walks the source section by section (common mode, authentication mode with its server settings,
' track mode, public user) and writes into a destination that it creates when none is passed. The
' three ConvertList overloads are chosen by argument type and count. The first turns an Active
' Directory domain entry into the new domain entry, the second turns the V3.1 server setting into
' the first authentication server entry, and the third turns each domain entry into a further
' server entry. The authentication server list always ends with exactly twenty entries, padded
' with placeholders that carry only an Index, and SetEditFlag is applied to every real server
' entry.
Option Explicit On

Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V31toV521.Common

Namespace V31toV521.UserAuth
    ''' <summary>
    ''' User Authentication -> System Authentication Settings Class
    ''' </summary>
    Public Class CAuthSetting

        ''' -------------------------------------------------------------------------
        ''' <summary>
        ''' User Authentication -> System Authentication Settings Change processing
        ''' </summary>
        ''' <param name="source">User Authentication -> System Authentication Settings Information V31</param>
        ''' <param name="dest">User Authentication -> System Authentication Settings Information V521</param>
        ''' <returns></returns>
        ''' -------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting _
                                  , ByRef dest As psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting) _
        As psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting

            ' One loop counter serves the domain-list copy, the Active Directory server-entry loop
            ' and the padding loop. Each For statement resets it, so no value carries from one
            ' loop to the next.
            Dim intIndex As Integer = 0

            '================================
            'Create a new instance
            '================================
            If dest Is Nothing Then
                ' dest is ByRef, so when the caller passes Nothing, its own variable also receives
                ' this new instance as well as the return value.
                dest = New psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
            End If

            With dest
                '================================
                'EditFlag Conversion
                '================================
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '================================
                'Common Mode
                '================================
                With .CommonMode
                    ' LimitAction is copied as it stands, while each V3.1 On or Enable field is
                    ' turned into an Is-prefixed Boolean through ChengeBoolean, a pattern used
                    ' throughout this method.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '================================
                'Authentication Mode
                '================================
                Dim strServer As String
                With .AuthMode
                    ' AuthType is kept in strServer for the later test that decides whether any
                    ' real authentication server entry is built.
                    strServer = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '================================
                    'Server Setting
                    '================================
                    With .ServerSetting

                        '-- Function Limits
                        With .FunctionLimit
                            ' Each Is-prefixed dest flag comes from the V3.1 EnableXxx field
                            ' through ChengeBoolean. The separate '2' fields below are instead
                            ' driven by the source's IsEnableXxx properties.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' In server mode the '2' fields only ever take All or Off, with no
                            ' BlackOnly level as in the public user section. Box has no '2' field
                            ' to set.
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

                        ' These server identity fields are copied verbatim.
                        ' ConvertList(CServerSetting) below reads the same values again from the
                        ' source, not from dest.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        'ActiveDirectoryDomainInfoList 
                        .ActiveDirectoryDomainInfoList = New psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' A fresh list replaces whatever dest held, so converting into an existing
                        ' dest does not append duplicates. Each V3.1 domain entry is copied
                        ' one-to-one with no cap, and passing Nothing selects the two-argument
                        ' overload and forces a new instance per entry.
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                        Next

                        'AuthenticationServerInfoList Server Infomation List
                        Dim intAuthenticationServerInfoListIndex As Integer = 1
                        ' This list is also rebuilt from scratch.
                        ' intAuthenticationServerInfoListIndex holds the Index the next
                        ' placeholder would get, and it stays at 1 when no real server entry is
                        ' added.
                        .AuthenticationServerInfoList = New psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        Dim prmAuthenticationServerInfo As psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo

                        '---------------------------
                        '-- Create Server Type Info
                        '---------------------------

                        'Add normal info when you choose server. 
                        'But nothing add when you choose no server.
                        Dim strServerType As String
                        ' Only AuthType "Server" produces real entries. Any other auth type, or a
                        ' ServerType other than the three handled, leaves the counter at 1, so the
                        ' list becomes twenty placeholders indexed 1 to 20 and DefaultServer is
                        ' not assigned.
                        If strServer = "Server" Then
                            ' [Server] mode

                            strServerType = source.AuthMode.ServerSetting.ServerType

                            ' In Active Directory mode the primary entry built from the server
                            ' setting comes first, then one entry per extra domain. DefaultServer
                            ' takes the default domain name rather than an index.
                            If strServerType = "ActiveDirectory" Then
                                '-- Active Directory
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                'First write Active Directory.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                'Add new list of Active Directory
                                intAuthenticationServerInfoListIndex = 2
                                For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only domain positions 0 to 18 are taken, leaving room for
                                    ' the primary entry. With 5 domains the counter ends at 7, and
                                    ' placeholders 7 to 20 (14 of them) follow, for 20 in total.
                                    ' With 25 domains, 19 are added, the counter reaches 21 and no
                                    ' placeholders are added.
                                    If intIndex < 19 Then
                                        ' The one-argument overload is chosen here. It produces a
                                        ' server entry whose Index comes from the domain's own
                                        ' Index, not from the counter.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                        intAuthenticationServerInfoListIndex += 1
                                    End If
                                Next
                            ElseIf strServerType = "Nds" Then
                                '-- NDS
                                .DefaultServer = "1"
                                ' NDS and NTLM have a single server, so DefaultServer "1" points
                                ' at the Index "1" that ConvertList(CServerSetting) gives the
                                ' primary entry. The counter value 2 then yields placeholders 2 to
                                ' 20, nineteen of them.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAuthenticationServerInfoListIndex = 2

                            ElseIf strServerType = "Ntlm" Then
                                '-- NTLM
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAuthenticationServerInfoListIndex = 2
                            End If

                        End If

                        'If the number of item is less than the maximum, isert dummy until the maximum.
                        If intAuthenticationServerInfoListIndex <= 20 Then
                            ' Each placeholder is a blank server info with only Index set to the
                            ' counter as a string, for example "7". It keeps every other property
                            ' at its constructor default.
                            For intIndex = intAuthenticationServerInfoListIndex To 20
                                prmAuthenticationServerInfo = New psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo

                                '-- Write Dummy Data
                                prmAuthenticationServerInfo.Index = intIndex.ToString
                                .AuthenticationServerInfoList.Add(prmAuthenticationServerInfo)
                            Next
                        End If

                    End With 'Server Setting End
                End With 'Authentication Mode END

                '================================
                'Track Mode
                '================================
                With .TrackMode
                    ' The track type is copied verbatim, with no mapping between the two versions.
                    .TrackType = source.TrackMode.TrackType
                End With

                '================================
                'Public User Setting
                '================================
                With .PublicUserSetting

                    ' The public user's identity, credential and tracking fields are copied
                    ' without conversion, including Password and OverWritePassword.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName


                    '-- Function Limits
                    With .FunctionLimit
                        ' As in server mode, the Is-prefixed flags come from the V3.1 Enable
                        ' fields. The '2' fields below are derived from the source's Is-prefixed
                        ' values combined with its color and black-and-white settings.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        'In V31, copy/print settings are got from copy/print of v3.1, so get V5.21 parameter based on V3.1 parameter.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' Color print permission takes priority, so having both permissions
                            ' still gives All. If print is enabled but neither ColorPrint.IsPrint
                            ' nor BwPrint.IsPrint is true, no branch assigns EnablePrint2. It then
                            ' keeps whatever value dest already had.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                'print setting is all when Color print isprint is true
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                'print setting is black only when Color is false and Balck and white print isprint is true
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' Print-send follows the same print color rules as print, not the send
                            ' color flag. It has the same case in which an enabled value is left
                            ' unassigned.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                'print setting is all when Color print isprint is true
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                'print setting is black only when Color is false and Balck and white print isprint is true
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan uses ColorSend instead of the print flags. With only two outcomes
                        ' inside, an enabled scan is always assigned: IsSend False gives
                        ' BlackOnly.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            'scan setting is all when Color send is true
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rules: color print gives All, otherwise
                        ' black-and-white print gives BlackOnly. If neither holds, EnableCopy2 is
                        ' left as dest had it.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            'copy setting is all when Color print isprint is true
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                                'copy setting is black only when color print isprint is false and black and white print isprint is true
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'fax send setting is all when Color send is true
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax send mirrors scan. ColorSend.IsSend chooses between All and
                            ' BlackOnly, so an enabled fax send always gets a value.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    '-- Total Print
                    With .TotalPrint
                        ' Limit values are copied verbatim. Only the LimitOn flags go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    '-- Black and White Page Print
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' Setting dest IsPrint here, after the '2' fields, does not change them,
                        ' because those were derived from the source's own IsPrint values.
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    '-- Color Paper Print
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '-- Color Send
                    With .ColorSend
                        ' Only the send permission is carried over for color send. No limit fields
                        ' are set for it.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With 'Public User Setting END
            End With

            'Return Value
            Return dest
        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        ''' System Setting -> Authentication Settings -> Active Directory Domain convert
        ''' </summary>
        ''' <param name="source">Authentication Settings -> Active Directory Domain information</param>
        ''' <param name="dest">Authentication Settings -> Active Directory Domain Now information</param>
        ''' <returns></returns>
        ''' -------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                  , ByRef dest As psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            '================================
            'Create a new instance
            '================================
            If dest Is Nothing Then
                ' Because dest is ByRef, a caller passing Nothing gets the instance back both in
                ' its variable and as the return value. The call in ConvertItem passes Nothing
                ' each time, so every domain entry is a separate object.
                dest = New psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Entry is copied here as it stands, whereas the server-entry overload below
                ' converts it to a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            'Return Value
            Return dest
        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        ''' System Setting -> Authentication Settings -> Server Authentication Info convert
        ''' </summary>
        ''' <param name="source">Authentication Settings -> Server Authentication Info information</param>
        ''' <returns></returns>
        ''' -------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting _
                                  ) _
        As psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' A new instance is always created. If ServerType matches none of the three cases, the
            ' object is returned with only its constructor defaults, although ConvertItem calls
            ' this only inside matching branches.
            Dim prmAuthenticationServerInfo As New psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With prmAuthenticationServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' The primary entry always gets Index "1" and is marked as entered, which
                        ' is what DefaultServer "1" refers to in NDS and NTLM mode. ServerName
                        ' takes the domain, tree or NTLM domain according to the type.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef. VB copies its value into the
                        ' parameter and writes the result back to the property after the call.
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

            'Return Value
            Return prmAuthenticationServerInfo
        End Function

        ''' -------------------------------------------------------------------------
        ''' <summary>
        ''' System Setting -> Authentication Settings -> Server Authentication Info convert
        ''' </summary>
        ''' <param name="source">Authentication Settings -> Account Domain information</param>
        ''' <returns></returns>
        ''' -------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                  ) _
        As psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Each extra Active Directory domain becomes its own server entry, which is always a
            ' fresh instance.
            Dim prmAuthenticationServerInfo As New psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With prmAuthenticationServerInfo
                ' Index comes from the source domain entry, so the placeholder numbering in
                ' ConvertItem follows only the count of entries added, not these values.
                .Index = source.Index
                ' ChengeBoolean reads an empty Entry as False.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                ' ServerType is fixed as ActiveDirectory because ConvertItem calls this overload
                ' only in Active Directory mode.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            'Return Value
            Return prmAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Return Normal EditFlag 
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag)
            ' Only the Modified case is matched, and it assigns the same value back. Every other
            ' flag value leaves the argument as it was.
            Select Case enmEditFlag
                Case psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
    End Class
End Namespace
