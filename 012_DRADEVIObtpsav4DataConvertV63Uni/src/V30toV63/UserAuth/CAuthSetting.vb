' Converts version 3.0 user authentication settings into the version 6.3 model. ConvertItem walks
' the source section by section, copying plain values, turning string flags into Booleans through
' CCommon.ChengeBoolean, and deriving the new "All", "BlackOnly" and "Off" permission strings from
' the source's Boolean flags. The ConvertList overloads build single list entries: one copies an
' Active Directory domain record, one builds the primary authentication server entry from the
' server settings, and one turns a domain record into an additional server entry. SetEditFlag is
' shared by the two server-entry builders and promotes an OnError flag to Appended.
Namespace V30toV63.UserAuth
    ''' <summary>
    ''' CAuthSetting
    ''' </summary>
    ''' <remarks>CAuthSetting</remarks>
    Public Class CAuthSetting
        ''' <summary>
        '''  “Ť ĚxML[it@CAuthSettingParn
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) _
                                           As bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting

            ' sindex is reused as the loop counter for the domain copy, the server list and the
            ' padding loop; each For resets it, so no value carries over between loops.
            Dim sindex As Integer = 0
            ' dest is ByRef: when the caller passes Nothing, a new CAuthSetting is created and
            ' handed back through the parameter as well as the return value.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' Every nested With below writes into sub-objects of dest, so CommonMode,
                ' AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and their
                ' parts must already be non-null; the code creates only the two server lists. The
                ' matching source sections are read the same way and must be present.
                .EditFlag = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.GetEditFlag(source.EditFlag)

                '”Fؤÿ •r—@@CommonMode
                With .CommonMode
                    ' LimitAction is copied as is; the two NoAuth flags are stored as text in
                    ' version 3.0 and become Booleans here.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With 'CommonMode

                '”Fؤÿ „—pİ’è@AuthMode
                With .AuthMode
                    Dim strAuthType As String
                    ' The raw AuthType is kept in a local so the server-list branch further down
                    ' can test it after the nested With blocks.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'nDVᇵ’è@ServerSetting
                    With .ServerSetting
                        With .FunctionLimit
                            ' The Is* Booleans come from the source's string flags, while the
                            ' EnableXxx2 strings below come from the source's Boolean IsEnableXxx
                            ' properties, so the two groups are derived from different source
                            ' members.
                            .IsEnablePrint = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            'DB3.0‚Í0,1'‚ðŽg—p
                            '”Fؤÿ ˆØ‚è
                            'Copy
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' Server-level limits have no colour distinction: each enabled
                                ' function maps to "All" and each disabled one to "Off". Box has
                                ' no counterpart string.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            'Scan
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            'PrintSend
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            'FaxSend
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            'Print
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With 'ServerSetting.FunctionLimit 
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        'ACeBǉÁAƒZbg
                        .ActiveDirectoryDomainInfoList = New DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every domain record is copied one to one into the new list, with no cap,
                        ' using the ConvertList overload that keeps Index, Entry and the domain
                        ' name.
                        For sindex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(sindex), Nothing))
                        Next
                        Dim xAuthenticationSever As Integer

                        ' xAuthenticationSever is the Index the next padding entry gets: it starts
                        ' at 1 for an empty list and ends one past the last entry added from the
                        ' source.
                        xAuthenticationSever = 1
                        'ŒŸØƒTŇXgĚXV
                        .AuthenticationServerInfoList = New DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' The server list is filled from the source only when authentication is
                        ' server based. For any other AuthType it stays empty until padding, which
                        ' then adds 20 blank entries numbered 1 to 20.
                        If strAuthType = "Server" Then
                            Dim strServerType As String

                            strServerType = source.AuthMode.ServerSetting.ServerType

                            If strServerType = "ActiveDirectory" Then
                                ' For Active Directory the primary domain becomes the first entry
                                ' and DefaultServer names the default domain. Nds and Ntlm below
                                ' set DefaultServer to "1", the Index given to the primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                xAuthenticationSever = 2

                                For sindex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domain records are added, so with the
                                    ' primary entry the list holds at most 20, and these entries
                                    ' keep their source Index. Example: 3 domains give entry 1
                                    ' plus 3 more, xAuthenticationSever ends at 5 and padding adds
                                    ' 5 to 20. With 25 domains, adding stops at 19, the counter
                                    ' reaches 21 and no padding is added.
                                    If sindex < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(sindex)))
                                        xAuthenticationSever += 1
                                    End If
                                Next
                            ElseIf strServerType = "Nds" Then
                                ' Nds and Ntlm have a single server, so only the primary entry is
                                ' added and padding starts at 2.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                xAuthenticationSever = 2
                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                xAuthenticationSever = 2
                            Else
                                'NOP
                            End If
                        End If

                        '––”’•W
                        If xAuthenticationSever <= 20 Then
                            ' Padding adds blank entries carrying only an Index, from
                            ' xAuthenticationSever up to 20. Checking every branch, the finished
                            ' list always holds exactly 20 entries.
                            For sindex = xAuthenticationSever To 20
                                Dim InfoList As New DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                InfoList.Index = sindex.ToString
                                .AuthenticationServerInfoList.Add(InfoList)
                            Next
                        End If
                    End With 'ServerSetting

                End With 'AuthMode

                '”Fؤÿ ƒgƒbƒNƒ‚[ƒh@TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'Œöy—pİ’è@PublicUserSetting
                With .PublicUserSetting
                    ' Public user identity and tracking fields, including the password and its
                    ' overwrite flag, are copied as stored without change.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    'Ž‹İ’l§ŒÀ
                    With .FunctionLimit
                        ' As on the server side, the Is* flags are parsed from strings. The
                        ' EnableXxx2 strings below are chosen from the source's Boolean properties
                        ' and, for the public user, also from its colour settings.
                        .IsEnablePrint = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        'Fax
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Fax and scan sending depend on ColorSend whatever IsMonochrome says:
                            ' enabled with colour sending gives "All", enabled without it
                            ' "BlackOnly", and disabled gives "Off".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        'Scan
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On colour devices, print, print-send and copy use the colour and
                        ' black-and-white print flags. A monochrome device skips them and maps
                        ' each function straight to "All" or "Off".
                        If IsMonochrome = False Then
                            'Print
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                ' Colour printing allowed gives "All"; otherwise black-and-white
                                ' printing allowed gives "BlackOnly". If the function is enabled
                                ' but neither print flag is set, EnablePrint2 is not assigned and
                                ' keeps the value dest already had. The same ladder repeats for
                                ' PrintSend and Copy.
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrint2 = "All"
                                Else
                                    If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                        .EnablePrint2 = "BlackOnly"
                                    End If
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            'PrintSend
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "All"
                                Else
                                    If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                        .EnablePrintSend2 = "BlackOnly"
                                    End If
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            'Copy
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnableCopy2 = "All"
                                Else
                                    If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                        .EnableCopy2 = "BlackOnly"
                                    End If
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            'Copy
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            'Print
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            'PrintSend
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With

                    '‹àŠzꇬ@TotalPrint
                    With .TotalPrint
                        ' Page limits are copied as is; only the on/off switches are parsed, so an
                        ' empty LimitOn string ends up False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    '”’ƒvƒŠƒ“ƒgİ’è@BwPrint
                    With .BwPrint
                        .IsLimitOn = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' These dest print flags are set after the EnableXxx2 strings were chosen,
                        ' but that choice read the source's own IsPrint properties, so this order
                        ' does not change the result.
                        .IsPrint = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ƒJƒ‰[ƒvƒŠƒ“ƒgİ’èŒ‹‰Êİ’è@ColorPrint
                    With .ColorPrint
                        .IsLimitOn = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '”Fؤÿƒ†[ƒUƒJƒ‰[‘—MİŒÀ@ColorSend
                    With .ColorSend
                        ' ColorSend.IsSend here comes from the source's Send string, while the fax
                        ' and scan mapping above used the source's Boolean IsSend.
                        .IsSend = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With


            Return dest

        End Function

        ''' <summary>
        ''' Copies one domain record field for field, allocating dest when it is Nothing; Entry
        ''' stays a string here, unlike in the server-entry overload below.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary authentication server entry, always with Index "1" and IsEntryInfo
        ''' True, naming it after the Active Directory domain, the NDS tree or the NTLM domain to
        ''' match ServerType. For any other ServerType the new entry is returned with none of these
        ''' fields set; ConvertItem calls it only inside the three matching branches.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Dim strServerType As String
                strServerType = source.ServerType

                If strServerType = "ActiveDirectory" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' Writing into ActiveDirectoryInfo, and into NdsInfo and NtlmInfo below, needs
                    ' these sub-objects to exist on a new CAuthenticationServerInfo.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is a property passed ByRef: VB copies it in and writes the result
                    ' back after the call, so SetEditFlag's change reaches the object.
                    SetEditFlag(.EditFlag)
                ElseIf strServerType = "Nds" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)
                ElseIf strServerType = "Ntlm" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
                Else
                    'NOP
                End If
            End With

            Return dest

        End Function


        ''' <summary>
        ''' Turns one extra Active Directory domain record into an authentication server entry.
        ''' Index is kept from the source, IsEntryInfo is parsed from the Entry string (empty
        ''' becomes False), and the domain name fills both ServerName and the Active Directory
        ''' details.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                'DB‚̕ `‚Ć‚ĚķI‚Be6.3‚Ĺ“Á‚É•ĎŠ·ƒƒWƒbƒN‚Í‘źŽĎ—íB(‚ť‚Ě‚ ‚Ć‚ŰInSteriA0̏‰Šú’l)
                '@@ˆÚs
                'f[^‚ĚŒşI‚Á‚ÄÉ‚‚­‚Ť‚ŕ‚ŞŠÜ‚Ü‚Ę‚Č‚˘“T•Ą—ď‚Ě’l‚Í‘S•”Foff‚ÉĚ›‚ř‚şD
                .IsEntryInfo = DataConvertV63.UnityToUnity.V30toV63.Common.CCommon.ChengeBoolean(source.Entry) '”Fؤÿ ˆŁVˆ—
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function


        ''' <summary>
        ''' Promotes a flag that reads OnError to Appended and leaves any other value unchanged; it
        ''' is applied to entries the ConvertList overloads have just created.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Else
                    'NoOp
            End Select

        End Sub

    End Class
End Namespace
