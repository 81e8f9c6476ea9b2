' Converts a version 3.1 user-authentication setting into the version 5.3 object model.
' ConvertItem copies the common-mode, auth-mode, track-mode and public-user sections field by
' field, turning source flags into Booleans through ChengeBoolean. It builds the version 5.3
' domain list and a table of authentication server slots, using the ConvertList overloads for each
' entry. The public-user section also derives per-function "All"/"BlackOnly"/"Off" strings from
' the source's colour and black-and-white permissions. The helpers share no state; each call
' builds its own destination objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V31toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Returns the filled destination. Because dest is ByRef, a destination created here is
        ''' also handed back through the caller's variable. An existing destination is filled in
        ''' place, and any field not assigned below keeps its earlier value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' One counter is reused by all three loops that follow, and each loop resets it at its
            ' start.
            Dim intLoop As Integer = 0

            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            dest.EditFlag = bt.psa.v4.DataConvertV612.UnityToUnity.V31toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            With dest.CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With dest.AuthMode
                ' The auth type is stored once here so the server-slot branch further down can
                ' test it inside the nested With blocks.
                Dim strAuthType As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    ' 機能制限
                    With .FunctionLimit
                        ' These Boolean flags come from the source's EnableX members. The
                        ' two-valued strings below read the source's IsEnableX members instead.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' Server-mode function limits are only ever "All" or "Off". Unlike the
                        ' public-user section, colour permission plays no part here.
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
                    ' AD変換.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add( _
                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop), Nothing))
                    Next

                    ' intMax is the index of the first slot still to be padded. It stays 1 when no
                    ' server entry is added, so padding then creates slots 1 through 20.
                    Dim intMax As Integer = 1

                    ' The server table is also rebuilt from scratch, then filled with real entries
                    ' first and blank slots after them.
                    .AuthenticationServerInfoList = New CAuthenticationServerInfoList

                    ' Server slots are filled only for the "Server" auth type. For any other auth
                    ' type, or a server type not matched below, DefaultServer is left untouched
                    ' and the table holds only the 20 blank slots.
                    If strAuthType = "Server" Then
                        Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                        ' For Active Directory, slot 1 is the main domain from ServerSetting and
                        ' the default server is the default-domain string. The extra domains
                        ' follow in source order.
                        If strServerType = "ActiveDirectory" Then
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            intMax = 2
                            For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' 20件以上は変換しない
                                If intLoop < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop)))
                                    intMax += 1
                                End If
                            Next
                        ElseIf strServerType = "Nds" Then
                            ' NDS and NTLM each have a single server, so the default points at
                            ' Index "1", which ConvertList(ServerSetting) gives that slot.
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            intMax = 2
                        ElseIf strServerType = "Ntlm" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            intMax = 2
                        End If

                    End If

                    ' intMax can reach at most 21, when 19 extra domains are present. The table is
                    ' then already full and no padding is added.
                    If intMax <= 20 Then
                        Dim objServerInfo As CAuthenticationServerInfo
                        ' Each blank slot carries only its position as a string Index, continuing
                        ' from intMax. For example, AD with 3 extra domains gives intMax 5, so
                        ' slots "5" to "20" are added, making 20 entries in total.
                        For intLoop = intMax To 20
                            objServerInfo = New CAuthenticationServerInfo
                            objServerInfo.Index = intLoop.ToString()
                            .AuthenticationServerInfoList.Add(objServerInfo)
                        Next
                    End If

                End With
            End With

            With dest.TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' The public-user fields are copied as they stand, the password included. Only the
            ' flag-like values go through ChengeBoolean.
            With dest.PublicUserSetting

                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                ' 機能制限
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' Print permission is graded by the source's colour and mono print rights.
                    ' Colour allowed gives "All", and mono only gives "BlackOnly". If the function
                    ' is enabled but neither right is set, nothing is assigned and the destination
                    ' keeps its previous value.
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

                    ' Print-send follows the same colour-then-mono grading as print, including
                    ' leaving the value unassigned when neither right is set.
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
                    ' Scan is graded by the colour-send right alone. Without it the result is
                    ' "BlackOnly", whatever the mono setting.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy uses the print rights rather than the send rights, with the same
                    ' fall-through when neither colour nor mono printing is allowed.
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

                    ' Fax send is graded, like scan, only by the colour-send right.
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
                ' トータルカウント
                With .TotalPrint
                    ' The grading above reads the source's ColorPrint, BwPrint and ColorSend, not
                    ' the destination's. Copying these sections after FunctionLimit therefore does
                    ' not change the derived strings.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                ' BWプリント
                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                ' Colorプリント
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                ' Colorスキャン
                With .ColorSend
                    ' Only the send flag is carried over from the colour-send section.
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry as it stands, Entry included without Boolean conversion. A
        ''' destination is created only when dest is Nothing, and because dest is ByRef a created
        ''' object also reaches the caller.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds server slot 1 from the main server settings and marks it as entered. The server
        ''' name comes from the field that matches the server type: the AD domain, the NDS tree or
        ''' the NTLM domain. An unmatched type returns a new slot with none of these fields set, but
        ''' ConvertItem calls this only after matching one of the three types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo

            Dim dest As New CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' The domain is written both as the display server name and into the
                        ' AD-specific sub-object.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        ' NDS needs both tree and context, and the tree also serves as the server
                        ' name.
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
        ''' Converts one extra Active Directory domain into a server slot. Index is kept from the
        ''' source. Entry is read with ChengeBoolean here, whereas the domain-list copy keeps it
        ''' unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo

            Dim dest As New CAuthenticationServerInfo

            With dest
                .Index = source.Index
                ' Unlike slot 1, which is always marked as entered, an extra domain's entry state
                ' follows its source Entry value.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Registered ' 移動
                    enmEditFlag = CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class
End Namespace
