' Converts a V34 authentication setting into the V69 form. ConvertItem walks the source in a fixed
' order: the edit flag, the common mode, the authentication mode with its server setting, the
' track mode, then the public user setting. Along the way it turns string flags into booleans
' through CCommon.ChengeBoolean and derives the V69 "All", "BlackOnly" or "Off" function levels
' from V34 boolean flags. The three ConvertList overloads each build one list entry: a copied
' Active Directory domain, or an authentication server entry made from either the server setting
' or one domain. SetEditFlag adjusts the edit flag of each new server entry.
Imports DRADEVIO.bt.psa.v4

Namespace V34toV69.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' AuthSetting convert from V34 to V69.
        ''' </summary>
        ''' <param name="source">DataObjectV34 (Source data)</param>
        ''' <param name="dest">DataObjectV69 (Destination data)</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV69.Device.UserAuth.CAuthSetting) As DataObjectV69.Device.UserAuth.CAuthSetting

            ' nCnt serves as the loop index for the domain copy, the domain server entries and the
            ' padding. nDomain holds the Index that the first placeholder entry will get.
            Dim nCnt As Integer = 0
            Dim sAuthentyp As String
            Dim sAdmin As String
            Dim nDomain As Integer
            Dim oAuthenticationServerInfo As DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '--Check dest exist or not.
            If (dest Is Nothing) Then dest = New DataObjectV69.Device.UserAuth.CAuthSetting

            ' Because dest is ByRef, a caller that passes Nothing gets the new object back through
            ' the argument as well as the return value. temp_objDsc refers to that same object, so
            ' every change below lands in dest.
            Dim temp_objSrc As DataObjectV34.Device.UserAuth.CAuthSetting = source
            Dim temp_objDsc As DataObjectV69.Device.UserAuth.CAuthSetting = dest

            With temp_objDsc

                .EditFlag = Common.CCommon.GetEditFlag(temp_objSrc.EditFlag)

                ' CommonMode, AuthMode, ServerSetting and the other sub-objects are filled in
                ' place, not replaced, so the destination must already hold them.
                With .CommonMode
                    .LimitAction = temp_objSrc.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(temp_objSrc.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(temp_objSrc.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' The type is kept in sAuthentyp for the server list decision further down,
                    ' which runs inside the ServerSetting With block.
                    sAuthentyp = temp_objSrc.AuthMode.AuthType
                    .AuthType = temp_objSrc.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(temp_objSrc.AuthMode.ListOn)
                    .AssignedAuthUser = temp_objSrc.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(temp_objSrc.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(temp_objSrc.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' The V34 function limit carries most flags twice, as a string
                            ' (EnablePrint) and as a boolean (IsEnablePrint). These V69 booleans
                            ' come from the strings through ChengeBoolean, while the address input
                            ' and USB scan flags are copied as booleans.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(temp_objSrc.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(temp_objSrc.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(temp_objSrc.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(temp_objSrc.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(temp_objSrc.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(temp_objSrc.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = temp_objSrc.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = temp_objSrc.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The level strings are derived from the V34 boolean flags, not from
                            ' the strings converted above, and server limits use only "All" or
                            ' "Off". For example, IsEnableCopy True gives EnableCopy2 "All".
                            If (temp_objSrc.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then .EnableCopy2 = "All" Else .EnableCopy2 = "Off"
                            If temp_objSrc.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then .EnableScan2 = "All" Else .EnableScan2 = "Off"
                            If temp_objSrc.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = "Off"
                            If temp_objSrc.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "Off"
                            If temp_objSrc.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then .EnablePrint2 = "All" Else .EnablePrint2 = "Off"
                        End With

                        .ServerType = temp_objSrc.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = temp_objSrc.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = temp_objSrc.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = temp_objSrc.AuthMode.ServerSetting.NdsTree
                        .NdsContext = temp_objSrc.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = temp_objSrc.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = temp_objSrc.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever the destination held, and every source
                        ' domain is copied in order through the first ConvertList overload. An
                        ' empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For nCnt = 0 To temp_objSrc.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(temp_objSrc.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nCnt), Nothing))
                        Next

                        'V33.01 created
                        nDomain = 1
                        'V33.01
                        .AuthenticationServerInfoList = New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only the "Server" authentication type gets real server entries. Any
                        ' other type leaves nDomain at 1, so the padding below fills the list with
                        ' placeholders "1" to "20".
                        If (sAuthentyp = "Server") Then

                            ' For ActiveDirectory, Nds and Ntlm, the first entry is built from the
                            ' server setting itself and nDomain moves to 2. Any other ServerType
                            ' adds nothing and keeps nDomain at 1.
                            sAdmin = temp_objSrc.AuthMode.ServerSetting.ServerType 'V33.01
                            If (sAdmin = "ActiveDirectory") Then
                                .AuthenticationServerInfoList.Add(ConvertList(temp_objSrc.AuthMode.ServerSetting))
                                nDomain = 2
                                For nCnt = 0 To temp_objSrc.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' The server-setting entry plus at most 19 domain entries
                                    ' keeps the real entries at 20 or fewer. For example, 25
                                    ' domains add 19 entries and leave nDomain at 21. These domain
                                    ' entries take their Index from the source, not from nDomain.
                                    If nCnt < 19 Then 'Only 19 list created
                                        .AuthenticationServerInfoList.Add(ConvertList(temp_objSrc.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nCnt)))
                                        nDomain += 1
                                    End If
                                Next

                            Else
                                If (sAdmin = "Nds") Then
                                    .AuthenticationServerInfoList.Add(ConvertList(temp_objSrc.AuthMode.ServerSetting))
                                    nDomain = 2
                                Else
                                    If (sAdmin = "Ntlm") Then
                                        .AuthenticationServerInfoList.Add(ConvertList(temp_objSrc.AuthMode.ServerSetting))
                                        nDomain = 2
                                    End If
                                End If
                            End If
                        Else
                        End If

                        ' Pads the list with empty entries numbered from nDomain through "20". For
                        ' example, ActiveDirectory with 3 domains leaves nDomain at 5, so 16
                        ' placeholders "5" to "20" follow the 4 real entries. When nDomain is 21
                        ' or more, no padding is added.
                        If nDomain <= 20 Then
                            ' Every path ends with exactly 20 entries. With k ≤ 19 Active
                            ' Directory domains there are 1 + k real entries and 19 − k
                            ' placeholders; with more domains there are 20 real entries. Nds or
                            ' Ntlm gives 1 real entry and 19 placeholders, and any other case
                            ' gives 20 placeholders.
                            For nCnt = nDomain To 20
                                ' Each placeholder is a new entry with only Index set, so its
                                ' other fields keep the defaults of a new
                                ' CAuthenticationServerInfo.
                                oAuthenticationServerInfo = New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                oAuthenticationServerInfo.Index = nCnt.ToString()
                                .AuthenticationServerInfoList.Add(oAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                With .TrackMode
                    .TrackType = temp_objSrc.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied as they
                    ' are, without conversion.
                    .AuthNo = temp_objSrc.PublicUserSetting.AuthNo
                    .UserType = temp_objSrc.PublicUserSetting.UserType
                    .Address = temp_objSrc.PublicUserSetting.Address
                    .UserName = temp_objSrc.PublicUserSetting.UserName
                    .OverWritePassword = temp_objSrc.PublicUserSetting.OverWritePassword
                    .Password = temp_objSrc.PublicUserSetting.Password
                    .TargetTrackType = temp_objSrc.PublicUserSetting.TargetTrackType
                    .TrackID = temp_objSrc.PublicUserSetting.TrackID
                    .TrackName = temp_objSrc.PublicUserSetting.TrackName
                    .IconID = temp_objSrc.PublicUserSetting.IconID

                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = temp_objSrc.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = temp_objSrc.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' The print level is "All" when the source colour print flag is on,
                        ' otherwise "BlackOnly" when black-and-white print is on. If both are off,
                        ' the existing EnablePrint2 is left unchanged. These reads use the
                        ' source's IsPrint booleans, so the destination BwPrint and ColorPrint set
                        ' further down do not affect them.
                        If temp_objSrc.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If temp_objSrc.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf temp_objSrc.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same colour-then-black-and-white order as print,
                        ' and likewise leaves EnablePrintSend2 unchanged when neither flag is on.
                        If (temp_objSrc.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If temp_objSrc.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf temp_objSrc.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan has only two enabled levels, chosen by the source colour send flag:
                        ' IsSend True gives "All" and False gives "BlackOnly".
                        If temp_objSrc.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If temp_objSrc.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy is decided by the print colour flags, in the same order as print.
                        If (temp_objSrc.PublicUserSetting.FunctionLimit.IsEnableCopy) Then

                            If (temp_objSrc.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            Else
                                If (temp_objSrc.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows the same colour send rule as scan.
                        If temp_objSrc.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If temp_objSrc.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    With .TotalPrint
                        .Limit = temp_objSrc.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        ' This destination IsPrint comes from the string Print field. It is
                        ' separate from the source boolean IsPrint that the level logic above
                        ' reads.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.BwPrint.Print)
                        .Limit = temp_objSrc.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.ColorPrint.Print)
                        .Limit = temp_objSrc.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(temp_objSrc.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies Index, Entry and the domain name into dest, creating dest when it is Nothing.
        ''' This overload rebuilds ActiveDirectoryDomainInfoList.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If (dest Is Nothing) Then dest = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the first server entry from the server setting. ActiveDirectory and Ntlm give
        ''' Index "1", IsEntryInfo True and the domain as server name. Nds sets only IsEntryInfo to
        ''' False, leaving index, type and name at their defaults. Any other ServerType returns the
        ''' entry untouched.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, and NtlmInfo below, are written in place, so a new
                        ' entry must already hold them.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .IsEntryInfo = False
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
        ''' Turns one Active Directory domain into a server entry. It keeps the source Index and
        ''' derives IsEntryInfo from the Entry string through ChengeBoolean, so an empty Entry gives
        ''' False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Changes Modified to Appended and leaves every other flag as it is. The ConvertList
        ''' overloads pass the new entry's EditFlag, so the result is written back to that entry.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag)

            Select Case (enmEditFlag)
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class
End Namespace
