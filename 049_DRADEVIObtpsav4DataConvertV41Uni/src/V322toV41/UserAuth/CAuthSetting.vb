' Converts the V322 user-authentication settings into the V41 layout. ConvertItem walks the source
' section by section, copies plain values, turns string switches into Booleans through
' CCommon.ChengeBoolean, and rebuilds two lists: the Active Directory domain list and a
' twenty-slot authentication server list. The three ConvertList overloads build the individual
' list entries. Each server entry passes through SetEditFlag, which turns an Appended flag into
' Modified. ConvertItem writes into nested objects of dest that it never creates, so those must
' already exist on dest.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V322toV41.Common

Namespace V322toV41.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' </summary>
        ''' <param name="source">source data which will be converted </param>
        ''' <param name="dest">data which is  converted </param>
        ''' <remarks></remarks>
        Shared Function ConvertItem( _
            ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
            ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting _
        ) As DataObjectV41.Device.UserAuth.CAuthSetting
            'ServerSet
            If dest Is Nothing Then
                ' dest is ByRef, so a new object created here also replaces the caller's Nothing
                ' variable; an existing dest is filled in place, and fields this method does not
                ' write keep their values.
                dest = New DataObjectV41.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The flag goes through GetEditFlag, which maps by member name rather than copying
                ' the numeric value.
                .EditFlag = common.CCommon.GetEditFlag(source.EditFlag)


                'AuthMode
                'NOTE CommonMode
                With .CommonMode
                    ' CommonMode, AuthMode and the other nested source groups are read without
                    ' null checks, so a source missing any of them throws NullReferenceException.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                Dim sAuthType As String
                ' Tested below to decide whether real server entries are built; the same value is
                ' also copied to AuthMode.AuthType.
                sAuthType = source.AuthMode.AuthType
                Dim iNumberofServer As Integer

                'NOTE AuthMode
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    '#5619 Control Interface
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    '#5619 Control Interface
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'ServerSetting
                    With .ServerSetting
                        'FunctionLimit
                        With .FunctionLimit
                            ' V322 keeps these switches as strings, so each goes through
                            ' ChengeBoolean: an empty string means disabled and unparseable text
                            ' throws.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            'Insert by #12144
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            'end insert by #12144
                            'Insert by #12987
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            'end #12987
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            '#12101
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            '#5619 Control Interface
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            '#5619 Control Interface
                        End With
                        'Setting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '#18633 DefaultActiveDirectoryDomain
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '#18633 end
                        .ActiveDirectoryDomainInfoList = New Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Rebuilt as a new list that copies every source domain entry one for one
                        ' through the two-argument ConvertList; unlike the server list below, it
                        ' has no upper bound.
                        For iCount As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList. _
                                Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount), Nothing))
                        Next

                        ' iNumberofServer is the next free slot index in the server list; slot 1
                        ' holds the main server, so the counter starts at 1 and becomes 2 once
                        ' that server is added.
                        iNumberofServer = 1
                        .AuthenticationServerInfoList = New Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only the "Server" auth type fills real server entries; for any other
                        ' type the list ends up as twenty blank slots with indexes "1" to "20".
                        If sAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the configured
                                    ' default domain, while Nds and Ntlm use the slot index "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList. _
                                        Add(ConvertList(source.AuthMode.ServerSetting))
                                    iNumberofServer = 2

                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        ' At most 19 extra domains are added (i from 0 to 18), so
                                        ' with slot 1 the list holds at most 20 real entries; with
                                        ' 25 domains, 19 are added, iNumberofServer reaches 21 and
                                        ' no padding follows.
                                        If i < 19 Then

                                            ' These entries keep the index stored in each source
                                            ' domain rather than the slot counter, which only
                                            ' counts them.
                                            .AuthenticationServerInfoList. _
                                                Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            iNumberofServer += 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iNumberofServer = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iNumberofServer = 2
                            End Select
                        End If

                        ' Pads the list with blank entries up to index 20. For example, Active
                        ' Directory with 3 domains gives slot 1 plus three domains, leaving
                        ' iNumberofServer at 5, then blanks "5" to "20", 20 entries in all. A
                        ' ServerType other than the three known ones leaves the counter at 1,
                        ' giving twenty blanks.
                        If iNumberofServer <= 20 Then
                            For iCount As Integer = iNumberofServer To 20
                                Dim objAuthenticationServerInfo As New Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A blank entry carries only its slot index as a string; its other
                                ' fields keep the constructor's defaults.
                                objAuthenticationServerInfo.Index = iCount.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With

                End With

                'TrackMode
                With .TrackMode
                    ' Only TrackType is carried over from the V322 track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'public_user
                With .PublicUserSetting
                    ' The public user settings, including the password, are copied unchanged; only
                    ' the On, Print and Send switches below need string-to-Boolean conversion.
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
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        '#5619 Control Interface
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        '#5619 Control Interface
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    End With
                    'TotalPrint
                    With .TotalPrint
                        ' Limit values are copied as they are, while each LimitOn switch goes
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'ColorSend
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList( _
                ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                ) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Same ByRef pattern as ConvertItem: a Nothing dest is replaced by a new object that
            ' the caller also receives.
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                ' A direct copy of the domain entry in which Entry is assigned as is, unlike the
                ' single-argument overload, which converts it with ChengeBoolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        Public Shared Function ConvertList( _
                            ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) _
                            As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim destAuthenticationServerInfo As New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With destAuthenticationServerInfo
                ' Builds the slot-1 server entry from the single server configured in V322, with
                ' Index always "1" and IsEntryInfo True; an unknown ServerType returns a new entry
                ' holding only its constructor defaults.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        ' The server name is the domain for Active Directory, the tree for Nds,
                        ' and the domain for Ntlm.
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written into, not created,
                        ' so the new entry must already provide them.
                        .ActiveDirectoryInfo. _
                            ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        With destAuthenticationServerInfo
                            ' EditFlag is passed ByRef; if it is a property, VB copies the value
                            ' back after the call, so the change still lands on the entry.
                            SetEditFlag(.EditFlag)
                        End With
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree

                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        With destAuthenticationServerInfo
                            SetEditFlag(.EditFlag)
                        End With
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        With destAuthenticationServerInfo
                            SetEditFlag(.EditFlag)
                        End With
                End Select
            End With
            Return destAuthenticationServerInfo
        End Function

        Public Shared Function ConvertList( _
                            ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                        ) As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim destAuthenticationServerInfo As New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With destAuthenticationServerInfo
                ' Used for the extra Active Directory domains: the entry keeps the source index,
                ' and the string Entry value becomes IsEntryInfo via ChengeBoolean, so an empty
                ' Entry means not entered.
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                With destAuthenticationServerInfo
                    SetEditFlag(.EditFlag)
                End With
            End With
            Return destAuthenticationServerInfo
        End Function

        Private Shared Sub SetEditFlag(ByRef enmEditFlag As Device.Common.CEnumDefine.EEditFlag)
            ' Only Appended is rewritten, to Modified; every other flag, including Deleted and
            ' Registered, is left as it was. Because the entries here are newly constructed, the
            ' result depends on the flag their constructor sets.
            Select Case enmEditFlag

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
