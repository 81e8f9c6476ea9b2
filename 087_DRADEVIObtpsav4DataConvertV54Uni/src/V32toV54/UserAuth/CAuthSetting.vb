' Converts 3.2 authentication settings into the 5.4 authentication-setting model. ConvertItem
' walks the common, auth-mode, server, track and public-user sections, turning string flags into
' Booleans through CCommon. It derives the newer "All"/"BlackOnly"/"Off" function limits from
' Boolean source flags and builds a fixed twenty-slot authentication server list. The three
' ConvertList overloads, told apart by parameter type and count, supply the list items: domain
' copies, the primary server entry and per-domain server entries. SetEditFlag is applied to each
' server entry built from source data, so an Appended flag becomes Registered.
Namespace V32toV54.UserAuth
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 認証設定を変換するクラスです
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Class CAuthSetting

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 認証設定を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v4.DataObjectV54.Device.UserAuth.CAuthSetting) As v4.DataObjectV54.Device.UserAuth.CAuthSetting
            ' intIndex is shared by the domain-copy loop, the server-list loop and the padding
            ' loop. Each For resets it, so no value carries over from one loop to the next.
            Dim intIndex As Integer = 0
            If dest Is Nothing Then
                dest = New v4.DataObjectV54.Device.UserAuth.CAuthSetting
            End If

            Dim strAuthType As String
            Dim intServerIndex As Integer
            Dim oServerInfo As v4.DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Every nested section is written through With without being created here. This covers
            ' CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and
            ' its limit objects. Both dest and source must already hold non-Nothing instances of
            ' them, or a NullReferenceException is raised.
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Source flags in these sections are strings. ChengeBoolean maps an empty
                    ' value to False and otherwise parses it, so for example "True" gives True.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    ' The auth type is kept in a local so the "Server" test further down can read
                    ' it from inside the nested With blocks on dest.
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
                            ' IsEnableScanToUsb is copied directly with no string conversion.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The "2" limits on the server setting are derived from the source's
                            ' Boolean IsEnable* properties, not from the string values converted
                            ' above. They take only "All" or "Off"; for example, IsEnableCopy True
                            ' gives EnableCopy2 "All".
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
                        ' A new 5.4 domain list replaces any existing one and receives a copy of
                        ' every source domain entry, unlike the server list below, which is
                        ' capped. A zero count runs the loop zero times.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing as a second argument selects the two-parameter
                            ' ConvertList overload, which returns a domain-info object rather than
                            ' a server entry.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                        Next

                        ' intServerIndex holds the next free slot number in the twenty-slot server
                        ' list. It stays 1 when no server entry is added, so the padding loop then
                        ' fills all twenty slots.
                        intServerIndex = 1
                        .AuthenticationServerInfoList = New v4.DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only the "Server" auth type adds real server entries. Other auth types,
                        ' and server types other than the three listed, leave the whole list to
                        ' the padding step.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the stored
                                    ' default domain rather than slot "1". Slot 1 holds the
                                    ' primary domain from the server setting.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerIndex = 2
                                    ' The loop visits every domain but adds only the first 19
                                    ' (intIndex 0 to 18), so together with slot 1 the list holds
                                    ' at most 20 entries. With 3 domains intServerIndex ends at 5;
                                    ' with 25 it ends at 21. The added entries take their Index
                                    ' from the source domain, not from their position.
                                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If intIndex < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                            intServerIndex += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' NDS and NTLM have a single server, so the default is slot
                                    ' "1" and only slot 1 is filled.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerIndex = 2
                            End Select
                        End If

                        ''残りのサーバ情報を空で作成
                        If intServerIndex <= 20 Then
                            For intIndex = intServerIndex To 20
                                oServerInfo = New v4.DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                oServerInfo.Index = intIndex.ToString
                                .AuthenticationServerInfoList.Add(oServerInfo)
                            Next
                        End If
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Public user settings, including the password, are copied field by field as
                ' given; only the flag strings go through ChengeBoolean.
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
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' For print, print-send and copy, the public-user limit becomes "All" when
                        ' colour printing is allowed, "BlackOnly" when only black-and-white
                        ' printing is, and "Off" when the function is disabled. If the function is
                        ' enabled with neither print flag set, the field keeps whatever value dest
                        ' already had. Example: IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give "BlackOnly".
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
                        ' Scan and fax send depend only on colour sending. Enabled with
                        ' ColorSend.IsSend True gives "All", and enabled without it gives
                        ' "BlackOnly", so these two fields are always set.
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
                    ' Limit values are copied unchanged; only the on/off and permission strings
                    ' are converted. The 5.4 IsPrint and IsSend flags come from the source string
                    ' fields, not from the Boolean ones read above.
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

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ActiveDirectoryドメイン情報を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                          ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' When dest is Nothing a new domain-info object is created and, since dest is ByRef,
            ' also handed back through the argument.
            If dest Is Nothing Then
                dest = New v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            ' Index and Entry are assigned directly, whereas the server-entry overload below
            ' parses Entry with ChengeBoolean.
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' サーバ設定から認証サーバ情報を作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the slot 1 server entry from the server setting. Each recognised type sets
            ' Index "1", marks the entry as in use and fills only that type's detail object. An
            ' unrecognised type returns a new entry with none of these fields set.
            Dim oServerInfo As New v4.DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With oServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a member passed ByRef, so VB writes the changed value back
                        ' to the entry after the call.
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

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ActiveDirectoryドメイン情報から認証サーバ情報を作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds one Active Directory server entry from a 3.2 domain. Its Index is taken from
            ' the source, and IsEntryInfo comes from parsing the Entry string, so an empty Entry
            ' gives False.
            Dim oServerInfo As New v4.DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With oServerInfo
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return oServerInfo
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 編集フラグを設定する
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' -----------------------------------------------------------------------------
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag)
            ' Only Appended is changed, to Registered; every other flag, including whatever
            ' default a new entry has, is left as it is.
            Select Case enmEditFlag
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class
End Namespace
