' Converts V30 user-authentication settings into their V69 form. ConvertItem fills a destination,
' created when the caller passes Nothing, one section at a time: common mode, auth mode with its
' server setting, track mode and the public user setting. It turns V30 text flags into Booleans
' with ChengeBoolean, and it derives the V69 "All"/"BlackOnly"/"Off" function limits from V30
' booleans, colour permissions and the monochrome flag. The ConvertList overloads build Active
' Directory domain entries and authentication server entries, and the server list is padded with
' blank entries indexed up to 20.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.Common.CCommon

Namespace V30toV69.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so a setting created here also reaches the caller and is the object
        ''' returned. Each section writes into child objects taken from dest's properties
        ''' (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and
        ''' its parts). It reads the matching source children, so all of these must be non-Nothing
        ''' or a NullReferenceException is raised.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DataObjectV69.Device.UserAuth.CAuthSetting _
                                           , ByVal IsMonochrome As Boolean _
                                          ) As DataObjectV69.Device.UserAuth.CAuthSetting

            Dim _i As Integer = 0

            ' set data convert
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.UserAuth.CAuthSetting
            End If

            Dim _Dest As DataObjectV69.Device.UserAuth.CAuthSetting = dest
            ' GetEditFlag carries only Registered across; any other V30 flag ends up as the V69
            ' enum's zero value.
            _Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            'CommonMode
            Dim dstCommonMode As DataObjectV69.Device.UserAuth.Parameter.CCommonMode = _Dest.CommonMode()
            ' LimitAction is copied as is, while the two no-auth switches are V30 text parsed by
            ' ChengeBoolean, so empty text means off.
            dstCommonMode.LimitAction = source.CommonMode.LimitAction
            dstCommonMode.IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
            dstCommonMode.IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            dstCommonMode = Nothing

            'AuthMode
            Dim dstAuthMode As DataObjectV69.Device.UserAuth.Parameter.CAuthMode = _Dest.AuthMode()

            'AuthType
            Dim strAuthType As String = source.AuthMode.AuthType
            ' The auth type is also kept in strAuthType, which decides further down whether any
            ' real server entries are built before padding.
            dstAuthMode.AuthType = source.AuthMode.AuthType()

            'IsListOn
            dstAuthMode.IsListOn = ChengeBoolean(source.AuthMode.ListOn)

            'AssignedAuthUser
            dstAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser()

            'IsPublicUser
            dstAuthMode.IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)

            'IsBoxAdmin
            dstAuthMode.IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

            ' The server setting is a child of the V69 auth mode, so the function limits and
            ' server fields below land inside AuthMode.
            Dim dstServerSetting As DataObjectV69.Device.UserAuth.Parameter.CServerSetting = dstAuthMode.ServerSetting()

            'FunctionLimit
            Dim dstFunctionLimit As DataObjectV69.Device.UserAuth.Parameter.CFunctionLimit = dstServerSetting.FunctionLimit()
            ' These Is* Booleans come from parsing the V30 text fields. The *2 text fields below
            ' are chosen from the V30 object's own IsEnable* members, and at server level each is
            ' only "All" or "Off", never "BlackOnly".
            dstFunctionLimit.IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
            dstFunctionLimit.IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
            dstFunctionLimit.IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
            dstFunctionLimit.IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
            dstFunctionLimit.IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
            dstFunctionLimit.IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
            ' For example, a server-level copy permission reported as True gives EnableCopy2
            ' "All"; False gives "Off".
            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy() = True) Then
                dstFunctionLimit.EnableCopy2 = "All"
            Else
                dstFunctionLimit.EnableCopy2 = "Off"
            End If
            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan() = True) Then
                dstFunctionLimit.EnableScan2 = "All"
            Else
                dstFunctionLimit.EnableScan2 = "Off"
            End If
            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend() = True) Then
                dstFunctionLimit.EnablePrintSend2 = "All"
            Else
                dstFunctionLimit.EnablePrintSend2 = "Off"
            End If
            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend() = True) Then
                dstFunctionLimit.EnableFaxSend2 = "All"
            Else
                dstFunctionLimit.EnableFaxSend2 = "Off"
            End If
            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint() = True) Then
                dstFunctionLimit.EnablePrint2 = "All"
            Else
                dstFunctionLimit.EnablePrint2 = "Off"
            End If
            dstFunctionLimit = Nothing

            'ServerType
            dstServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType()

            'ActiveDirectoryDomain
            dstServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain()

            ''NtlmDomain
            dstServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain()

            'Nds
            dstServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree()
            dstServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext()

            'AuthenticationWithPassword
            dstServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword()

            'DefaultActiveDirectoryDomain
            dstServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain()

            ' ActiveDirectoryDomainInfoList
            dstServerSetting.ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

            ' The V69 domain list was just replaced with a new one. Each V30 domain is copied by
            ' the two-argument ConvertList with Nothing as dest, so every item is a new object. An
            ' empty source list leaves it empty, and a Nothing list raises an exception at Count.
            For _i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                dstServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_i), Nothing))
            Next

            ' AuthenticationServerInfoList
            Dim intIndex As Integer = 1
            ' intIndex is the first index the padding loop will fill; starting at 1 means that
            ' when no server entries are built, the list holds padding only.
            dstServerSetting.AuthenticationServerInfoList = New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfoList

            ' Real server entries are built only for auth type "Server" with a server type of
            ' ActiveDirectory, Nds or Ntlm; any other combination leaves the list empty before
            ' padding.
            If (strAuthType = "Server") Then
                Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                If (strServerType = "ActiveDirectory") Then
                    ' ActiveDirectory: the primary domain from the server setting comes first,
                    ' then at most 19 domain entries, and intIndex ends one past the entry count.
                    ' Example: 3 domains give 1 + 3 entries and intIndex 5, so padding adds
                    ' indices 5 to 20 for 20 entries in all. With 25 domains only the first 19 are
                    ' added, intIndex reaches 21 and no padding follows.
                    dstServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                    intIndex = 2
                    For intCount As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        If (intCount < 19) Then
                            dstServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                            intIndex = intIndex + 1
                        End If
                    Next
                ElseIf (strServerType = "Nds") Then
                    ' Nds and Ntlm add one entry from the server setting and set intIndex to 2.
                    ' For Nds that entry carries only IsEntryInfo False and its edit flag, because
                    ' ConvertList fills no index or name for it.
                    dstServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                    intIndex = 2
                ElseIf (strServerType = "Ntlm") Then
                    dstServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                    intIndex = 2
                End If
            End If
            ' Padding entries get only an Index, written as text from intIndex up to 20, and no
            ' edit-flag call. Example: a non-Server auth type leaves intIndex at 1 and yields 20
            ' blank entries indexed "1" to "20"; with intIndex 21 the guard skips the loop.
            If (intIndex <= 20) Then
                For intCount As Integer = intIndex To 20
                    Dim objNewAuthenticationServerInfo As New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    objNewAuthenticationServerInfo.Index = intCount.ToString()
                    dstServerSetting.AuthenticationServerInfoList.Add(objNewAuthenticationServerInfo)
                Next
            End If
            dstServerSetting = Nothing
            dstAuthMode = Nothing

            'TrackMode
            Dim dstTrackMode As DataObjectV69.Device.UserAuth.Parameter.CTrackMode = _Dest.TrackMode()
            dstTrackMode.TrackType = source.TrackMode.TrackType()
            dstTrackMode = Nothing

            'PublicUserSetting
            Dim dstPublicUserSetting As DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting = _Dest.PublicUserSetting()
            ' Public user fields are copied verbatim, password and overwrite option included,
            ' without parsing or checks.
            dstPublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo()
            dstPublicUserSetting.UserType = source.PublicUserSetting.UserType()
            dstPublicUserSetting.Address = source.PublicUserSetting.Address()
            dstPublicUserSetting.UserName = source.PublicUserSetting.UserName()
            dstPublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword()
            dstPublicUserSetting.Password = source.PublicUserSetting.Password()
            dstPublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType()
            dstPublicUserSetting.TrackID = source.PublicUserSetting.TrackID()
            dstPublicUserSetting.TrackName = source.PublicUserSetting.TrackName()

            'FunctionLimit
            Dim dstFunctionLimitP As DataObjectV69.Device.UserAuth.Parameter.CFunctionLimit = dstPublicUserSetting.FunctionLimit()
            ' Same parse as the server-level limits: empty V30 text gives False.
            dstFunctionLimitP.IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
            dstFunctionLimitP.IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
            dstFunctionLimitP.IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
            dstFunctionLimitP.IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
            dstFunctionLimitP.IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
            dstFunctionLimitP.IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
            ' Fax send and scan depend on colour sending. Enabled with ColorSend.IsSend True gives
            ' "All", enabled without it gives "BlackOnly", and disabled gives "Off". Example: scan
            ' enabled with colour send off gives EnableScan2 "BlackOnly". The V30 ColorSend is
            ' read here because the V69 colour objects are filled only further down.
            If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend() = True) Then
                If (source.PublicUserSetting.ColorSend.IsSend() = True) Then
                    dstFunctionLimitP.EnableFaxSend2 = "All"
                Else
                    dstFunctionLimitP.EnableFaxSend2 = "BlackOnly"
                End If
            Else
                dstFunctionLimitP.EnableFaxSend2 = "Off"
            End If
            If (source.PublicUserSetting.FunctionLimit.IsEnableScan() = True) Then
                If (source.PublicUserSetting.ColorSend.IsSend() = True) Then
                    dstFunctionLimitP.EnableScan2 = "All"
                Else
                    dstFunctionLimitP.EnableScan2 = "BlackOnly"
                End If
            Else
                dstFunctionLimitP.EnableScan2 = "Off"
            End If
            ' On a colour device, print, print-send and copy each have three levels. Enabled with
            ' colour printing allowed gives "All". Enabled with only black-and-white printing
            ' allowed gives "BlackOnly". Enabled with neither, or disabled, gives "Off". Example:
            ' copy enabled, ColorPrint.IsPrint False and BwPrint.IsPrint True gives EnableCopy2
            ' "BlackOnly".
            If (IsMonochrome = False) Then
                If (source.PublicUserSetting.FunctionLimit.IsEnablePrint() = True) Then
                    If (source.PublicUserSetting.ColorPrint.IsPrint() = True) Then
                        dstFunctionLimitP.EnablePrint2 = "All"
                    Else
                        If (source.PublicUserSetting.BwPrint.IsPrint() = True) Then
                            dstFunctionLimitP.EnablePrint2 = "BlackOnly"
                        Else
                            dstFunctionLimitP.EnablePrint2 = "Off"
                        End If
                    End If
                Else
                    dstFunctionLimitP.EnablePrint2 = "Off"
                End If
                If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend() = True) Then
                    If (source.PublicUserSetting.ColorPrint.IsPrint() = True) Then
                        dstFunctionLimitP.EnablePrintSend2 = "All"
                    Else
                        If (source.PublicUserSetting.BwPrint.IsPrint() = True) Then
                            dstFunctionLimitP.EnablePrintSend2 = "BlackOnly"
                        Else
                            dstFunctionLimitP.EnablePrintSend2 = "Off"
                        End If
                    End If
                Else
                    dstFunctionLimitP.EnablePrintSend2 = "Off"
                End If
                If (source.PublicUserSetting.FunctionLimit.IsEnableCopy() = True) Then
                    If (source.PublicUserSetting.ColorPrint.IsPrint() = True) Then
                        dstFunctionLimitP.EnableCopy2 = "All"
                    Else
                        If (source.PublicUserSetting.BwPrint.IsPrint() = True) Then
                            dstFunctionLimitP.EnableCopy2 = "BlackOnly"
                        Else
                            dstFunctionLimitP.EnableCopy2 = "Off"
                        End If
                    End If
                Else
                    dstFunctionLimitP.EnableCopy2 = "Off"
                End If
            Else
                ' On a monochrome device the colour and black-and-white permissions are ignored:
                ' copy, print and print-send are "All" when enabled, else "Off". Fax send and scan
                ' above use ColorSend either way.
                If (source.PublicUserSetting.FunctionLimit.IsEnableCopy() = True) Then
                    dstFunctionLimitP.EnableCopy2 = "All"
                Else
                    dstFunctionLimitP.EnableCopy2 = "Off"
                End If
                If (source.PublicUserSetting.FunctionLimit.IsEnablePrint() = True) Then
                    dstFunctionLimitP.EnablePrint2 = "All"
                Else
                    dstFunctionLimitP.EnablePrint2 = "Off"
                End If
                If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend() = True) Then
                    dstFunctionLimitP.EnablePrintSend2 = "All"
                Else
                    dstFunctionLimitP.EnablePrintSend2 = "Off"
                End If
            End If
            dstFunctionLimitP = Nothing

            'TotalPrint
            Dim dstTotalPrint As DataObjectV69.Device.UserAuth.Parameter.CTotalPrint = dstPublicUserSetting.TotalPrint()
            ' Limits are copied as they are and only the on/off switches go through ChengeBoolean;
            ' the black-and-white and colour print blocks below follow the same split.
            dstTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit()
            dstTotalPrint.IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
            dstTotalPrint = Nothing

            'BwPrint
            Dim dstBwPrint As DataObjectV69.Device.UserAuth.Parameter.CBwPrint = dstPublicUserSetting.BwPrint()
            dstBwPrint.IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
            dstBwPrint.IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
            dstBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit()
            dstBwPrint = Nothing

            'ColorPrint
            Dim dstColorPrint As DataObjectV69.Device.UserAuth.Parameter.CColorPrint = dstPublicUserSetting.ColorPrint()
            dstColorPrint.IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
            dstColorPrint.IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
            dstColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit()
            dstColorPrint = Nothing

            'ColorSend
            Dim dstColorSend As DataObjectV69.Device.UserAuth.Parameter.CUserColorSend = dstPublicUserSetting.ColorSend()
            ' The V69 colour-send switch is parsed from the V30 text Send, while the fax and scan
            ' levels above used the V30 IsSend member.
            dstColorSend.IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            dstColorSend = Nothing

            dstPublicUserSetting = Nothing

            _Dest = Nothing

            Return dest

        End Function

        ''' <summary>
        ''' Convert from Device.UserAuth.Parameter.CActiveDirectoryDomainInfo.
        ''' </summary>
        ''' <param name="source">source CActiveDirectoryDomainInfo</param>
        ''' <param name="dest">dest CActiveDirectoryDomainInfo</param>
        ''' <returns>dst CActiveDirectoryDomainInfo.</returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef dest As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same create-if-Nothing pattern as ConvertItem. Index, Entry and domain are copied
            ' verbatim, so Entry stays text here, unlike the server-entry overload that parses it.
            If dest Is Nothing Then dest = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _dest As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = dest

            _dest.Index = source.Index
            _dest.Entry = source.Entry
            _dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            _dest = Nothing

            Return dest
        End Function

        ''' <summary>
        ''' Convert from CServerSetting's value of AuthMode V3.0 to AuthenticationServerInfo V6.9
        ''' </summary>
        ''' <param name="source">CServerSetting</param>
        ''' <returns>Device.UserAuth.Parameter.CAuthenticationServerInfo</returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objDstAuthenticationServerInfo As New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objDstAuthenticationServerInfo
                ' The server type picks the fields. ActiveDirectory and Ntlm give entry index "1",
                ' IsEntryInfo True, and the domain as both server name and type-specific info. Nds
                ' sets only IsEntryInfo False. Any other type returns the entry with its
                ' constructor values and no edit-flag call. ActiveDirectoryInfo and NtlmInfo are
                ' written through, so they must already exist on a new entry.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        Call SetEditFlag(.EditFlag)
                    Case "Nds"
                        .IsEntryInfo = False
                        Call SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        Call SetEditFlag(.EditFlag)
                End Select
            End With
            Return objDstAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Convert from CActiveDirectoryDomainInfo of AuthMode V3.0 to AuthenticationServerInfo V6.9
        ''' </summary>
        ''' <param name="source">CActiveDirectoryDomainInfo</param>
        ''' <returns>Device.UserAuth.Parameter.CAuthenticationServerInfo</returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objAuthenticationServerInfo
                ' Index comes from the source, not from the entry's position in the server list.
                ' Entry goes through ChengeBoolean, so empty text gives False.
                .Index = source.Index
                .IsEntryInfo = ChengeBoolean(source.Entry)
                ' Type, name and AD info match what the server-setting overload writes for the
                ' primary domain, so the primary domain and the extra domains have the same shape
                ' in the list.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                Call SetEditFlag(.EditFlag)
            End With
            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' VB passes the .EditFlag property ByRef by copying it in and writing the result back
        ''' after the call. The only Case writes back the same Registered value it matched, so the
        ''' flag leaves with the value it came in with.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class
End Namespace
