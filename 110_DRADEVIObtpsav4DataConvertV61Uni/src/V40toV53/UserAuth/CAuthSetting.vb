' Converts a V40 user-authentication settings object into its V53 counterpart, group by group:
' common mode, auth mode with its server setting, track mode and public user. ConvertItem drives
' the whole conversion and calls the ConvertList overloads to turn V40 Active Directory domain
' entries and the V40 server setting into V53 list items, each server entry passing through
' SetEditFlag. Boolean-like source values go through CCommon.ChengeBoolean. The V53 "2" fields are
' derived from source booleans as "All", "BlackOnly" or "Off". Both V53 lists are rebuilt on every
' call, and the authentication server list always ends with 20 entries.
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V40toV53.Common
Namespace V40toV53.UserAuth
''' <summary>
''' クラス実装
''' </summary>
Public Class CAuthSetting
#Region "メソッド実装"
    ''' <summary>
    ''' 変換処理を行う
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                   ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

        ' Counter reused by the domain-list loop, the server-list loop and the padding loop below;
        ' each For resets it.
        Dim i As Integer = 0

        ' A caller may pass Nothing to get a fresh object. Because dest is ByRef, the new instance
        ' is also written back to the caller's variable, and the same object is returned. An
        ' existing dest is updated in place, so any field not assigned below keeps its earlier
        ' value.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If
        With dest
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                ' Kept for the server-list decision further down, which adds real server entries
                ' only when this equals "Server" exactly.
                Dim strAuthType As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    With .FunctionLimit
                        ' The Is* flags come from the source's Enable* values through
                        ' ChengeBoolean, while the USB and manual-input flags are copied as they
                        ' are.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' The server-side "2" fields only ever get "All" or "Off", with no
                        ' black-only level as in the public-user block. They read the source's
                        ' IsEnable* properties, not the values just written to dest.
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
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    '2016.05 add start
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces whatever dest held, so repeated conversions do not
                    ' append duplicates. Every source domain is converted in order with no count
                    ' limit, unlike the server list below. Passing Nothing makes the ByRef
                    ' overload allocate a fresh item for each entry.
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    ' Next slot number for the padding loop. It stays 1 when no real server entry
                    ' is added, so padding then fills slots 1 to 20.
                    Dim index As Integer = 1
                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    If strAuthType = "Server" Then

                        Dim strServerType As String = source.AuthMode.ServerSetting.ServerType

                        ' For Active Directory the default server is the default domain name,
                        ' while the Nds and Ntlm branches use "1", the slot of the primary entry.
                        If strServerType = "ActiveDirectory" Then
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                            ' Slot 1 is the primary server built from the server setting itself.
                            ' At most 19 extra domains follow (i from 0 to 18), giving at most 20
                            ' entries. Example: 3 domains give 1+3 entries and index 5; 25 domains
                            ' give 1+19 entries and index 21. The extra entries keep their own
                            ' source Index; index only counts them.
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            index = 2
                            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                If i < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                    index += 1
                                End If
                            Next

                        ElseIf strServerType = "Nds" Then
                            ' The primary entry is the only real server for this type, so padding
                            ' starts at slot 2.
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            index = 2

                        ElseIf strServerType = "Ntlm" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            index = 2
                        End If
                    End If

                    ' Pads with empty entries numbered from index to 20, so the list ends with 20
                    ' entries in every branch. No matching server type gives 20 blanks, Nds or
                    ' Ntlm give the primary plus 19 blanks, and Active Directory with 3 domains
                    ' gives 1+3+16.
                    If index <= 20 Then
                        For i = index To 20
                            Dim serverInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            serverInfo.Index = i.ToString
                            .AuthenticationServerInfoList.Add(serverInfo)
                        Next
                    End If
                End With
            End With

            '2016.05 add end

            With .TrackMode
                ' Tracking type is copied unchanged.
                .TrackType = source.TrackMode.TrackType
            End With
            With .PublicUserSetting
                ' Public user identity and credential fields, including Password and
                ' OverWritePassword, are copied without conversion.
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

                With .FunctionLimit
                    ' Same split as the server-side limits: Enable* values go through
                    ' ChengeBoolean, while the USB and manual-input flags are copied directly.
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    '印刷
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and fax send consult only colour send. Enabled with colour send gives
                    ' "All" and enabled without it gives "BlackOnly", so an enabled function never
                    ' becomes "Off" here.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With
                ' Limit counts are copied unchanged; the LimitOn, Print and Send switches go
                ' through ChengeBoolean.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                With .BwPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                With .ColorSend
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        ' The same object was already written back through the ByRef parameter.
        Return dest

    End Function

    ''' <summary>
    ''' Plain field copy for the V53 domain list. Entry is copied directly here, unlike the
    ''' server-entry overload below, which converts it with ChengeBoolean. With dest Nothing a new
    ''' item is created and also written back through ByRef.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                        ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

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
    ''' Builds the primary slot-1 server entry from the V40 server setting, marked as an entry, with
    ''' the server name taken from the field that matches the type. Any ServerType other than the
    ''' three handled values returns a new entry holding only its constructor defaults; ConvertItem
    ''' calls this only for those three types.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dest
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

        Return dest
    End Function

    ''' <summary>
    ''' Turns one extra Active Directory domain into a server entry. Index comes from the source
    ''' entry rather than from ConvertItem's counter, and Entry becomes IsEntryInfo through
    ''' ChengeBoolean.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dest
            .Index = source.Index
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Assigns Registered only when the flag already equals Registered; any other value is left as
    ''' it is. Callers pass the EditFlag property ByRef, so VB reads it into a temporary and assigns
    ''' it back after the call.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
    End Sub

#End Region
End Class
End Namespace
