' Converts V30 user authentication settings into the V34 object graph. ConvertItem walks the
' source section by section (common mode, auth mode with its server setting, track mode, public
' user setting), copying strings as they are and converting string flags through
' CCommon.ChengeBoolean and the edit flag through CCommon.GetEditFlag. For the server setting it
' also builds a 20-slot AuthenticationServerInfoList, using two ConvertList overloads to make
' entries from the server setting and from the Active Directory domain entries, then padding with
' blank entries. SetEditFlag adjusts the edit flag of the entries those overloads build.
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.Common
'
Namespace V30toV34.UserAuth
    '
    Public Class CAuthSetting
        '
        '/********************************************************************************************/
        '/*  @fn - ConvertItem
        '/*  @description - convert to v34
        '/*  @param - source, dest (CAuthSetting)
        '/*  @return - 
        '/*  @note - 
        '/********************************************************************************************/
        '
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting) As bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
            Dim intRow As Integer = 0
            ' Keeps the V30 auth type; it alone decides below whether any real server entries go
            ' into AuthenticationServerInfoList.
            Dim strAuthType As String

            ' dest is ByRef, so a newly made setting also reaches the caller's variable. The
            ' nested parts are written and read without checks on both sides (CommonMode,
            ' AuthMode, TrackMode, PublicUserSetting and their children), so none of them may be
            ' Nothing.
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting

            With dest
                ' GetEditFlag returns the V34 enum default for any V30 member it does not list.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                '
                With .CommonMode '1
                    .LimitAction = source.CommonMode.LimitAction
                    ' V30 keeps these switches as strings. Like every Is-prefixed field below,
                    ' they go through ChengeBoolean, so "" becomes False and text CBool cannot
                    ' read throws.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode '2
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    '
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With

                        '
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' The domain, NTLM and NDS fields are all copied whatever ServerType is,
                        ' so values for server types not in use carry over too.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '
                        .ActiveDirectoryDomainInfoList = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        '
                        For intRow = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            '
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intRow), Nothing))

                        Next
                        '
                        Dim intServerIndex As Integer = 1
                        ' Both lists are rebuilt from scratch on every call, so any entries dest
                        ' already held are dropped. Every path below leaves this list with exactly
                        ' 20 entries.
                        .AuthenticationServerInfoList = New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only AuthType "Server" adds real entries. Any other type, or an unlisted
                        ' ServerType, leaves intServerIndex at 1, so all 20 slots become blank
                        ' entries indexed "1" to "20".
                        Select Case strAuthType
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        ' For Active Directory the default server is the V30
                                        ' default domain value itself, while Nds and Ntlm below
                                        ' point at slot "1".
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        ' Slot 1 is now taken, so counting continues from 2. The
                                        ' domain loop adds at most 19 more entries (intRow 0 to
                                        ' 18), keeping the list at 20.
                                        intServerIndex = 2
                                        For intRow = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            '
                                            If intRow < 19 Then
                                                ' The entry keeps the V30 domain entry's own Index,
                                                ' while intServerIndex only counts the slots taken.
                                                ' Example: 3 domain entries leave intServerIndex at
                                                ' 5, so blank slots "5" to "20" follow, giving 20
                                                ' entries in all.
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intRow)))
                                                intServerIndex = intServerIndex + 1
                                            End If

                                        Next
                                    Case "Nds"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intServerIndex = 2
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intServerIndex = 2
                                End Select
                        End Select
                        ' After 19 domain entries intServerIndex is 21, all 20 slots are filled,
                        ' and no blanks are added.
                        If intServerIndex <= 20 Then
                            For intRow = intServerIndex To 20
                                '
                                Dim objV34AuthenticationServerInfo As New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A blank slot carries only its index; every other field keeps
                                ' whatever a new CAuthenticationServerInfo starts with.
                                objV34AuthenticationServerInfo.Index = intRow.ToString
                                .AuthenticationServerInfoList.Add(objV34AuthenticationServerInfo)
                            Next
                        End If
                        '
                    End With
                End With

                With .TrackMode '3
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public user values, including Password, AuthNo and the numeric limits below, are
                ' copied as they stand; only the on/off switches are converted.
                With .PublicUserSetting '4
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
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    End With
                    ' 
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            ConvertItem = dest
            '
        End Function

        ''' <summary>
        ''' Copies a V30 domain entry into a V34 domain entry field for field. Entry stays a string
        ''' here, unlike in the server-slot overload. Like ConvertItem, it fills a ByRef target and
        ''' creates the target when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV34ActiveDirectoryDomainInfo As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If objV34ActiveDirectoryDomainInfo Is Nothing Then objV34ActiveDirectoryDomainInfo = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With objV34ActiveDirectoryDomainInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                .Entry = objV30ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With
            Return objV34ActiveDirectoryDomainInfo
        End Function
        ''' <summary>
        ''' Makes the slot-1 server entry from the server setting, taking ServerName from the domain
        ''' or NDS tree and filling the info block that matches the type. A ServerType other than
        ''' the three listed returns a new entry with nothing set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ServerSetting As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '
            Dim objV34AuthenticationServerInfo As New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objV34AuthenticationServerInfo
                Select Case objV30ServerSetting.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        ' Passing the EditFlag property ByRef lets SetEditFlag write its result
                        ' back to the property.
                        Call SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                        Call SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain
                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                        Call SetEditFlag(.EditFlag)
                End Select

            End With
            Return objV34AuthenticationServerInfo
        End Function
        ''' <summary>
        ''' Turns one extra Active Directory domain entry into a server slot. Unlike slot 1,
        ''' IsEntryInfo comes from the V30 Entry string, so "" gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '
            Dim objV34AuthenticationServerInfo As New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objV34AuthenticationServerInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                .IsEntryInfo = CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                Call SetEditFlag(.EditFlag)
            End With
            Return objV34AuthenticationServerInfo
        End Function
        ''' <summary>
        ''' Changes only OnErrorDuplicate to Modified; every other edit flag is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enmEditFlag = bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
