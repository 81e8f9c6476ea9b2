' Builds the V53 user-authentication settings from a V322 CAuthSetting. ConvertItem walks the
' source section by section: common mode, auth mode with its server setting, track mode and public
' user. Along the way it turns string flags into Booleans through ChengeBoolean and derives the
' V53 "All", "BlackOnly" and "Off" function-limit strings from the source's Boolean flags. The
' ConvertList overloads map single items: a domain entry to its V53 twin, the primary server
' setting to the first authentication-server slot, and a domain entry to a further slot. The
' authentication-server list always ends with twenty entries, and SetEditFlag turns Registered
' into Appended on entries that ConvertList builds.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V322toV53.Common.CCommon

Namespace V322toV53.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef, so when it is Nothing the new object is also written back to the caller's
    ''' variable. Every section of source is read without a check: CommonMode, AuthMode with its
    ''' ServerSetting and FunctionLimit, TrackMode, and PublicUserSetting with its print, send and
    ''' function-limit parts. A Nothing section throws NullReferenceException.
    ''' </summary>
    Public Shared Function _
           ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
           ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
        ' Loop counter reused by both domain-list loops below.
        Dim i As Integer = 0
        Dim strAuthMode As String
        ' Next free slot number (1-based) in the twenty-entry authentication-server list; the
        ' padding loop starts from it.
        Dim indexServer As Integer

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        With dest
            .EditFlag = GetEditFlag(source.EditFlag)

            '---------------------------CommonMode------------------------------------------------
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' V322 keeps these flags as strings; ChengeBoolean maps empty text to False and
                ' parses the rest.
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            '--------------------------------------------------------------------------------------------

            '---------------------------AuthMode-----------------------------------------------
            With .AuthMode
                ' Saved copy of the auth type; the server-list branch below tests this value.
                strAuthMode = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)
                'Server Setting
                With .ServerSetting
                    ' Device Function Limit
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two are already Boolean in V322 and are copied as is.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' The V53 "...2" strings for the server function limit have only two
                        ' states, "All" or "Off". They are read from the source's Boolean
                        ' IsEnable* properties, not from the string fields converted above.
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

                    'Server Setting Information

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces whatever dest held, and every source domain is copied
                    ' with no cap. Each becomes a new object, since Nothing is passed as dest.
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                    Next


                    indexServer = 1

                    ' Also rebuilt from empty, so a reused dest keeps none of its old server
                    ' entries.
                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                    ' Only auth type "Server" fills real entries. For any other auth type, or a
                    ' server type outside the three cases, indexServer stays 1 and the list
                    ' becomes twenty blank entries.
                    If strAuthMode = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default-domain
                                ' text. The primary domain takes slot 1, leaving room for 19 more.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                indexServer = 2

                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' i < 19 caps the extra domains at 19. With 25 domains, 19 are
                                    ' added, indexServer reaches 21 and no padding follows, for 20
                                    ' entries in all. With 3 domains, indexServer ends at 5.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                        indexServer = indexServer + 1
                                    End If
                                Next

                            Case "Nds"
                                ' NDS and NTLM have a single server; DefaultServer "1" names slot
                                ' 1, which the primary setting fills.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                indexServer = 2

                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                indexServer = 2
                        End Select
                    End If

                    ' Pads from indexServer through 20 with blank entries whose Index is the slot
                    ' number. For example, three extra domains leave indexServer at 5, so slots 5
                    ' to 20 (16 entries) are added. Nds or Ntlm pads slots 2 to 20. Entries that
                    ' come from domains keep their source Index instead.
                    If indexServer <= 20 Then
                        For index As Integer = indexServer To 20
                            Dim AuthenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            AuthenticationServerInfo.Index = index.ToString
                            .AuthenticationServerInfoList.Add(AuthenticationServerInfo)
                        Next
                    End If

                End With

            End With
            '--------------------------------------------------------------------------------------------

            '----------------TrackMode------------------------------------------------------------
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            '--------------------------------------------------------------------------------------------

            'PublicUserSetting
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
                'Total Print
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    ' LimitOn and Print are strings in V322 and become Booleans here; Limit is
                    ' copied as is.
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                End With
                'B/W Print
                With .BwPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'Color Print
                With .ColorPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'User Color Send
                With .ColorSend
                    .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

                'Function Limit
                With .FunctionLimit
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' Public-user print limits have three states, read from the source's Boolean
                    ' properties: "All" when colour printing is allowed, "BlackOnly" when only
                    ' black-and-white is, and "Off" when the function is disabled. If the function
                    ' is enabled but neither print flag is True, EnablePrint2 is not assigned and
                    ' keeps the value already in dest.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Same three-state rule as print, driven by the same colour and
                    ' black-and-white print flags; the unassigned case applies here too.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan is keyed on the colour-send flag instead and has only two enabled
                    ' states, so EnableScan2 is always assigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the print rule, including leaving EnableCopy2 unassigned when
                    ' neither print flag is True.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the scan rule, keyed on ColorSend.IsSend.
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

            End With

        End With

        Return dest
    End Function

    '==========================================================================
    '
    ' Name   : ConvertList
    '
    ' Param  : source as CActiveDirectoryDomainInfo
    '            dest as CActiveDirectoryDomainInfo
    ' Return : CActiveDirectoryDomainInfo
    ' Summary: Convert CActiveDirectoryDomainInfo to the new CActiveDirectoryDomainInfo
    '
    '==========================================================================
    Public Shared Function _
    ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
    As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' A Nothing dest is replaced by a new object and written back through ByRef. The three
        ' fields are copied without conversion, so Entry stays text here.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds slot 1 of the authentication-server list from the primary server setting. ServerName
    ''' is the domain for ActiveDirectory, the tree for Nds and the domain for Ntlm. For any other
    ''' ServerType no case matches and a blank entry is returned; ConvertItem calls this only inside
    ''' matching cases.
    ''' </summary>
    Public Shared Function _
        ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo


        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest

            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    With dest
                        ' EditFlag is passed ByRef; when it is a property, VB copies the value
                        ' back after the call, so a Registered flag on the new entry becomes
                        ' Appended either way.
                        SetEditFlag(.EditFlag)
                    End With

                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    With dest
                        SetEditFlag(.EditFlag)
                    End With


                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    With dest
                        SetEditFlag(.EditFlag)
                    End With

            End Select

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a further Active Directory slot from one domain entry, keeping the source's Index
    ''' text rather than a slot number.
    ''' </summary>
    Public Shared Function _
        ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo


        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            .Index = source.Index
            ' Entry goes through ChengeBoolean, so empty text reads as False.
            .IsEntryInfo = ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            With dest
                SetEditFlag(.EditFlag)
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Only Registered is changed, to Appended; every other value passes through untouched.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub


End Class
End Namespace
