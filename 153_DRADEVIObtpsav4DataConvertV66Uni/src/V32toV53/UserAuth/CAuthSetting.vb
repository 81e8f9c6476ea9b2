' Converts the V3.2 user-authentication settings into their V5.3 form, field by field. ConvertItem
' walks the source's common mode, authentication mode, track mode and public user settings,
' turning string flags into Booleans through CCommon.ChengeBoolean and deriving the newer
' "All"/"BlackOnly"/"Off" function-limit strings. The two ConvertList overloads that return
' CAuthenticationServerInfo build the V5.3 authentication server list, which ConvertItem always
' leaves at exactly twenty entries. The remaining ConvertList copies Active Directory domain
' entries one to one.
Option Strict On


imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV53.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' AuthSettingの変換(V3.2 -> V5.3)
    ''' </summary>
    ''' <param name="source">変換前のデータ(V3.2)</param>
    ''' <param name="dest">変換後データ(V5.3)</param>
    ''' <returns>変換後データ(V5.3)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(source As DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        ' When the caller passes Nothing, a new V5.3 object is created and, because dest is ByRef,
        ' it also lands in the caller's variable. An existing object is updated in place, so any
        ' field this method does not assign keeps its earlier value.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        Dim strAuthType As String
        Dim startNum As Integer
        Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        'Parameter
        With dest
            ' The nested With blocks below fill objects already present on dest (CommonMode,
            ' AuthMode, ServerSetting and so on) and never create them, so they must exist on the
            ' V5.3 object. Every source section read here must likewise be non-Nothing.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            With .AuthMode
                ' The auth type is kept in a local because inside the nested With .ServerSetting
                ' block, .AuthType would no longer refer to the auth mode, yet the server-list
                ' logic there needs it.
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    With .FunctionLimit
                        ' These Is* flags come from the source's string fields through
                        ' ChengeBoolean, so an empty string yields False.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' ScanToUsb is already a Boolean on the source and is copied unchanged.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' The server-side "2" strings are two-state: each is "All" or "Off"
                        ' depending on the source's Boolean Is* property. The public user settings
                        ' further down can also produce "BlackOnly".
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

                    'ActiveDirectoryDomain
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Passing Nothing as dest selects the two-argument ConvertList overload, which
                    ' returns a new CActiveDirectoryDomainInfo. Every source domain entry is
                    ' copied here, with no cap.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next i

                    'AuthenticationServerInfo
                    startNum = 1
                    ' startNum is the Index of the first blank padding slot. It starts at 1 so
                    ' that, when no server is filled in, the padding loop supplies all twenty
                    ' entries.
                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Only the "Server" auth type fills real entries. Any other auth type, or a
                    ' server type none of the cases match, leaves startNum at 1, so the list
                    ' becomes twenty blank entries indexed "1" to "20".
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' name itself, whereas Nds and Ntlm point at index "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The single-argument overload taking the server setting builds
                                ' slot 1 from the primary server.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startNum = 2
                                ' At most 19 domain entries follow slot 1. For example, 3 entries
                                ' give startNum 2 + 3 = 5, and padding then fills indices 5 to 20,
                                ' for 1 + 3 + 16 = 20 entries. With 25 entries the loop adds 19,
                                ' startNum reaches 21 and no padding is added.
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    If i < 19 Then
                                        ' These entries keep the Index of the source domain entry,
                                        ' while padding slots take their Index from the startNum
                                        ' counter.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        startNum += 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startNum = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startNum = 2
                        End Select
                    End If
                    ' Padding entries set only Index; every other field keeps the value a new
                    ' CAuthenticationServerInfo starts with.
                    If startNum <= 20 Then
                        For i = startNum To 20
                            objAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objAuthenticationServerInfo.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If

                End With
            End With
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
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
                    ' The three-state strings read the source's Boolean Is* properties, not the
                    ' dest values converted further down. Print, print-send and copy check
                    ' ColorPrint first, then BwPrint. For example, enabled with color off and
                    ' black-and-white on gives "BlackOnly". If both are off the string is not
                    ' assigned and keeps whatever the dest object already held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send look only at ColorSend, so once enabled they become either
                    ' "All" or "BlackOnly" and are never left unassigned.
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
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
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
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                ' The dest BwPrint and ColorPrint flags are converted from the source's string
                ' fields, separately from the Boolean IsPrint properties used above to choose the
                ' "2" strings.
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
    ''' Copies one Active Directory domain entry. Like ConvertItem, it reuses a supplied dest or
    ''' creates one, and it returns the result both through the ByRef parameter and as the function
    ''' value.
    ''' </summary>
    Public Shared Function ConvertList(source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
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
    ''' AuthenticationServer List Set ServerSetting
    ''' </summary>
    ''' <param name="source">Data before convert</param>
    ''' <returns>Data after convert</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(source As DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the entry for slot 1. Index is always "1" and IsEntryInfo True, and the server
        ' name is the Active Directory domain, NDS tree or NTLM domain, according to ServerType.
        ' Any other ServerType returns a new object with none of these fields set.
        Dim objAuthenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objAuthenticationServerInfo
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written in place, so a new
                    ' CAuthenticationServerInfo must already provide them.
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
        Return objAuthenticationServerInfo
    End Function

    ''' <summary>
    ''' AuthenticationServer List Set ActiveDirectoryInfo of ServerSetting
    ''' </summary>
    ''' <param name="source">Data before convert</param>
    ''' <returns>Data after convert</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds one extra Active Directory server entry for slots 2 to 20. Index is taken from
        ' the source entry, and IsEntryInfo comes from its Entry string, where an empty string
        ' gives False.
        Dim objAuthenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objAuthenticationServerInfo
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return objAuthenticationServerInfo
    End Function

    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select

    End Sub

End Class
End Namespace
