' Converts a V322 user-authentication setting into its V613 counterpart, copying each section
' field by field and deriving the values that only V613 has. ConvertItem is the entry point. It
' maps the edit flag and the text on/off values through the shared CCommon helpers, and turns the
' old Boolean function limits into All, BlackOnly or Off dropdown text. It also builds a 20-entry
' authentication server list from the server setting and the Active Directory domains. Each
' ConvertList overload turns one V322 item into one V613 item, and SetEditFlag turns Modified into
' Edit on the server entries those overloads build.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V322toV613.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert Authentication Setting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting) As DataObjectV613.Device.UserAuth.CAuthSetting

            ' intloop is shared by the For loops below. Each For resets it to its start value, so
            ' nothing carries from one loop to the next.
            Dim intloop As Integer = 0
            ' This is always one more than the number of entries already in
            ' AuthenticationServerInfoList, so it is the Index the first padding entry receives.
            Dim intAuthenticationServerInfoListCount As Integer
            Dim strAuthMode As String

            ' dest is ByRef, so when the caller passes Nothing, the new object also replaces the
            ' caller's variable, and that same object is returned.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The edit flag goes through GetEditFlag, so a V322 Modified arrives as V613 Edit
                ' and Deleted arrives as Delete.
                .EditFlag = CType(Common.CCommon.GetEditFlag(CType(source.EditFlag, DataObjectV322.Device.Common.CEnumDefine.EEditFlag)), DataObjectV613.Device.Common.CEnumDefine.EEditFlag)

                '--- Common Mode
                With .CommonMode
                    .LimitAction = CStr(source.CommonMode.LimitAction)
                    ' Each source on/off value is turned into text with CStr and passed to
                    ' ChengeBoolean. Empty text gives False, "True" gives True, and unrecognised
                    ' text throws out of ConvertItem.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(CStr(source.CommonMode.NoAuthPrintOn))
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(CStr(source.CommonMode.NoAuthPullScanOn))
                End With

                '--- Authentication Mode
                With .AuthMode
                    ' strAuthMode keeps the source auth type for the later test that decides
                    ' whether any server entries are built. Only the exact text "Server" builds
                    ' them.
                    strAuthMode = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType

                    .IsListOn = Common.CCommon.ChengeBoolean(CStr(source.AuthMode.ListOn))

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(CStr(source.AuthMode.PublicUser))
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(CStr(source.AuthMode.BoxAdmin))

                    '--- Server Setting
                    With .ServerSetting
                        '--- Function Limit
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(CStr(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint))
                            .IsEnableScan = Common.CCommon.ChengeBoolean(CStr(source.AuthMode.ServerSetting.FunctionLimit.EnableScan))
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(CStr(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend))
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(CStr(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy))
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(CStr(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend))
                            .IsEnableBox = Common.CCommon.ChengeBoolean(CStr(source.AuthMode.ServerSetting.FunctionLimit.EnableBox))
                            ' These two flags are already Boolean on the source, so they are
                            ' copied straight across without ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' Each server-side dropdown value below depends only on the matching
                            ' source Boolean: True gives "All" and False gives "Off". These limits
                            ' never produce "BlackOnly".
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then                    ''Function Limit/Copy: Checkbox Checked, Dropdown Value: All
                                .EnableCopy2 = "All"
                            Else                                           ''Function Limit/Copy Checkbox Unchecked, Dropdown Value: Off
                                .EnableCopy2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then                    ''Function Limit/Scan: Checkbox Checked, Dropdown Value: All
                                .EnableScan2 = "All"
                            Else                                           ''Function Limit/Scan Checkbox Unchecked, Dropdown Value: Off
                                .EnableScan2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then            ''Function Limit/Print-Send: Checkbox Checked
                                .EnablePrintSend2 = "All"
                            Else                                                                                    ''Function Limit/Print-Send: Checkbox Unchecked, Dropdown Value: Off
                                .EnablePrintSend2 = "Off"
                            End If
                            'Enable FAX-SEND need add by version 1.13
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            'Enable Print need add by version 1.13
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
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '--- ActiveDirectoryDomain
                        .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every source domain is copied, with no cap on the count. A source list
                        ' with zero items runs the loop zero times and leaves the new list empty.
                        For intloop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing as the ByRef dest makes ConvertList create a fresh
                            ' V613 domain object for each item, so no two list entries share an
                            ' instance.
                            .ActiveDirectoryDomainInfoList.Add(DataConvertV613.UnityToUnity.V322toV613.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intloop), Nothing))
                        Next

                        ' Starting at 1 means that, when no server entry is added, the padding
                        ' step below fills indexes 1 to 20.
                        intAuthenticationServerInfoListCount = 1   '----no use value, only for init
                        ' The server list is rebuilt from scratch here, so any entries an existing
                        ' dest already held are dropped.
                        .AuthenticationServerInfoList = New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Server entries come only from the "Server" auth type together with one
                        ' of the three server types below. Any other ServerType adds nothing and
                        ' leaves the count at 1.
                        If strAuthMode = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    '--- ServerSetting for conversion
                                    .AuthenticationServerInfoList.Add(DataConvertV613.UnityToUnity.V322toV613.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    ' The server entry takes index 1, so the count moves to 2.
                                    intAuthenticationServerInfoListCount = 2

                                    '--- value from ActiveDirectoryDomain to AuthenticationServerInfo
                                    For intloop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the domains at positions 0 to 18 are added, so
                                        ' together with the server entry the list holds at most 20
                                        ' built entries. A source with 25 domains adds 19 and ends
                                        ' with the count at 21.
                                        If intloop < 19 Then
                                            .AuthenticationServerInfoList.Add(DataConvertV613.UnityToUnity.V322toV613.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intloop)))
                                            intAuthenticationServerInfoListCount = intAuthenticationServerInfoListCount + 1
                                        End If
                                    Next

                                ' For Nds, the added entry carries only IsEntryInfo False and the
                                ' edit flag, with no Index or name set, yet the count still moves
                                ' to 2.
                                Case "Nds"
                                    '--- ServerSetting for conversion
                                    .AuthenticationServerInfoList.Add(DataConvertV613.UnityToUnity.V322toV613.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intAuthenticationServerInfoListCount = 2

                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(DataConvertV613.UnityToUnity.V322toV613.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intAuthenticationServerInfoListCount = 2
                            End Select
                        End If

                        ''----Add settings that doesnt exist on the 3.2.2 Source Object to 20 settings
                        If intAuthenticationServerInfoListCount <= 20 Then
                            For intloop = intAuthenticationServerInfoListCount To 20
                                Dim objAuthenticationServerInfo As New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Padding entries do not pass through SetEditFlag, so their edit
                                ' flag is whatever a new CAuthenticationServerInfo starts with.
                                objAuthenticationServerInfo.Index = intloop.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                '--- Track Mode
                With .TrackMode

                    .TrackType = CStr(source.TrackMode.TrackType)
                End With

                '--- Public User Setting
                With .PublicUserSetting

                    ' Public-user identity, password and track fields copy across unchanged. The
                    ' limit groups below convert their on/off text through ChengeBoolean and their
                    ' limits through CStr.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '--- TotalPrint
                    With .TotalPrint

                        .Limit = CStr(source.PublicUserSetting.TotalPrint.Limit)
                        .IsLimitOn = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.TotalPrint.LimitOn))
                    End With

                    '--- BwPrint
                    With .BwPrint

                        .IsLimitOn = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.BwPrint.LimitOn))
                        .IsPrint = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.BwPrint.Print))
                        .Limit = CStr(source.PublicUserSetting.BwPrint.Limit)
                    End With

                    '--- ColorPrint
                    With .ColorPrint

                        .IsLimitOn = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.ColorPrint.LimitOn))
                        .IsPrint = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.ColorPrint.Print))
                        .Limit = CStr(source.PublicUserSetting.ColorPrint.Limit)
                    End With

                    '--- ColorSend
                    With .ColorSend

                        ' ColorSend feeds the scan and fax dropdowns further down, where its
                        ' source IsSend value chooses "All" over "BlackOnly".
                        .IsSend = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.ColorSend.Send))
                    End With

                    '--- FunctionLimit
                    With .FunctionLimit

                        .IsEnablePrint = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.FunctionLimit.EnablePrint))
                        .IsEnableScan = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.FunctionLimit.EnableScan))
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.FunctionLimit.EnablePrintSend))
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.FunctionLimit.EnableCopy))
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.FunctionLimit.EnableFaxSend))
                        .IsEnableBox = Common.CCommon.ChengeBoolean(CStr(source.PublicUserSetting.FunctionLimit.EnableBox))
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb      'IW_Req 20452

                        'Enable Print need add by version 1.13
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            'ColorPrint checkbox Checked and BwPrint is Checked then set value All
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' When print is enabled, color print takes precedence:
                                ' ColorPrint.IsPrint gives "All", otherwise BwPrint.IsPrint gives
                                ' "BlackOnly". With neither flag set, EnablePrint2 is not assigned
                                ' and keeps whatever dest already held. For example, color False
                                ' with black-and-white True gives "BlackOnly".
                                .EnablePrint2 = "All"
                                'ColorPrint checkbox Unchecked and BwPrint is Checked then set value BlackOnly
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            'Print checkbox Unchecked set value Off
                            .EnablePrint2 = "Off"
                        End If

                        'Enable Printsend need add by version 1.13
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            'ColorPrint checkbox Checked and BwPrint is Checked then set value All
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' Print-send follows the same rule as EnablePrint2. It reads the
                                ' print color flags, not ColorSend, and with neither flag set
                                ' EnablePrintSend2 is left as dest had it.
                                .EnablePrintSend2 = "All"
                                'ColorPrint checkbox Unchecked and BwPrint is Checked then set value BlackOnly
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            'Print checkbox Unchecked set value Off
                            .EnablePrintSend2 = "Off"
                        End If


                        'Enable ScanTo need add by version 1.13
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            'ColorPrint checkbox Checked
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                ' Scan always gets a value when enabled: ColorSend.IsSend gives
                                ' "All" and anything else gives "BlackOnly". Unlike the
                                ' print-based fields, it is never left unassigned.
                                .EnableScan2 = "All"
                                'ColorPrint checkbox UnChecked
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            'Print checkbox Unchecked set value Off
                            .EnableScan2 = "Off"
                        End If

                        'Enable Copy need add by version 1.13
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            'ColorPrint checkbox Checked and BwPrint is Checked then set value All
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' Copy also follows the print color flags: color gives "All",
                                ' otherwise black-and-white gives "BlackOnly", and with neither
                                ' flag set the field is left unassigned.
                                .EnableCopy2 = "All"
                                'ColorPrint checkbox Unchecked and BwPrint is Checked then set value BlackOnly
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            'Print checkbox Unchecked set value Off
                            .EnableCopy2 = "Off"
                        End If

                        'Enable FaxSend need add by version 1.13
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            'ColorPrint checkbox Checked
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                ' Fax send uses ColorSend as scan does, so when enabled it is
                                ' always "All" or "BlackOnly".
                                .EnableFaxSend2 = "All"
                                'ColorPrint checkbox UnChecked
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            'Print checkbox Unchecked set value Off
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                End With
            End With

            ' The returned object is the same one the caller now holds through the ByRef dest.
            Return dest

        End Function

        ''' <summary>
        ''' Convert ActiveDirectoryDomainInfo to ActiveDirectoryDomainInfo
        ''' </summary>
        ''' <param name="source">DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</param>
        ''' <param name="dest">DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Reuses an object the caller supplies, if there is one. ConvertItem passes Nothing,
            ' so it receives a new object on each call.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index, Entry and domain text copy across unchanged. Entry stays text here,
                ' unlike the server-list overload, which turns it into a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert ServerSetting to AuthenticationServerInfoList 
        ''' </summary>
        ''' <param name="source">DataObjectV322.Device.UserAuth.Parameter.CServerSetting</param>
        ''' <returns>DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds one server entry from the whole V322 server setting. ConvertItem adds it as
            ' the first list entry for the Active Directory, Nds and Ntlm types.
            Dim objAuthenticationServerInfo As New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo
                ' A ServerType other than these three returns a new entry with none of these
                ' fields set and no edit-flag change.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Index is fixed at "1" for the Active Directory and Ntlm cases, matching
                        ' the first place in the server list and the count of 2 that ConvertItem
                        ' moves to afterwards.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' Writing through ActiveDirectoryInfo relies on a new
                        ' CAuthenticationServerInfo already holding that object. The domain name
                        ' is also used as ServerName.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing the EditFlag property ByRef makes Visual Basic copy it in and
                        ' write the result back after the call, so SetEditFlag's change lands on
                        ' the entry.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        ' Nds sets only IsEntryInfo False and the edit flag. Index, ServerType and
                        ' ServerName stay as the new object has them.
                        .IsEntryInfo = False
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        ' Ntlm mirrors the Active Directory case, using the NTLM domain as
                        ' ServerName, and likewise relies on NtlmInfo already existing on the new
                        ' object.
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
        ''' Convert ActiveDirectoryDomainInfo to AuthenticationServerInfoList
        ''' </summary>
        ''' <param name="source">DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</param>
        ''' <returns>DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Entry goes through ChengeBoolean, so empty text gives False. Index is kept from the
            ' source, not renumbered.
            Dim objAuthenticationServerInfo As New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo With {
                .Index = source.Index,
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry),
                .ServerType = "ActiveDirectory",
                .ServerName = source.ActiveDirectoryDomain
                }
            ' As in the server-setting overload, the domain goes into both ServerName and
            ' ActiveDirectoryInfo, and ActiveDirectoryInfo must already exist on the new object.
            objAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            ' The flag changes only if the new entry starts as Modified. This runs once for each
            ' domain entry ConvertItem adds.
            SetEditFlag(objAuthenticationServerInfo.EditFlag)

            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Change Edit Flag for server setting
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag)

            ' Only Modified changes, becoming Edit, and any other value comes back unchanged. This
            ' is the same Modified-to-Edit step that GetEditFlag in CCommon applies to the whole
            ' setting's flag.
            Select Case enmEditFlag
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit

            End Select

        End Sub

    End Class
End Namespace
