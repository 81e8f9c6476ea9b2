' Converts V322 user-authentication settings into the V53 form. ConvertItem walks the source
' section by section: common mode, authentication mode with its server settings, track mode, then
' public user. It copies each value, turning V322 string flags into Booleans through
' CCommon.ChengeBoolean and deriving the V53 "All", "BlackOnly" and "Off" function-limit strings
' from the Boolean flags. The ConvertList overloads build single list entries: either a copy of an
' Active Directory domain entry, or an authentication-server entry made from the main server
' setting or from one domain entry. SetEditFlag is applied to each server entry built by
' ConvertList. ConvertItem needs every source sub-object, and the matching target sub-objects, to
' be non-Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter


Namespace V322toV53.UserAuth


    Public Class CAuthSetting

        '--------------------------------------------------------------------------------------------
        ''' <summary>
        ''' 変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                    ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                    ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' After the main server, up to 19 Active Directory domain entries are copied, and the
            ' server list is then padded to this count plus one, giving 20 entries in all.
            Const TARGET_AUTHENTICATION_SERVER_COUNT As Integer = 19

            ' With ByRef, a new target is also written back to the caller; a caller passing the
            ' literal Nothing only receives it through the return value.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            ' authDest refers to the same object as dest, so every assignment below changes the
            ' object that is returned.
            Dim authObj As DataObjectV322.Device.UserAuth.CAuthSetting = source
            Dim authDest As DataObjectV53.Device.UserAuth.CAuthSetting = dest

            With authDest

                ' An edit flag other than Appended, Registered or Deleted comes back as the V53
                ' enumeration's zero value.
                .EditFlag = Common.CCommon.GetEditFlag(authObj.EditFlag)

                With .CommonMode

                    .LimitAction = authObj.CommonMode.LimitAction
                    ' Each ChengeBoolean call throws InvalidCastException if its source string is
                    ' neither empty nor valid Boolean or numeric text.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(authObj.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(authObj.CommonMode.NoAuthPullScanOn)

                End With

                '共通設定機能制限情報

                With .AuthMode

                    ' The auth type is kept aside because the server list below is only filled
                    ' from the settings when it equals "Server".
                    Dim strAuthType As String = authObj.AuthMode.AuthType

                    .AuthType = authObj.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(authObj.AuthMode.ListOn)
                    .AssignedAuthUser = authObj.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(authObj.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(authObj.AuthMode.BoxAdmin)

                    With .ServerSetting

                        With .FunctionLimit
                            ' The Is* Booleans come from the V322 string flags, where empty means
                            ' False. The *2 strings below come from the V322 Boolean members
                            ' instead, so the two can disagree if the source values do.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(authObj.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(authObj.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(authObj.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(authObj.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(authObj.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(authObj.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = authObj.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = authObj.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' Server users only get "All" or "Off"; unlike the public user below,
                            ' there is no black-only level here.
                            If authObj.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If authObj.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If authObj.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If authObj.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If authObj.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With

                        .ServerType = authObj.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = authObj.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = authObj.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = authObj.AuthMode.ServerSetting.NdsTree
                        .NdsContext = authObj.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = authObj.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = authObj.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' This list is a one-to-one copy of the source domain entries with no
                        ' count limit. Passing Nothing makes ConvertList create a new entry for
                        ' each item, and a Nothing source list throws here.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For i As Integer = 0 To authObj.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            .ActiveDirectoryDomainInfoList.Add(ConvertList(authObj.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))

                        Next

                        ' intServerIndex is the first list index not yet filled. It stays 1 when
                        ' no server entry is added, for example when the auth type is not "Server"
                        ' or the server type is none of the three handled.
                        Dim intServerIndex As Integer = 1

                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        If strAuthType = "Server" Then

                            Dim strServerType As String = authObj.AuthMode.ServerSetting.ServerType

                            If strServerType = "ActiveDirectory" Then
                                ' For Active Directory the default server is the default domain
                                ' name, whereas Nds and Ntlm below use "1".
                                .DefaultServer = authObj.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add( _
                                    ConvertList(authObj.AuthMode.ServerSetting))
                                ' Entry 1 is the main domain built by ConvertList. The domain
                                ' entries follow, each keeping its own Index from the source, and
                                ' the counter advances once for each entry copied.
                                intServerIndex = 2
                                For i As Integer = 0 To authObj.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domain entries are taken and later ones
                                    ' are skipped. Example: 3 domain entries leave intServerIndex
                                    ' at 5.
                                    If i < TARGET_AUTHENTICATION_SERVER_COUNT Then
                                        .AuthenticationServerInfoList.Add( _
                                                ConvertList(authObj.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        intServerIndex += 1
                                    End If
                                Next
                            ElseIf strServerType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add( _
                                    ConvertList(authObj.AuthMode.ServerSetting))
                                intServerIndex = 2
                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add( _
                                    ConvertList(authObj.AuthMode.ServerSetting))
                                intServerIndex = 2
                            End If
                        Else

                        End If

                        ' Padding fills indices from intServerIndex up to 20 with entries that
                        ' carry only an Index. Example: Active Directory with 3 domains adds
                        ' indices 5 to 20, which is 16 entries and 20 in total. Nds or Ntlm adds 2
                        ' to 20, and no server adds 1 to 20. With 19 or more domains
                        ' intServerIndex is 21 and nothing is added.
                        If intServerIndex <= TARGET_AUTHENTICATION_SERVER_COUNT + 1 Then
                            For i As Integer = intServerIndex To TARGET_AUTHENTICATION_SERVER_COUNT + 1
                                Dim authInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                authInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(authInfo)
                            Next

                        End If

                    End With

                End With

                With .TrackMode

                    .TrackType = authObj.TrackMode.TrackType

                End With

                With .PublicUserSetting

                    .AuthNo = authObj.PublicUserSetting.AuthNo
                    .UserType = authObj.PublicUserSetting.UserType
                    .Address = authObj.PublicUserSetting.Address
                    .UserName = authObj.PublicUserSetting.UserName
                    .OverWritePassword = authObj.PublicUserSetting.OverWritePassword
                    .Password = authObj.PublicUserSetting.Password
                    .TargetTrackType = authObj.PublicUserSetting.TargetTrackType
                    .TrackID = authObj.PublicUserSetting.TrackID
                    .TrackName = authObj.PublicUserSetting.TrackName

                    With .TotalPrint
                        .Limit = authObj.PublicUserSetting.TotalPrint.Limit
                        ' LimitOn follows the ChengeBoolean rule, so an empty LimitOn string turns
                        ' the limit off while Limit itself is still copied.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'BW印刷情報
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.BwPrint.Print)
                        .Limit = authObj.PublicUserSetting.BwPrint.Limit
                    End With

                    'Color印刷情報
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.ColorPrint.Print)
                        .Limit = authObj.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラー送信
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.ColorSend.Send)
                    End With

                    ' As in the server section, the Is* values come from the source's string flags
                    ' and the *2 levels from its Boolean members.
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(authObj.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = authObj.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = authObj.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print, print-send and copy have three levels: "All" when color printing
                        ' is allowed, "BlackOnly" when only black-and-white printing is allowed,
                        ' and "Off" when the function is disabled. If the function is enabled but
                        ' neither kind of printing is allowed, the value is not assigned and keeps
                        ' whatever the target already held.
                        If authObj.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If authObj.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            Else
                                If authObj.PublicUserSetting.BwPrint.IsPrint Then
                                    ' Example: EnablePrint on, ColorPrint.IsPrint False and
                                    ' BwPrint.IsPrint True give "BlackOnly".
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If authObj.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If authObj.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            Else
                                If authObj.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend on color sending instead of printing. They get
                        ' "All" when ColorSend.IsSend is True and "BlackOnly" otherwise, so an
                        ' enabled function always gets a value.
                        If authObj.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If authObj.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If authObj.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If authObj.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            Else
                                If authObj.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If authObj.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If authObj.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                End With

            End With

            ' Returns the same object that dest holds.
            Return dest

        End Function

        ''' <summary>
        ''' Copies the three fields of one domain entry into dest, creating dest when it is Nothing;
        ''' ConvertItem uses it for the domain list kept in the server settings.
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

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
        ''' Builds the first authentication-server entry from the main server setting. It gets index
        ''' "1", is marked as an entry, and takes its server name from the field matching the server
        ''' type: domain, NDS tree or NTLM domain. For any other server type the entry is returned
        ''' with none of these set.
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim ret As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With ret

                If source.ServerType = "ActiveDirectory" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' Only the sub-object for this server type (ActiveDirectoryInfo, NdsInfo or
                    ' NtlmInfo) is filled, and it must already exist on the new entry.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    SetEditFlag(.EditFlag)
                ElseIf source.ServerType = "Nds" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)
                ElseIf source.ServerType = "Ntlm" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
                End If

            End With

            Return ret

        End Function

        ''' <summary>
        ''' Builds an authentication-server entry from one additional Active Directory domain.
        ''' Unlike the main server, its Index comes from the source and its entry state from the
        ''' Entry string, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim ret As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With ret
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)
            End With

            Return ret

        End Function

        '--------------------------------------------------------------------------------------------
        ''' <summary>
        ''' 変更フラグをInsertに固定する
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            ' Only Deleted is changed, to Appended; Appended and Registered pass through
            ' unchanged, so an entry passed through here is never left as Deleted.
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class

End Namespace
