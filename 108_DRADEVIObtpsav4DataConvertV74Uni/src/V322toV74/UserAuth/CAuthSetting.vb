' Converts a V322 user-authentication setting into its V74 form. ConvertItem walks the source tree
' section by section, turning V322 string flags into Booleans with CCommon.ChengeBoolean and
' deriving the V74 "All"/"BlackOnly"/"Off" function-limit strings from the source's Boolean
' properties. The three ConvertList overloads build list items: a domain copy for
' ActiveDirectoryDomainInfoList, and authentication-server entries, either from the whole server
' setting or from one domain. ConvertItem always fills AuthenticationServerInfoList with exactly
' 20 entries and pads any unfilled slots with blank ones. SetEditFlag runs on each
' authentication-server entry these overloads create.
Imports DRADEVIO.bt.psa.v4

Namespace V322toV74.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef, so a Nothing argument is replaced in the caller's variable as well as
        ''' returned. source and all its nested sections are dereferenced without checks and must be
        ''' non-null. The nested V74 objects on dest (CommonMode, AuthMode, ServerSetting,
        ''' PublicUserSetting and their children) are written through, not created here, so they
        ''' must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting) As DataObjectV74.Device.UserAuth.CAuthSetting
            Dim count As Integer
            Dim setcount As Integer
            Dim authType As String
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CAuthSetting
            End If
            With dest
                'EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V322 flags are strings; an empty or missing string becomes False, and
                    ' non-Boolean, non-numeric text throws.
                    .IsNoAuthPrintOn = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                'AuthMode
                authType = source.AuthMode.AuthType
                ' authType holds the V322 authentication type and later decides whether any server
                ' entries are built.
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        'FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Boolean on both sides, so they are copied
                            ' without conversion.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            '2008.6.24 add↓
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
                            '2008.6.24 add↑
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, so a reused dest does not
                        ' accumulate domains. An empty source list leaves it empty, because the
                        ' loop runs from 0 to -1.
                        .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' The two-argument overload with Nothing creates a fresh domain object
                            ' for each entry and keeps Entry as a string.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count), Nothing))
                        Next
                        'AuthenticationServerInfoList
                        setcount = 1
                        ' The list always ends with 20 entries. Slot 1 is the server entry, the
                        ' next slots hold up to 19 domains, and blank entries fill the rest.
                        ' setcount tracks the next slot number to pad from.
                        .AuthenticationServerInfoList = New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only authType "Server" produces real entries; any other type, or an
                        ' unmatched ServerType, leaves setcount at 1, so the list holds 20 blank
                        ' entries indexed "1" to "20".
                        Select Case authType
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        ' The CServerSetting overload builds the entry for the
                                        ' server itself, and it takes the first slot.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        'index + 1
                                        setcount = 2
                                        'Domain
                                        For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' count < 19 caps the copied domains at 19, so with
                                            ' the server entry at most 20 slots are filled. After
                                            ' k domains, setcount is 2 + k.
                                            If count < 19 Then
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                                                setcount = setcount + 1
                                            End If
                                        Next
                                    Case "Nds"
                                        ' For Nds, the server entry gets no Index from
                                        ' ConvertList, only IsEntryInfo False.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        'index + 1
                                        setcount = 2
                                    Case "Ntlm"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        'index + 1
                                        setcount = 2
                                End Select
                        End Select
                        ' Worked case: ActiveDirectory with 3 domains gives setcount 5, so blanks
                        ' "5" to "20" are added (16 entries), for 20 in total. With 19 or more
                        ' domains, setcount is 21 and no padding is added.
                        If setcount <= 20 Then
                            For count = setcount To 20
                                Dim authenticationServerInfo As New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Padding indices come from the slot counter, not from the Index
                                ' values that the copied domains carried over from the source.
                                authenticationServerInfo.Index = count.ToString
                                .AuthenticationServerInfoList.Add(authenticationServerInfo)
                            Next
                        End If
                    End With
                End With
                'TrackMode
                .TrackMode.TrackType = source.TrackMode.TrackType
                'PublicUserSetting
                With .PublicUserSetting
                    ' The public-user fields, including Password, are copied unchanged as the
                    ' source holds them.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    'TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' LimitOn is a string flag in V322; Limit is copied without conversion.
                        .IsLimitOn = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'ColorSend
                    With .ColorSend
                        .IsSend = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    'FunctionLimit
                    With .FunctionLimit
                        ' These are the public user's own function limits, converted the same way
                        ' as the server-level ones above.
                        .IsEnablePrint = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '2008.6.24 add↓
                        '印刷
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        '印刷送信
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'スキャン
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'コピー
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'FaxSend
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        '2008.6.24 add↑
                    End With
                End With
            End With
            ' This returns the same object as the ByRef dest, so the caller may use either.
            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry into the V74 domain type. Index, Entry and the domain name are
        ''' copied as they are; Entry stays a string here, unlike in the one-argument overload. A
        ''' Nothing dest is replaced through ByRef.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the server's own authentication-server entry from the whole server setting. The
        ''' fields it fills depend on ServerType. Any other ServerType returns a blank entry, and
        ''' SetEditFlag does not run on it.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim priDest As New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With priDest
                Select Case source.ServerType
                    ' For ActiveDirectory, the default domain becomes both the server name and the
                    ' ActiveDirectory info, at index "1".
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        '2008.6.19 add↓
                        SetEditFlag(.EditFlag)
                        '2008.6.19↑
                    Case "Nds"
                        ' Nds sets only IsEntryInfo; Index, ServerName and ServerType keep the
                        ' defaults of a new entry.
                        .IsEntryInfo = False
                        '2008.6.19 add↓
                        SetEditFlag(.EditFlag)
                        '2008.6.19↑
                    Case "Ntlm"
                        ' Ntlm mirrors the ActiveDirectory case, using NtlmDomain for the server
                        ' name and the NTLM info.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        '2008.6.19 add↓
                        SetEditFlag(.EditFlag)
                        '2008.6.19↑
                End Select
            End With
            Return priDest
        End Function

        ''' <summary>
        ''' Turns one V322 domain into a V74 authentication-server entry of type ActiveDirectory;
        ''' ConvertItem uses it for slots 2 to 20.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim conDest As New DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With conDest
                .Index = source.Index
                ' Entry is a string flag; an empty value gives False, so the domain is marked as
                ' not entered.
                .IsEntryInfo = DataConvertV74.UnityToUnity.V322toV74.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' EditFlag is a property, so passing it ByRef copies its value in and writes it
                ' back after the call.
                SetEditFlag(.EditFlag)
            End With
            Return conDest
        End Function

        '2008.6.19 add↓
        ''' <remarks>V3.4ではDelete時EditFlag=Updateだが、それ以降はDeleteでチェックしている</remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag)
            ' Only Modified has a case, and it assigns the same value again, so every flag comes
            ' back as it went in.
            Select Case enmEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
    End Class
End Namespace
