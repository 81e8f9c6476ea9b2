' Converts V3.4 user-authentication settings into the V7.4 model. ConvertItem walks the source
' section by section. It turns text switches into Booleans through CCommon and derives the V7.4
' "All"/"BlackOnly"/"Off" permission strings from V3.4 Boolean flags. It also rebuilds both server
' lists. The ConvertList overloads build single list entries: one copies Active Directory domain
' rows, and two create authentication-server entries from the server setting or from a domain row,
' passing their edit flag through SetEditFlag.
Namespace V34toV74.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert ObjectDataV3.4 to ObjectDataV7.4(CAuthSetting)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting) As DataObjectV74.Device.UserAuth.CAuthSetting
            ' ii is reused by every loop below; strAuthType holds the V3.4 AuthType for the
            ' "Server" test that decides how the authentication-server list is built; intIndex is
            ' the next slot number still to be filled with a placeholder.
            Dim ii As Integer = 0
            Dim strAuthType As String
            Dim intIndex As Integer

            ' When dest is Nothing a new object is created and, through ByRef, also handed back to
            ' the caller; otherwise the caller's object is overwritten field by field.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CAuthSetting()
            End If

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode                                    ' Parameter - CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V3.4 keeps these switches as text; ChengeBoolean turns empty text into
                    ' False.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting             ' Parameter - ServerSetting
                        With .FunctionLimit
                            ' The string Enable* values feed the V7.4 Boolean IsEnable*
                            ' properties, while the V3.4 Boolean IsEnable* values below drive the
                            ' separate *2 permission strings; the two sets are read independently
                            ' of each other.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' For the server setting each *2 string is either "All" or "Off",
                            ' chosen only by the matching V3.4 Boolean; for example IsEnableCopy
                            ' True gives EnableCopy2 "All". Box has no *2 string.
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
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever dest held, so running the conversion
                        ' again on the same dest does not append duplicates; each row is copied
                        ' into a new object because the two-argument overload is called with
                        ' Nothing.
                        .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For ii = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(ii), Nothing))
                        Next ii

                        ' Slot 1 is the first placeholder number when no server entry is added;
                        ' each branch below moves it past the entries it adds.
                        intIndex = 1

                        .AuthenticationServerInfoList = New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Only the "Server" auth type gets real server entries; any other type
                        ' leaves intIndex at 1, so the list gets 20 placeholders.
                        If strAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' The primary domain entry built from the server setting comes
                                ' first with index "1", and the domain rows follow it.
                                Case "ActiveDirectory"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2
                                    For ii = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain rows (ii 0 to 18) are added, so with
                                        ' the primary entry the list holds no more than 20 real
                                        ' entries; intIndex ends at 2 plus the rows added, e.g. 3
                                        ' rows give intIndex 5.
                                        If ii >= 19 Then
                                            Exit For
                                        End If
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(ii)))
                                        intIndex = intIndex + 1
                                    Next ii

                                ' Nds and Ntlm add only the single entry built from the server
                                ' setting, so placeholders start at slot 2.
                                Case "Nds"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2

                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2
                            End Select
                        End If

                        ' With 19 or more domain rows intIndex is 21 and no placeholders are
                        ' needed; the loop would run zero times then anyway.
                        If intIndex <= 20 Then
                            ' Placeholders pad the list so it always ends with 20 entries: for 3
                            ' domain rows the first 4 entries are real and slots 5 to 20 add 16
                            ' empty ones. Each placeholder is a new object with only Index set, as
                            ' text.
                            For ii = intIndex To 20
                                Dim tmpAuthenticationServerInfo As New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                tmpAuthenticationServerInfo.Index = ii.ToString()
                                .AuthenticationServerInfoList.Add(tmpAuthenticationServerInfo)
                            Next
                        End If

                    End With

                End With

                .TrackMode.TrackType = source.TrackMode.TrackType

                With .PublicUserSetting                 ' Parameter - PublicUserSetting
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
                    ' Same pattern as the server limits: text switches become IsEnable* Booleans,
                    ' and the Boolean IsEnable* flags choose the *2 strings.
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' The *2 print strings read the source's V3.4 ColorPrint and BwPrint
                        ' flags, not the dest values set further down, so block order does not
                        ' matter. Color wins over black-and-white; when print is enabled but
                        ' neither IsPrint flag is True, EnablePrint2 keeps whatever value dest
                        ' already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send choose by ColorSend.IsSend alone: color allowed gives
                        ' "All", otherwise "BlackOnly", so every path assigns a value.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the same color-then-black-and-white rule as print, and
                        ' likewise leaves EnableCopy2 unchanged when copy is enabled but neither
                        ' IsPrint flag is True.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    ' Numeric limits are copied as they are, while the LimitOn and Print text
                    ' switches go through ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With

            End With

            ' The returned object is the same instance the ByRef dest now refers to.
            Return dest

        End Function

        ''' <summary>
        '''Convert ObjectDataV3.4 to ObjectDataV7.4(CActiveDirectoryDomainInfo)
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' ConvertItem calls this with Nothing, so each domain row gets its own new object; a
            ' dest that is not Nothing is filled in place.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                ' Values are assigned directly, without the ChengeBoolean step that the
                ' server-entry overload applies to Entry.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        '''Convert ObjectDataV3.4 to ObjectDataV7.4(CAuthenticationServerInfo) from CServerSetting 
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting _
                                           ) As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Always returns a new object; a ServerType other than the three cases returns it with
            ' constructor defaults and an untouched EditFlag.
            Dim dest As New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                Select Case source.ServerType
                    ' Active Directory uses the domain as the server name and takes index "1",
                    ' matching its first place in ConvertItem's list.
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing dest.EditFlag ByRef lets SetEditFlag change it; VB writes the
                        ' result back into dest even when EditFlag is a property.
                        SetEditFlag(dest.EditFlag)
                    ' Nds sets only IsEntryInfo to False; Index, ServerName and ServerType keep
                    ' their constructor values.
                    Case "Nds"
                        .IsEntryInfo = False
                        SetEditFlag(dest.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(dest.EditFlag)
                End Select
            End With

            Return dest

        End Function

        ''' <summary>
        '''Convert ObjectDataV3.4 to ObjectDataV7.4(CAuthenticationServerInfo) from CActiveDirectoryDomainInfo 
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Index comes from the source row rather than from ConvertItem's intIndex counter, and
            ' IsEntryInfo is True only for Entry text that CBool reads as True or as a non-zero
            ' number.
            Dim dest As New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo() With {
                .Index = source.Index,
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry),
                .ServerType = "ActiveDirectory",
                .ServerName = source.ActiveDirectoryDomain
            }

            ' Set after the initializer because it writes into a nested object rather than into a
            ' property of dest itself.
            dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(dest.EditFlag)
            Return dest

        End Function

        ''' <summary>
        ''' Set EditFlag to V2 Info.
        ''' </summary>
        ''' <param name="enmEditFlag">EditFlag</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag)

            ' Only Modified is changed, to Appended; every other flag, Appended included, passes
            ' through unchanged.
            Select Case enmEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Else
            End Select

        End Sub

    End Class
End Namespace
