' Converts V322 user-authentication settings into the V612 model. ConvertItem walks common mode,
' auth mode with its server settings, track mode and the public user settings. String flags become
' Booleans through CCommon.ChengeBoolean, and the new "All", "BlackOnly" and "Off" function-limit
' strings are derived from the old Boolean on/off and colour/mono flags. The new authentication
' server list always ends up with 20 entries: the legacy primary server and Active Directory
' domains built by the ConvertList overloads, then Index-only padding. SetEditFlag turns
' Registered into Appended on each server entry those overloads build.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V322toV612.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                   ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting _
                                   ) As DataObjectV612.Device.UserAuth.CAuthSetting

            ' Shared by the domain copy loop, the server list loop and the padding loop.
            Dim i As Integer = 0

            ' dest is ByRef, so an object created here is also handed back to the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CAuthSetting
            End If

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                'V6.10 Common.EditFlag→EditFlag変更
                With .CommonMode
                    ' LimitAction is copied as is; only the on/off strings below need
                    ' ChengeBoolean, which maps "" to False and throws on text CBool rejects.
                    .LimitAction = source.CommonMode.LimitAction
                    'V6.10 パラメータの型が変わっているので、コンバートメソッドを挟む
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'V6.10 AuthModeクラスは下位互換用・Parameter.ServerSettingの、つけたし要素の数値は下位のその値を適用する
                Dim authType As String
                With .AuthMode
                    ' The auth type is kept in a local because the server list below is built only
                    ' for "Server" and is read inside the nested With on ServerSetting.
                    authType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting

                        'ServerSetting下位互換用
                        With .FunctionLimit
                            'V6.10 パラメータの型が変わっているので、コンバートメソッドを挟む
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two flags are already Boolean in V322, so they are copied
                            ' without conversion.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ''V6.10
                            ''V6.10 下位バージョンでFunctionLimitのon/offのアップデートを行ったほうの値を採用する
                            ''       Copy:In the case of a color setting of any Copy, only the black only setting is used.
                            ''        Scan/IC CARD BOX:In the case of a color setting of any Scan, only the black only setting is used.
                            ''        SMB/PDF/SIMPLEX/DUPLEX:In the case of a color setting of any of the Send functions, only the black only setting is used.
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
                            'V6.10
                        End With
                        '.ServerSetting下位互換用
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, and each domain is converted
                        ' into its own fresh object because Nothing is passed as dest.
                        .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next

                        'V6.10
                        Dim iFirstSeq As Integer = 1
                        .AuthenticationServerInfoList = New DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' For any other auth type the list gets no real server and is filled with
                        ' 20 padding entries.
                        If authType = "Server" Then
                            Dim ServerType As String = source.AuthMode.ServerSetting.ServerType
                            If ServerType = "ActiveDirectory" Then
                                ' The primary Active Directory entry takes Index "1", so the
                                ' domain entries follow it.
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                iFirstSeq = 2

                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domains are taken, so with the primary there are
                                    ' never more than 20 real entries; with 25 domains the first
                                    ' 19 are used and iFirstSeq ends at 21.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                        iFirstSeq += 1
                                    End If
                                Next
                            ElseIf ServerType = "Nds" Then
                                ' The Nds entry gets only IsEntryInfo False and its edit flag from
                                ' ConvertList; no Index, name or type is set, but it still takes
                                ' the first slot.
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                iFirstSeq = 2
                            ElseIf ServerType = "Ntlm" Then
                                ' The Ntlm entry takes Index "1" and the NTLM domain as its server
                                ' name.
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                iFirstSeq = 2
                            End If
                        End If
                        ' The remaining slots up to 20 are filled with empty entries that carry
                        ' only an Index. With no server auth, iFirstSeq stays 1 and entries 1 to
                        ' 20 are added. With an AD primary and 3 domains, iFirstSeq is 5 and
                        ' entries 5 to 20 are added. Padding is skipped once iFirstSeq reaches 21.
                        If iFirstSeq <= 20 Then
                            'あまり
                            For i = iFirstSeq To 20
                                ' A padding entry has only its Index set; its other fields keep
                                ' what a new CAuthenticationServerInfo holds.
                                Dim car As DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                car = New DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                car.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(car)
                            Next
                        End If
                        'V6.10

                    End With
                End With

                With .TrackMode
                    ' The track type is copied as is.
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    ' Public user identity and track fields are copied unchanged; only the on/off
                    ' strings below are converted.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password

                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ' Limit is copied as is, while the LimitOn string becomes IsLimitOn through
                    ' ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        'V6.10 パラメータの型が変わっているので、コンバートメソッドを挟む
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        'V6.10 パラメータの型が変わっているので、コンバートメソッドを挟む
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        'V6.10 パラメータの型が変わっているので、コンバートメソッドを挟む
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        'V6.10 パラメータの型が変わっているので、コンバートメソッドを挟む
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                    ' These IsEnable* values come from the string Enable* members, while the
                    ' function limits derived below read the Boolean IsEnable*, IsPrint and IsSend
                    ' members.
                    With .FunctionLimit
                        'V6.10 パラメータの型が変わっているので、コンバートメソッドを挟む
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        'V6.10
                        'In the preceding version versions 3.xx and later, independent parameter settings are not possible for functions that control color and monochrome printing.
                        'Depending on the type of user登録 or the group登録 to which a user belongs, either of the following settings is applied:
                        '				Print: In the case of a color setting for any Print, only the black only setting is used.
                        '				Copy:In the case of a color setting of any Copy, only the black only setting is used.
                        '				Scan/IC CARD BOX:In the case of a color setting of any Scan, only the black only setting is used.
                        '				SMB/PDF/SIMPLEX/DUPLEX:In the case of a color setting of any of the Send functions, only the black only setting is used.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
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
                        ' Print-send follows the same rule as print and also reads the print
                        ' colour flags, not the send colour flag.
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
                        ' Scan depends on the colour send flag and has no unassigned case: enabled
                        ' with colour send is "All", and enabled without it is "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print rule: colour print gives "All", mono-only print
                        ' gives "BlackOnly", and neither leaves EnableCopy2 untouched.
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
                        ' Fax send follows the scan rule, so an enabled fax without colour send
                        ' becomes "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        'V6.10
                    End With
                End With 'PublicUserSetting

            End With 'Device.UserAuth.CAuthSetting

            Return dest
        End Function


        ''' <summary>
        ''' Copies one V322 Active Directory domain entry into the V612 domain type; with dest
        ''' Nothing a new object is created and also written back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                   , ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                   ) As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the first server list entry from the legacy single server setting, choosing the
        ''' fields by server type.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim car As New DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With car
                ' A server type other than the three names below returns an entry with none of
                ' these fields set.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' The primary server always takes slot "1", which is why ConvertItem
                        ' starts padding or domain entries after it.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The property is passed ByRef, so VB writes the possibly changed flag
                        ' back into the new entry after the call.
                        CAuthSetting.SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' For Nds no Index, server type or name is set, only IsEntryInfo False and
                        ' the edit flag.
                        .IsEntryInfo = False
                        CAuthSetting.SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        CAuthSetting.SetEditFlag(.EditFlag)
                End Select
            End With

            Return car
        End Function


        ''' <summary>
        ''' Turns one legacy Active Directory domain into a server list entry, keeping the source
        ''' Index so the entries follow the primary in order.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                           ) As DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim car As New DataObjectV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With car
                .Index = source.Index
                ' Entry is a string in V322; an empty one gives IsEntryInfo False and text CBool
                ' cannot read throws.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                CAuthSetting.SetEditFlag(.EditFlag)
            End With

            Return car
        End Function

        ''' <summary>
        ''' Only Registered changes, and it becomes Appended; every other flag is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
