' Converts a device's V30 user-authentication setting into the V53 form. ConvertItem walks the
' setting section by section (common mode, auth mode with its server settings, track mode, public
' user), turning V30 string flags into Booleans through CCommon.ChengeBoolean and deriving the V53
' permission strings "All", "BlackOnly" and "Off". The three ConvertList overloads, picked by
' argument type and count, turn V30 server and domain data into V53 domain entries and
' authentication-server entries. SetEditFlag adjusts the edit flag of each server entry they
' build. ConvertItem adds 20 entries in total to the authentication-server list.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V30toV53.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef: passing Nothing makes the method create a new setting and store it in the
        ''' caller's variable, while an existing object is filled in place. Nested sections are
        ''' written into the sub-objects dest already holds.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' One counter serves all three For loops below.
            Dim intcount As Integer = 0
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest

                '  編集フラグ
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                '  運用設定
                With .CommonMode
                    ' LimitAction is copied as-is. The no-auth print and pull-scan flags are V30
                    ' strings turned into Booleans, where an empty string gives False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'Auth Mode
                With .AuthMode
                    ' The auth type is captured once so the server-list step below can test for
                    ' "Server".
                    Dim strAuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' サーバ設定
                    With .ServerSetting

                        ' Device機能制限
                        With .FunctionLimit
                            ' The V53 Is* flags come from the V30 string fields, but the ...2
                            ' strings set after them come from the V30 Boolean Is* fields. In the
                            ' server setting those strings only take "All" or "Off", with no
                            ' colour distinction, and Box has no ...2 counterpart.
                            .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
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

                        ' The server identity fields are copied unchanged. DefaultServer is set
                        ' later in the server-list step, and only for the three handled server
                        ' types.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '   ＡＤドメイン名一覧(ActiveDirectoryDomainInfoList)
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' Every V30 domain entry is copied into the V53 domain list, with no cap,
                        ' by the two-argument ConvertList overload. Passing Nothing as the target
                        ' makes it create each entry. An empty source list makes the loop run zero
                        ' times (0 To -1).
                        For intcount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intcount), Nothing))
                        Next
                        ' intStep is the Index where blank padding entries start. It stays 1 when
                        ' no server entry is added, so padding then yields Index "1" to "20".
                        Dim intStep As Integer = 1
                        '20種類
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Server entries are built only when the auth type is "Server" and the
                        ' server type is one of the three cases below. Otherwise DefaultServer is
                        ' not set and the list gets only padding.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' Active Directory: entry 1 comes from the main server setting,
                                ' then up to 19 domain entries follow, each keeping its own Index.
                                ' Example: 3 domains give entry 1, three domain entries, intStep
                                ' 2+3 = 5, and padding Index 5 to 20 (16 entries), so 20 in all.
                                ' With 25 domains only the first 19 are added, intStep reaches 21
                                ' and no padding follows.
                                Case "ActiveDirectory"
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intStep = 2
                                    For intcount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' The loop still runs over the whole domain list, but only
                                        ' the first 19 are added, and intStep only grows for
                                        ' entries actually added.
                                        If intcount < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intcount)))
                                            intStep = intStep + 1
                                        End If
                                    Next
                                ' NDS and NTLM add a single entry from the main setting, with
                                ' DefaultServer fixed to "1" to match that entry's Index. Padding
                                ' then runs from 2 to 20, which is 19 entries.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intStep = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intStep = 2
                            End Select
                        End If
                        ' intStep is 21 only after 19 domain entries, and then no padding is
                        ' added. Each padding entry gets only its Index as text, and every other
                        ' field keeps the constructor's default.
                        If intStep <= 20 Then
                            For intcount = intStep To 20
                                Dim obj As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                obj.Index = intcount.ToString
                                .AuthenticationServerInfoList.Add(obj)
                            Next
                        End If
                    End With
                End With
                'Track Mode 
                With .TrackMode
                    ' Track type is copied unchanged.
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Public User Setting 
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied unchanged,
                    ' including OverWritePassword and Password.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'Device機能制限
                    With .FunctionLimit
                        ' As in the server setting, the Is* flags come from V30 strings and the
                        ' ...2 strings from the V30 Is* Booleans. Here, though, the ...2 strings
                        ' can also be "BlackOnly", depending on the colour permissions.
                        .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' Fax send and scan depend on colour sending: enabled with
                        ' ColorSend.IsSend True gives "All", enabled without it gives "BlackOnly",
                        ' and disabled gives "Off". IsMonochrome does not affect these two.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On a colour device, print, print-send and copy read the V30 ColorPrint
                        ' and BwPrint IsPrint flags. Colour allowed gives "All"; otherwise
                        ' black-and-white allowed gives "BlackOnly". If the function is enabled
                        ' but neither flag is True, the ...2 field is not assigned and keeps its
                        ' previous value. Example: IsEnableCopy True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give EnableCopy2 "BlackOnly".
                        If IsMonochrome = False Then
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
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            ' On a monochrome device, colour permissions are ignored: copy, print
                            ' and print-send are "All" when enabled and "Off" otherwise.
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With
                    'Total Print
                    With .TotalPrint
                        ' Limits are copied as-is. Each LimitOn string becomes a Boolean, so an
                        ' empty string means the limit is off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'Black Only
                    With .BwPrint
                        ' These BwPrint, ColorPrint and ColorSend Booleans come from the V30
                        ' string fields Print and Send. The ...2 strings above read the V30
                        ' IsPrint and IsSend Booleans instead.
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'full Color 
                    With .ColorPrint
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'Colored Document
                    With .ColorSend
                        .IsSend = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies a domain entry field by field, with Entry kept as-is rather than turned into a
        ''' Boolean. As in ConvertItem, a Nothing dest is replaced by a new object that is also
        ''' written back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        '   サーバータイプ一覧(AuthenticationServerInfoList)
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the first authentication-server entry from the main server setting. Each of
            ' the three server types gets Index "1", IsEntryInfo True, and a server name taken
            ' from the AD domain, NDS tree or NTLM domain; only that type's info block is filled.
            ' For any other ServerType the entry keeps its constructor defaults.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' These lines write into info sub-objects of the new entry, so they depend
                        ' on the constructor creating them.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag works on the constructor's default edit flag.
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

            Return dest
        End Function

        '   認証方式タイプ一覧(AuthenticationServerInfoList)
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Turns one V30 domain entry into a server entry that keeps the domain's own Index.
            ' Entry goes through ChengeBoolean, so an empty string gives False.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                ' Unlike the server-setting overload, Index is not forced to "1": the V30 domain's
                ' own Index numbers each of these entries.
                .Index = source.Index
                .IsEntryInfo = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        'V4ではEditFlagにReaderの値が設定されない仕様のため、Readerの場合はModifyに置き換える
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' The parameter is ByRef, so the new value reaches the caller's EditFlag. VB copies a
            ' property argument back after the call, so this holds whether EditFlag is a field or
            ' a property. Only Registered is replaced; any other flag passes through unchanged.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Sub

    End Class
End Namespace
