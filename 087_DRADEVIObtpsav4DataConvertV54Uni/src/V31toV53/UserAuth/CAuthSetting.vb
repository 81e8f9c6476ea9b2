' Converts a version 3.1 user-authentication setting tree into its version 5.3 counterpart.
' ConvertItem walks the source section by section: common mode, auth mode with its server
' settings, track mode, then the public user. It copies plain values, passes source flags through
' CCommon.ChengeBoolean into Is-prefixed booleans, and derives new text levels such as
' EnablePrint2 from the source's enable and colour flags. The ConvertList overloads build list
' entries for it: domain entries for the copied domain list, and authentication server entries for
' the primary server and each Active Directory domain, with SetEditFlag applied to each such
' server entry. The authentication server list is then padded with empty indexed entries, so it
' always ends up with exactly twenty entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth

Namespace V31toV53.UserAuth

    ''' <summary>
    ''' Holds only shared functions and keeps no state between calls, so conversions can be made in
    ''' any order.
    ''' </summary>
    Public Class CAuthSetting

#Region "Main"

        ''' <summary>
        ''' Fills dest from source and returns that same object. When dest is Nothing a new one is
        ''' created, and because dest is ByRef the caller's variable also receives it. Sections of
        ''' dest such as CommonMode are written into in place, but both server lists are replaced by
        ''' new lists. Neither source nor any of its sections is checked for Nothing before being
        ''' read.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            'Count変数
            Dim intCount As Integer = 0
            'Index
            Dim strIndex As String
            ' Number of the next free slot in the authentication server list. It starts at 1,
            ' moves past each real entry added, and is where the padding loop begins.
            Dim intIndex As Integer

            ' Reused for each padding entry; a fresh object is created on every pass, so no two
            ' entries share an instance.
            Dim objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '戻り値の初期化
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            With dest

                ' EditFlag is mapped through the shared CCommon helper rather than copied, since
                ' the two versions use different flag types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                '# Common mode
                With .CommonMode
                    ' LimitAction is carried over as is; the no-auth flags below go through
                    ' ChengeBoolean because the target stores them as booleans.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '# Auth mode
                With .AuthMode
                    ' Keeps the auth type so the later decision whether to build a real server
                    ' entry can be made after the nested With blocks have moved on.
                    strIndex = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    '##########################################################
                    '# Server type
                    With .ServerSetting
                        '###########################################################################################
                        '# FunctionLimit
                        With .FunctionLimit
                            ' Six boolean limits are mapped, including Box. Box gets no text
                            ' counterpart below, while the other five do.
                            .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' Server-side text levels come from the source's boolean IsEnable
                            ' flags: True gives "All" and anything else "Off". Unlike the public
                            ' user section, "BlackOnly" is never produced here.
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
                        '###########################################################################################

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' Domain and server fields are copied verbatim. The same source fields
                        ' also feed the primary server entry, built below by the CServerSetting
                        ' overload of ConvertList.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '⑨[AD03] Default1つ目を入れる
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '###########################################################################################
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' Every source domain is copied into a freshly created list, with no cap.
                        ' Passing Nothing makes ConvertList create a new entry for each domain;
                        ' compare the capped loop further down.
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))
                        Next
                        '###########################################################################################


                        intIndex = 1

                        '###########################################################################################
                        '⑦[AD06] ローカル分を先頭に追加 Server typeがActiveDirectoryの場合
                        '⑧[AD07] default変更
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' A real server entry is built only when the auth type is "Server" and the
                        ' server type is one of the three listed. In any other case DefaultServer
                        ' is left untouched, intIndex stays 1 and the list is filled with twenty
                        ' empty entries.
                        If strIndex = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name; for Nds and Ntlm it is "1", the Index given to
                                    ' the primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry, carrying Index "1", goes first so that
                                    ' domain entries follow it.
                                    .AuthenticationServerInfoList.Add(DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2
                                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' The check intCount < 19 limits domain entries to 19, so
                                        ' with the primary entry the list never passes twenty.
                                        ' Domains after the 19th are skipped here, although they
                                        ' stay in ActiveDirectoryDomainInfoList. Example: with 25
                                        ' domains, 19 are added and intIndex ends at 21, so no
                                        ' padding follows.
                                        If intCount < 19 Then
                                            ' These entries take their Index from the source
                                            ' domain, not from intIndex; intIndex only counts how
                                            ' many slots are used.
                                            .AuthenticationServerInfoList.Add(DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                            intIndex = intIndex + 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2
                            End Select
                        End If
                        'intIndexは次のfor文でrange外でないように制御している
                        If intIndex <= 20 Then
                            ' Fills the remaining slots up to twenty. Example: Active Directory
                            ' with 3 domains leaves intIndex at 5, so entries 5 to 20 are added,
                            ' 16 in all, for a total of 1 + 3 + 16 = 20. With Nds the padding
                            ' covers 2 to 20; without a server entry it covers 1 to 20.
                            For intCount = intIndex To 20
                                objAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Padding entries carry only their Index string; every other field
                                ' keeps the new object's default.
                                objAuthenticationServerInfo.Index = intCount.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                        '###########################################################################################
                    End With
                    '## end server type
                    '##########################################################
                End With
                '## end Auth mode

                '# Track mode
                With .TrackMode
                    ' TrackType is the only track mode value carried over.
                    .TrackType = source.TrackMode.TrackType
                End With

                '##########################################################
                '# Public user setting
                With .PublicUserSetting
                    ' Public user identity and tracking fields, Password included, are copied
                    ' verbatim with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '###########################################################################################
                    '# FunctionLimit
                    With .FunctionLimit
                        ' Same boolean mapping as the server function limits, Box included.
                        .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Print level: when print is enabled, colour print gives "All" and
                        ' black-and-white print alone gives "BlackOnly". When enabled but neither
                        ' print flag is set, EnablePrint2 is not assigned and keeps whatever dest
                        ' held before. PrintSend and Copy follow the same pattern, all reading the
                        ' source's print flags, not the dest values set further down.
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

                        ' Scan and fax depend on the colour send flag and, unlike print, always
                        ' get a value: when enabled without colour send they fall back to
                        ' "BlackOnly".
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
                    '###########################################################################################

                    '###########################################################################################
                    '# TotalPrint
                    With .TotalPrint
                        ' Total print limit is copied verbatim; its on/off flag goes through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    '###########################################################################################

                    '###########################################################################################
                    '# BwPrint
                    With .BwPrint
                        ' These booleans are the target's own print flags, converted from Print.
                        ' The Print2 levels above were decided from the source's IsPrint, not from
                        ' these.
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '###########################################################################################

                    '###########################################################################################
                    '# ColorPrint
                    With .ColorPrint
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '###########################################################################################

                    '###########################################################################################
                    '# ColorSend
                    With .ColorSend
                        ' Only the send flag exists in the colour send section.
                        .IsSend = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    '###########################################################################################

                End With
                '## end public user setting
                '##########################################################
            End With

            ' Returns the same instance held in dest, so callers may use either the return value
            ' or their ByRef variable.
            Return dest

        End Function
#End Region

        ''' <summary>
        ''' Copies Index, Entry and domain name into a domain entry of the new version. ConvertItem
        ''' always passes Nothing, so a new entry is created each time; a non-Nothing dest would be
        ''' overwritten and returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            '戻り値の初期化
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary authentication server entry from the server settings. It always
        ''' carries Index "1" and IsEntryInfo True, and its ServerName comes from the field that
        ''' matches the type: the domain, the NDS tree or the NTLM domain. Any other server type
        ''' returns a blank entry with nothing set and no edit-flag adjustment.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' Active Directory stores the domain both as ServerName and in the
                        ' type-specific info block; the Nds and Ntlm branches do the same with
                        ' their own fields.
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
        ''' Turns one Active Directory domain into an authentication server entry. Its Index comes
        ''' from the source domain, and its entry state comes from the source Entry flag, whereas
        ''' the primary entry is always set to True.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo
                .Index = source.Index
                .IsEntryInfo = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return objAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Turns Deleted into Registered and leaves every other value unchanged. Callers pass a
        ''' property, and because the parameter is ByRef, Visual Basic writes the new value back to
        ''' that property after the call.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class

End Namespace
