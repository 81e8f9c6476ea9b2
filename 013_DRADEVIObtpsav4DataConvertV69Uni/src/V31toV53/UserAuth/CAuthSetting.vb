' Converts a V31 user-authentication setting object into its V53 counterpart by copying it field
' by field into a destination object. ConvertItem is the entry point. It fills common mode, auth
' mode with its server settings, track mode and the public-user settings, and it calls the
' ConvertList overloads to build Active Directory domain entries and authentication server
' entries. The V53 authentication server list comes out with 20 entries whenever the source holds
' at most 19 domains, because unused slots are filled with blank entries. Each server entry built
' here passes its edit flag through SetEditFlag, which turns Registered into Appended.
Namespace V31toV53.UserAuth
    Public Class CAuthSetting
#Region "CAuthSetting"
        ''' <summary>
        ''' The source and its nested members are read without null checks, so none of them may be
        ''' Nothing. If dest is Nothing, a new object is created and assigned back through ByRef,
        ''' and that same object is returned. An existing dest is updated in place, and any member
        ''' not written below keeps its old value. The nested objects on dest (CommonMode, AuthMode,
        ''' ServerSetting and so on) are written without being created here, so the V53 constructors
        ''' must provide them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If
            With dest
                ' The edit flag is converted by the shared CCommon helper rather than copied,
                ' because the V31 and V53 flag types differ.
                .EditFlag = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.GetEditFlag(source.EditFlag)
#Region "CommonMode"
                ' Each section takes a local alias to a nested dest member and writes through it.
                ' Setting the alias to Nothing afterwards clears only the local variable, not the
                ' member on dest.
                Dim dest_CommonMode As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CCommonMode = .CommonMode
                With dest_CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean turns each V31 on/off value into the Boolean that the V53 Is*
                    ' properties hold.
                    .IsNoAuthPrintOn = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                dest_CommonMode = Nothing
#End Region
#Region "AuthMode"
                ' AuthType is kept in a local so it can still be tested after this With block
                ' ends, when the server list is built.
                Dim AuthType As String

                Dim dest_AuthMode As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthMode = .AuthMode
                With dest_AuthMode
                    AuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                End With
                Dim dest_AuthMode_Server = dest_AuthMode.ServerSetting
                With dest_AuthMode_Server
#Region "FunctionLimit"
                    ' The Is* flags come from the V31 Enable* values through ChengeBoolean, while
                    ' the *2 string modes below are derived from the separate V31 IsEnable*
                    ' members.
                    Dim dest_AuthMode_Server_FunctionLimit As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = dest_AuthMode_Server.FunctionLimit
                    With dest_AuthMode_Server_FunctionLimit
                        .IsEnablePrint = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' At server level each *2 mode is only "All" (function enabled) or "Off".
                        ' Unlike the public-user section, "BlackOnly" is never produced here.
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If

                    End With
                    dest_AuthMode_Server_FunctionLimit = Nothing
#End Region 'FunctionLimit
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is replaced rather than appended to, so entries already on
                    ' dest are dropped. Every source domain is copied with no cap, and Nothing is
                    ' passed so each entry is a new object.
                    .ActiveDirectoryDomainInfoList = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                    Next
                    ' intItem is the next 1-based slot number that the padding loop will start
                    ' from. A value of 1 means no real server entry has been added yet.
                    Dim intItem = 1
                    .AuthenticationServerInfoList = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Real server entries are added only for the "Server" auth type. For any other
                    ' auth type the list gets only the 20 blank padding entries.
                    If (AuthType = "Server") Then
                        Dim ServerType = source.AuthMode.ServerSetting.ServerType
                        ' For Active Directory the primary domain becomes entry "1", followed by
                        ' at most 19 domain entries, for at most 20 in all. Example: with 3
                        ' domains, intItem ends at 5, so padding adds slots 5 to 20 and the list
                        ' holds 20 entries. With 25 domains, only the first 19 are added, intItem
                        ' ends at 21 and no padding is added.
                        If (ServerType = "ActiveDirectory") Then
                            ' DefaultServer takes the V31 default domain value unchanged, while
                            ' the Nds and Ntlm branches point it at slot "1".
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            intItem = 2

                            For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' The loop position (0 to 18) sets the cap, but each added entry
                                ' keeps the Index value stored in the V31 domain entry.
                                If (index < 19) Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                    intItem += 1
                                End If
                            Next
                        ElseIf (ServerType = "Nds") Then
                            ' Nds and Ntlm have only the single primary entry, so padding starts
                            ' at slot 2. An unrecognised ServerType adds no entry, leaves
                            ' DefaultServer untouched and keeps intItem at 1.
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            intItem = 2
                        ElseIf (ServerType = "Ntlm") Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            intItem = 2
                        End If
                    End If

                    ' The padding loop fills the slots from intItem up to 20 so that the list
                    ' reaches 20 entries. It runs zero times when intItem is 21.
                    If intItem <= 20 Then
                        For i As Integer = intItem To 20
                            ' Padding entries set only Index, as a string; every other field keeps
                            ' its constructor default.
                            Dim index As New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            index.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(index)
                        Next
                    End If
                End With

                dest_AuthMode_Server = Nothing
                dest_AuthMode = Nothing
#End Region 'AuthMode

#Region "TrackMode"
                ' Only TrackType is carried over in track mode.
                Dim dest_TrackMode As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackMode = .TrackMode
                With dest_TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                dest_TrackMode = Nothing
#End Region 'TrackMode

#Region "PublicUserSetting"
                ' The public user's scalar fields, including Password and OverWritePassword, are
                ' copied as-is without conversion.
                Dim dest_PublicUserSetting As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = .PublicUserSetting
                With dest_PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    Dim dest_PublicUserSetting_FunctionLimit As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = .FunctionLimit
                    With dest_PublicUserSetting_FunctionLimit
                        .IsEnablePrint = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Print, print-send and copy derive their mode from the V31 colour and
                        ' black-and-white print flags. Colour print allowed gives "All", otherwise
                        ' black-and-white print allowed gives "BlackOnly". If the function is
                        ' enabled but neither print flag is set, the *2 value is not assigned and
                        ' keeps whatever dest already held.
                        Dim IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint

                        If (IsEnablePrint) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax send use the colour-send flag instead. Because these have
                        ' an Else branch, an enabled function always gets either "All" or
                        ' "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print colour flags, not the send flags.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With
                    dest_PublicUserSetting_FunctionLimit = Nothing
                End With
#Region "TotalPrint"
                ' This section sits outside the PublicUserSetting With block but still relies on
                ' the dest_PublicUserSetting alias. It and the two sections after it must stay
                ' before that alias is cleared further down.
                Dim dest_PublicUserSetting_TotalPrint As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTotalPrint = dest_PublicUserSetting.TotalPrint
                With dest_PublicUserSetting_TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                dest_PublicUserSetting_TotalPrint = Nothing
#End Region 'TotalPrint
#Region "PublicUserSetting.BwPrint"
                ' The black-and-white and colour print limits each copy the numeric limit directly
                ' and convert the on/off flags through ChengeBoolean.
                Dim dest_PublicUserSetting_BwPrint As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CBwPrint = dest_PublicUserSetting.BwPrint
                With dest_PublicUserSetting_BwPrint
                    .IsLimitOn = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                dest_PublicUserSetting_BwPrint = Nothing
#End Region 'PublicUserSetting.BwPrint
#Region "PublicUserSetting.ColorPrint"
                Dim dest_PublicUserSetting_ColorPrint As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CColorPrint = dest_PublicUserSetting.ColorPrint
                With dest_PublicUserSetting_ColorPrint
                    .IsLimitOn = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                dest_PublicUserSetting_ColorPrint = Nothing
#End Region 'PublicUserSetting.ColorPrint

#Region "PublicUserSetting.ColorSend"
                ' Only the colour-send permission is converted; V31 colour-send fields other than
                ' Send are not carried over.
                Dim dest_PublicUserSetting_ColorSend As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserColorSend = dest_PublicUserSetting.ColorSend
                With dest_PublicUserSetting_ColorSend
                    .IsSend = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
                dest_PublicUserSetting_ColorSend = Nothing

#End Region 'PublicUserSetting.ColorSend

                dest_PublicUserSetting = Nothing

#End Region 'PublicUserSetting
            End With
            ' The returned object is the same instance the caller's dest variable now refers to.
            Return dest
        End Function 'ConvertItem
#End Region 'CAuthSetting

        ''' <summary>
        ''' This overload copies an Active Directory domain entry one-to-one into the V53 domain
        ''' list type. Entry is assigned directly here, while the server-info overload below
        ''' converts it with ChengeBoolean. dest follows the same reuse-or-create rule as in
        ''' ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' This overload builds the primary authentication server entry from the server settings.
        ''' It is always placed at Index "1" and always marked as an entry. ServerName comes from
        ''' the field that matches the type: the AD domain, the NDS tree or the NTLM domain. For any
        ''' other ServerType, no case matches and an entry holding only constructor defaults is
        ''' returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' The type-specific sub-objects (ActiveDirectoryInfo, NdsInfo, NtlmInfo)
                        ' are written without being created, so the V53 constructor must supply
                        ' them.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The new entry's default edit flag is passed through SetEditFlag and
                        ' written back. A default of Registered is therefore stored as Appended.
                        Dim EditFlag = .EditFlag
                        SetEditFlag(EditFlag)
                        .EditFlag = EditFlag
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        Dim EditFlag = .EditFlag
                        SetEditFlag(EditFlag)
                        .EditFlag = EditFlag
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        Dim EditFlag = .EditFlag
                        SetEditFlag(EditFlag)
                        .EditFlag = EditFlag
                End Select
            End With
            Return dest
        End Function
        ''' <summary>
        ''' This overload turns one Active Directory domain entry into an authentication server
        ''' entry. It keeps the V31 Index string as the slot number and hard-codes the server type,
        ''' so the domain name serves as both ServerName and the AD domain.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = bt.psa.v4.DataConvertV69.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                Dim EditFlag = .EditFlag
                SetEditFlag(EditFlag)
                .EditFlag = EditFlag

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Only Registered is changed, to Appended; every other edit flag value is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class
End Namespace
