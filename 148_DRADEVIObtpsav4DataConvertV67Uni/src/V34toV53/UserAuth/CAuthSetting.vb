' Converts a V34 user-authentication setting into the V53 form. ConvertItem walks the common mode,
' auth mode, server setting, track mode and public-user setting in turn. Along the way it turns
' text flags into Booleans through CCommon.ChengeBoolean and derives the three-state permission
' strings All, BlackOnly and Off from the source's Boolean flags. It also builds the V53
' authentication server table, always 20 entries long, from the server type and the extra Active
' Directory domains, using the ConvertList overloads for the filled entries. Those filled entries
' then pass through SetEditFlag, which turns Registered into Appended.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V34toV53.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Needs a fully populated source: every nested V34 part is read without null checks,
        ''' including CommonMode, AuthMode, ServerSetting with its FunctionLimit and domain list,
        ''' TrackMode, and PublicUserSetting with its sub-parts. Because dest is ByRef, a caller's
        ''' Nothing variable receives the new object, and the same object is also returned.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
            Dim intIdx As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If
            ' Values are written into sub-objects that dest already holds, such as CommonMode,
            ' AuthMode and PublicUserSetting; none of these is created here, and only the two
            ' server lists are replaced.
            With dest
                ' EditFlag is matched by name between the two enums through CCommon.GetEditFlag.
                .EditFlag = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.GetEditFlag(source.EditFlag)     '2011.10.21 'épŠi ĒC³
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Source flags held as text go through ChengeBoolean, so empty text or Nothing
                    ' reads as False, and text that is not a Boolean throws.
                    .IsNoAuthPrintOn = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                Dim strAuthType As String = Nothing
                Dim intIndex As Integer
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Boolean in the source and are copied
                            ' unchanged, unlike the text flags above them.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            '' Add at 2011-11-18 start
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
                            '' Add at 2011-11-18 end
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is rebuilt from scratch, with one new V53 copy per
                        ' source entry in source order, so dest ends up holding exactly the
                        ' source's entries whatever it held before; the source list must not be
                        ' Nothing.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For intIdx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(UnityToUnity.V34toV53.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIdx), Nothing))
                        Next intIdx

                        ' intIndex is the slot number the next server entry will take; 1 means the
                        ' table is still empty.
                        intIndex = 1
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        'Server№Ő’ж‚зeB‚Є‚ ‚йЏкЌ‡
                        If strAuthType = "Server" Then
                            ' A ServerType other than the three tested below adds no primary entry
                            ' and leaves DefaultServer as dest had it, again giving 20 blank
                            ' slots.
                            Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                            If (strServerType = "ActiveDirectory") Then
                                ' For ActiveDirectory the default server is the source's
                                ' default-domain text, whereas Nds and Ntlm point at slot 1, the
                                ' primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The primary entry always takes slot 1 (Index "1"), so the extra
                                ' domains start at slot 2.
                                .AuthenticationServerInfoList.Add(UnityToUnity.V34toV53.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                                For intIdx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 extra domains are added (intIdx 0 to 18), which
                                    ' with the primary entry keeps the table at 20; any later
                                    ' domains are skipped. Example: 25 domains add 19 entries and
                                    ' leave intIndex at 21, so no padding follows. Each added
                                    ' entry keeps the source's Index text, which need not match
                                    ' its slot.
                                    If intIdx < 19 Then
                                        'Add by redmine #5600 20140122 Start
                                        .AuthenticationServerInfoList.Add(UnityToUnity.V34toV53.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIdx)))
                                        'Add by redmine #5600 20140122 end
                                        intIndex = intIndex + 1
                                    End If
                                Next
                                'e‚Šm‘В
                            ElseIf strServerType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(UnityToUnity.V34toV53.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                ' Nds and Ntlm have a single server and no extra entries, so the
                                ' padding adds slots 2 to 20.
                                intIndex = 2
                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(UnityToUnity.V34toV53.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                            End If
                        End If
                        'eB‚̃[‚Є‚Ь‚Ē
                        If intIndex <= 20 Then
                            ' Adds empty entries numbered intIndex to 20. Example: ActiveDirectory
                            ' with 3 extra domains ends with intIndex 5 and adds slots 5 to 20,
                            ' which is 16 entries, for 20 in all. When intIndex is over 20,
                            ' nothing is added.
                            For intIdx = intIndex To 20
                                ' Padding entries set only Index, as the text of the slot number,
                                ' and they skip SetEditFlag, so their EditFlag is whatever a new
                                ' entry starts with.
                                Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                objAuthenticationServerInfo.Index = intIdx.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                '' Add at 2011-11-22 start
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    ' The public-user identity fields, including Password, are copied unchanged.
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
                        .IsEnablePrint = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print permission combines the enable flag with the source's Boolean
                        ' colour and black-and-white print flags, and colour is checked first.
                        ' Example: IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give BlackOnly. When print is enabled but neither
                        ' flag is set, EnablePrint2 keeps whatever dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same rule as print and reads the same two print
                        ' flags.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan reads the colour-send flag instead and has no case where neither
                        ' flag is set: enabled without colour always gives BlackOnly.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy also uses the print colour and black-and-white flags, so an enabled
                        ' copy with neither flag set keeps its previous EnableCopy2.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax follows the scan rule and depends on the colour-send flag.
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

                    ' The limit blocks below copy Limit values unchanged and turn the text
                    ' LimitOn, Print and Send flags into Booleans.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' This V53 IsPrint comes from the source's text Print field, which is a
                        ' different field from the Boolean BwPrint.IsPrint used above for the
                        ' permission strings, so the two are derived independently.
                        .IsPrint = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    With .ColorSend
                        .IsSend = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With
                '' Add at 2011-11-22 end

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies one extra domain as an item of the domain list, with Entry copied as it is,
        ''' unlike the server-table overload that parses it. dest is created when Nothing and then
        ''' returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary server-table entry, placed in slot 1 and marked as entered, according
        ''' to the server type. ActiveDirectory uses the domain as the server name, Nds uses the
        ''' tree name and also stores the context, and Ntlm uses the domain. Any other type returns
        ''' a new entry with no field set. The type-specific info objects must already exist on a
        ''' new entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objAuthenticationServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        With objAuthenticationServerInfo
                            ' The EditFlag property is passed ByRef, so VB copies it in and writes
                            ' the result back to the property; a Registered flag on the entry
                            ' therefore becomes Appended.
                            SetEditFlag(.EditFlag)
                        End With
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        With objAuthenticationServerInfo
                            SetEditFlag(.EditFlag)
                        End With

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        With objAuthenticationServerInfo
                            SetEditFlag(.EditFlag)
                        End With

                    Case Else
                End Select
            End With
            Return objAuthenticationServerInfo

        End Function


        ''' <summary>
        ''' Turns one extra domain into a server-table entry that keeps the source Index. Entry goes
        ''' through ChengeBoolean, so empty text reads as False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With objAuthenticationServerInfo
                .Index = source.Index
                .IsEntryInfo = DataConvertV67.UnityToUnity.V34toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                With objAuthenticationServerInfo
                    SetEditFlag(.EditFlag)
                End With

            End With
            Return objAuthenticationServerInfo
        End Function


        ''' <summary>
        ''' Changes only Registered to Appended and leaves every other flag as it is; it is applied
        ''' to each filled server entry made by the ConvertList overloads.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
