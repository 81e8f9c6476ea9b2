' Converts a user-authentication setting from the V31 data object to the V53 data object, field by
' field. ConvertItem walks the source section by section (common mode, authentication mode with
' its server settings, track mode, public user) and writes into a supplied or newly created
' destination. The ConvertList overloads serve it: one copies each Active Directory domain entry
' into the V53 domain list, and two others build V53 authentication-server entries from the server
' setting and from each domain entry. V53 adds string-valued limits in the fields ending in 2,
' which ConvertItem derives from the source's Boolean flags, and a server list that ConvertItem
' always fills to exactly twenty entries.
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V31toV53.Common
Namespace V31toV53.UserAuth

Public Class CAuthSetting

    ''' <summary>
    ''' Fills dest from source and returns the same object. Because dest is ByRef, a caller that
    ''' passes Nothing also gets the new object back in its own variable. A supplied dest is
    ''' overwritten field by field, except where a branch below assigns nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
        ' Shared index for the domain-copy loop, the domain-to-server loop and the padding loop.
        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
        End If

        With dest
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V31toV53.Common.CCommon.GetEditFlag(source.EditFlag)
            With .CommonMode   '追加  2013.04.19
                .LimitAction = source.CommonMode.LimitAction
                ' Source fields without the Is prefix go through CCommon.ChengeBoolean to fill the
                ' V53 Is-prefixed properties; the same pattern recurs throughout this method.
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            ' AuthType is kept in a local so the server-list branch further down can test it while
            ' the With blocks point at nested objects.
            Dim AuthType As String
            With .AuthMode
                AuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    With .FunctionLimit
                        ' The Is-prefixed flags come from the source's plain properties through
                        ' ChengeBoolean. The string fields below are driven by the source's own
                        ' Is-prefixed properties instead, so both source forms are read.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' Server-level limits have only two states: a True source flag gives
                        ' "All", anything else gives "Off". Splitting by colour happens only for
                        ' the public user further down.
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
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree  '追加 2013.03.05
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword  '追加 2013.04.19
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain  '追加 2013.04.19
                    ' A fresh list replaces any list already on dest, so a reused dest keeps no
                    ' old domain entries. Each source entry is copied by the two-argument
                    ' ConvertList with Nothing, which creates a new item.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next
                    ' intI is the next Index to use when padding the server list. It starts at 1
                    ' for the case where no real server entry is added.
                    Dim intI As Integer = 1
                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Server entries are built only for server authentication. For any other
                    ' AuthType the list ends up as twenty empty entries numbered 1 to 20.
                    If AuthType = "Server" Then
                        Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                        If strServerType = "ActiveDirectory" Then
                            ' For Active Directory the default server is the configured default
                            ' domain. For Nds and Ntlm it is fixed at "1", the Index of the
                            ' primary entry.
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            ' The primary entry is built from the server setting and always takes
                            ' Index "1".
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            intI = 2
                            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' Caps domain entries at 19 so that, with the primary entry, the
                                ' list holds at most twenty. Example: 3 domains give the primary
                                ' entry plus three domain entries and intI = 5, then blanks 5 to
                                ' 20. With 25 domains only the first 19 are added and intI reaches
                                ' 21, so no padding follows. Domain entries keep the Index from
                                ' their source rather than intI.
                                If i < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                    intI += 1
                                End If

                            Next
                        ElseIf strServerType = "Nds" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            ' Nds and Ntlm have a single server entry, so padding starts at 2.
                            intI = 2
                        ElseIf strServerType = "Ntlm" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            intI = 2
                        End If
                    End If
                    ' Pads with entries that carry only an Index, up to Index 20. If ServerType
                    ' matches none of the three branches, intI stays at 1, the list gets twenty
                    ' blanks, and DefaultServer keeps the value dest already held.
                    If intI <= 20 Then
                        For i = intI To 20
                            Dim aa As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            aa.Index = i.ToString
                            .AuthenticationServerInfoList.Add(aa)
                        Next

                    End If
                End With
            End With
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            ' The public-user identity, password and track fields are copied as they are.
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName  '追加 2013.04.19
                .OverWritePassword = source.PublicUserSetting.OverWritePassword  '追加 2013.04.19
                .Password = source.PublicUserSetting.Password  '追加 2013.04.19
                .TargetTrackType = source.PublicUserSetting.TargetTrackType  '追加 2013.04.19
                .TrackID = source.PublicUserSetting.TrackID  '追加 2013.04.19
                .TrackName = source.PublicUserSetting.TrackName  '追加 2013.04.19
                With .FunctionLimit
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' Public-user string limits are split by colour. Print, print-send and copy
                    ' test the source ColorPrint.IsPrint first and then BwPrint.IsPrint. When the
                    ' function is enabled but neither flag is True, the field is not assigned and
                    ' keeps whatever dest held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send test ColorSend.IsSend instead: True gives "All", otherwise
                    ' "BlackOnly", so an enabled send function is always assigned.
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
                ' Print limits are copied as they are; only the on/off flags go through
                ' ChengeBoolean.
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
                '変更 2013.03.07
                With .ColorSend
                    ' Only the send flag of ColorSend is carried over.
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies one domain entry into the V53 domain-info type. Entry is assigned as it is, unlike
    ''' the one-argument overload, which converts it with ChengeBoolean. Like ConvertItem, this
    ''' overload creates dest when it is Nothing and returns it.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

    '--------------------------------------------------------------------------------------------- 2012.05.23 基本ブラウザ　is使用不可  ↓
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the primary server entry with Index "1" and IsEntryInfo True. ServerName and the
        ' type-specific info come from whichever field matches ServerType: the domain, the NDS
        ' tree and context, or the NTLM domain. Any other ServerType returns the entry with none
        ' of these set, but ConvertItem calls this only for the three handled types.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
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

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Turns one domain entry into an Active Directory server entry for the V53 server list,
        ' keeping the source Index so it can differ from the padding numbers in ConvertItem.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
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
    '-------------------------------------------------------------------------------------------- ↑　-------------------------------------------------------------------------------------
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Else
        End Select
    End Sub

End Class
End Namespace
