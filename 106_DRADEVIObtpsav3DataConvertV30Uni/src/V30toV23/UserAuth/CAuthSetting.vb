' Converts a V3.0 user authentication setting into its V2.3 counterpart. ConvertItem copies the
' common, auth, track and public user settings field by field into a target that the caller
' supplies or that is created fresh. It rebuilds the V2.3 authentication server fields from the
' one server that the 1-based DefaultServer value picks out of the V3.0 server list. For Active
' Directory it also spreads every AD server in the list over the primary domain field and a fixed
' list of extra domain slots. ConvertList converts one AD domain entry on its own.
Imports DRADEVIO.bt.psa.v2

Namespace V30toV23.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef. When the caller passes Nothing, a new setting is created and stored back
        ''' into the caller's variable as well as returned, so the same method can either fill an
        ''' existing object in place or build a new one.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting) As DataObjectV23.Device.UserAuth.CAuthSetting
            Dim iCnt As Integer = 0                                            'V31  2009.04.22 Add Start '>>>

            If dest Is Nothing Then
                dest = New DataObjectV23.Device.UserAuth.CAuthSetting
            End If
            ' Writes go into dest's existing nested objects (CommonMode, AuthMode, TrackMode,
            ' PublicUserSetting and their children), and none are created here, so they must
            ' already be non-null. The same holds for every nested object read from source.
            With dest
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'AuthMode
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser        'V32  2011.03.02 Add Start '>>>
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'ServerSetting
                    With .ServerSetting
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        'V31  2009.04.22 Mod Start '>>>
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        End With
                        ' Appends 19 blank domain entries, which the AD branch below fills in
                        ' order, with slot 0 taking the second AD server in the list. Up to 20 AD
                        ' servers therefore fit between ActiveDirectoryDomain and these slots, and
                        ' slots that are not reached stay blank.
                        For iCnt = 1 To 19
                            Dim objActiveDirectoryDomainInfo As New DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                            .ActiveDirectoryDomainInfoList.Add(objActiveDirectoryDomainInfo)
                        Next
                        Dim iDefeultNum As Integer
                        ' DefaultServer is a 1-based number held as text, so "3" gives index 2.
                        ' CInt throws InvalidCastException when the text is not numeric.
                        iDefeultNum = CInt(source.AuthMode.ServerSetting.DefaultServer) - 1   'Default Server
                        ' A default is only used when it points at an existing list entry. A
                        ' missing list, "0", or a number past the end takes the Else branch, and
                        ' no server type fields are set.
                        If Not (source.AuthMode.ServerSetting.AuthenticationServerInfoList Is Nothing) AndAlso (source.AuthMode.ServerSetting.AuthenticationServerInfoList.Count > iDefeultNum) AndAlso (iDefeultNum >= 0) Then
                            Dim strServerType As String
                            strServerType = source.AuthMode.ServerSetting.AuthenticationServerInfoList(iDefeultNum).ServerType
                            ' Only the default server's type decides which V2.3 fields are set.
                            ' Ldap and any unknown type leave ServerType and the server fields as
                            ' they were.
                            Select Case strServerType
                                Case "ActiveDirectory"
                                    .ServerType = "ActiveDirectory"
                                    Dim iDefeultNum2 As Integer
                                    iDefeultNum2 = 0
                                    ' Walks every server, not just the default one, and counts AD
                                    ' entries. This puts each AD domain in the primary field or
                                    ' the next slot, and records the default's position among the
                                    ' AD servers.
                                    For j As Integer = 0 To source.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                                        If source.AuthMode.ServerSetting.AuthenticationServerInfoList(j).ServerType = "ActiveDirectory" Then
                                            If (iDefeultNum2 = 0) Then
                                                .ActiveDirectoryDomain = source.AuthMode.ServerSetting.AuthenticationServerInfoList(j).ActiveDirectoryInfo.ActiveDirectoryDomain
                                            Else
                                                ' The n-th AD server (n at least 2) goes to slot
                                                ' n-2, with Index set to n-1 and Entry set to the
                                                ' text of True.
                                                With .ActiveDirectoryDomainInfoList(iDefeultNum2 - 1)
                                                    .Index = iDefeultNum2.ToString()
                                                    .Entry = CStr(True)
                                                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.AuthenticationServerInfoList(j).ActiveDirectoryInfo.ActiveDirectoryDomain
                                                End With
                                            End If
                                            iDefeultNum2 = iDefeultNum2 + 1
                                        End If
                                        ' This check runs after the counter is bumped, so the
                                        ' value stored is the default's 1-based rank among AD
                                        ' servers. Example: with servers [Ntlm, AD a, AD b] and
                                        ' DefaultServer "3", a fills ActiveDirectoryDomain and b
                                        ' fills slot 0 with Index "1". At j = 2 the counter is 2,
                                        ' so DefaultActiveDirectoryDomain becomes "2".
                                        If (iDefeultNum = j) Then
                                            .DefaultActiveDirectoryDomain = iDefeultNum2.ToString()
                                        End If
                                    Next
                                    Exit Select
                                Case "Nds"
                                    .ServerType = "Nds"
                                    .NdsTree = source.AuthMode.ServerSetting.AuthenticationServerInfoList(iDefeultNum).NdsInfo.NdsTree
                                    .NdsContext = source.AuthMode.ServerSetting.AuthenticationServerInfoList(iDefeultNum).NdsInfo.NdsContext
                                    Exit Select
                                Case "Ntlm"
                                    .ServerType = "Ntlm"
                                    .NtlmDomain = source.AuthMode.ServerSetting.AuthenticationServerInfoList(iDefeultNum).NtlmInfo.NtlmDomain
                                    Exit Select
                                ' Ntlm and Ntlmv2 both take their domain from NtlmInfo, and only
                                ' the ServerType text tells them apart.
                                Case "Ntlmv2"
                                    .ServerType = "Ntlmv2"
                                    .NtlmDomain = source.AuthMode.ServerSetting.AuthenticationServerInfoList(iDefeultNum).NtlmInfo.NtlmDomain
                                    Exit Select
                                Case "Ldap"
                                    Exit Select
                            End Select
                        Else
                            ' This writes back to the source object, not to dest, so the caller's
                            ' V3.0 setting is left with DefaultServer "0" whenever no valid
                            ' default was found.
                            source.AuthMode.ServerSetting.DefaultServer = "0"
                        End If
                        'V31  2009.04.22 Mod End <<<
                    End With
                End With
                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                'PublicUserSetting
                With .PublicUserSetting
                    ' Public user fields, including the password, are copied one to one with no
                    ' conversion, and so are the limit and send groups below.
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
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    End With
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V2.3 domain entry from one V3.0 entry, copying Index, Entry and the domain
        ''' name as they are. Because its members are read directly, source must not be Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objActiveDirectoryDomainInfo As New DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With objActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return objActiveDirectoryDomainInfo
        End Function

    End Class

End Namespace
