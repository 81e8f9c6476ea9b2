' Converts v3 user-authentication settings into the v4 CAuthSetting model. ConvertItem walks the
' source section by section. Flags held as strings become Booleans through CCommon.ChengeBoolean,
' Boolean function limits become the "All", "BlackOnly" or "Off" strings of the …2 properties, and
' the server configuration is rebuilt as an authentication-server list of exactly 20 entries. The
' ConvertList overloads turn a domain entry or the server setting into list items, and SetEditFlag
' turns Modified into Appended on each freshly built server entry. ConvertItem and the first
' ConvertList fill the caller's dest, or a new object when dest is Nothing, and return it.
Namespace V32toV67.UserAuth
Public Class CAuthSetting
    Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                ByRef dest As DataObjectV67.Device.UserAuth.CAuthSetting _
                                ) As DataObjectV67.Device.UserAuth.CAuthSetting
        ' Passing Nothing, as CConvertDevice does, gets a new object. A non-null dest is updated
        ' in place, so any field this method leaves unassigned keeps its previous value.
        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.CAuthSetting
        End If

        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' i is reused as the loop counter for the domain copy, for the Active Directory
            ' entries and for the padding loop.
            Dim i As Integer
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)                                     '装置認証無し印刷
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)                               '装置認証無しpullスキャンon
            End With

            Dim strAuthType As String
            With .AuthMode
                ' The auth type is kept in a local because the server-list branch below is taken
                ' only when it is exactly "Server".
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType                                        '認証タイプ
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)                                                     '使用するユーザー名一覧表示
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)                        'パブリックユーザーを許可
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)                            'ボックス管理者の認証を有効にする

                '■サーバー設定
                With .ServerSetting
                    '■機能制限
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)  '#596対応　シリーズユーザーのPULL印刷
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)                              '#644:個人用ボックス制限
                        ' The source already holds this flag as a Boolean, so it is copied without
                        ' ChengeBoolean.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' The …2 strings are derived from the source's Boolean IsEnable…
                        ' properties, not from the string flags converted above. Server-side
                        ' limits only ever get "All" or "Off".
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

                    ' Every source domain is copied here with no upper limit. Each call passes
                    ' Nothing, so the two-argument ConvertList creates a new entry for each
                    ' domain.
                    .ActiveDirectoryDomainInfoList = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    Dim strSererType As String
                    ' iCntList is the index the padding loop starts from. It stays 1 when no real
                    ' entry is added, for example when the auth type is not "Server" or the server
                    ' type matches none of the three branches, and then 20 placeholders fill the
                    ' list.
                    Dim iCntList As Integer = 1
                    Dim objMasterInfo As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    .AuthenticationServerInfoList = New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    If strAuthType = "Server" Then
                        strSererType = source.AuthMode.ServerSetting.ServerType
                        ' For Active Directory, the master entry built from the server setting
                        ' takes index "1" and the configured domains follow it.
                        If strSererType = "ActiveDirectory" Then
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            iCntList = 2
                            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' At most 19 domains are added, so with the master the list holds
                                ' 20. With 25 domains the first 19 go in, iCntList ends at 21 and
                                ' no padding is added.
                                If i < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                    iCntList += 1
                                End If
                            Next
                        ElseIf strSererType = "Nds" Then
                            'MasterInfoは必ず1件目にする。
                            .DefaultServer = "1"
                            ' For Nds, ConvertList only clears IsEntryInfo, so it sets no Index or
                            ' server name on this master entry.
                            objMasterInfo = ConvertList(source.AuthMode.ServerSetting)

                            .AuthenticationServerInfoList.Add(objMasterInfo)
                            iCntList = 2
                        ElseIf strSererType = "Ntlm" Then
                            ' Ntlm takes the same path as Nds, but ConvertList fills the entry
                            ' with index "1" and the NTLM domain as its server name.
                            .DefaultServer = "1"
                            objMasterInfo = ConvertList(source.AuthMode.ServerSetting)

                            .AuthenticationServerInfoList.Add(objMasterInfo)
                            iCntList = 2
                        End If

                    End If


                    ' Pads with empty entries numbered iCntList through 20. Example: NDS leaves
                    ' iCntList at 2, so 19 placeholders (2 to 20) are added for 20 entries in
                    ' total. With 5 AD domains iCntList is 7, giving 1 master, 5 domains and 14
                    ' placeholders. When iCntList is over 20 nothing is added.
                    If iCntList <= 20 Then
                        For i = iCntList To 20
                            ' Placeholders get only an Index, so every other field keeps the
                            ' default of a new CAuthenticationServerInfo.
                            objMasterInfo = New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objMasterInfo.Index = i.ToString
                            .AuthenticationServerInfoList.Add(objMasterInfo)

                        Next
                    End If

                End With
            End With


            '■トラックモード
            With .TrackMode
                '■トラックタイプ
                .TrackType = source.TrackMode.TrackType                                     'トラックタイプ
            End With

            '■パブリックユーザー設定
            With .PublicUserSetting
                ' Public-user identity and tracking fields are copied unchanged.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                '■機能制限
                .FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                .FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                .FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend) '#596対応　シリーズユーザーのPULL印刷
                .FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                .FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                .FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)                 '#644:個人用ボックス制限
                .FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                ' Print permission is graded by the source's colour and monochrome settings. If
                ' colour is allowed the result is "All"; otherwise, if monochrome is allowed, it
                ' is "BlackOnly". If neither holds, EnablePrint2 is not assigned and keeps
                ' whatever dest had. Pull printing and copying below follow the same rule.
                If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                    If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                        .FunctionLimit.EnablePrint2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                        .FunctionLimit.EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .FunctionLimit.EnablePrint2 = "Off"
                End If

                If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then  'PULL印刷を許可
                    If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                        .FunctionLimit.EnablePrintSend2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                        .FunctionLimit.EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .FunctionLimit.EnablePrintSend2 = "Off"
                End If

                ' Scanning and fax sending look only at the colour-send flag: "All" when colour
                ' sending is allowed, otherwise "BlackOnly", so an enabled function is always
                ' assigned a value.
                If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then  'PULLスキャンを許可
                    If source.PublicUserSetting.ColorSend.IsSend = True Then
                        .FunctionLimit.EnableScan2 = "All"
                    Else
                        .FunctionLimit.EnableScan2 = "BlackOnly"
                    End If
                Else
                    .FunctionLimit.EnableScan2 = "Off"
                End If

                If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then  'コピーを許可
                    If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                        .FunctionLimit.EnableCopy2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                        .FunctionLimit.EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .FunctionLimit.EnableCopy2 = "Off"
                End If

                If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                    If source.PublicUserSetting.ColorSend.IsSend = True Then
                        .FunctionLimit.EnableFaxSend2 = "All"
                    Else
                        .FunctionLimit.EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .FunctionLimit.EnableFaxSend2 = "Off"
                End If


                ' Page limits are copied as stored. The matching on/off flags go through
                ' ChengeBoolean, so an empty source flag means off.
                .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit      'トータルプリントページ数の制限ページ数
                .TotalPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)        '印刷制限ページ数制限 ON/OFF

                '■モノクロプリント
                .BwPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)              '印刷制限ページ数制限 ON/OFF
                ' These IsPrint values come from the source's string Print fields, whereas the …2
                ' strings above were decided from its Boolean IsPrint properties.
                .BwPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)                  'モノクロプリント ON/OFF
                .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit        '印刷制限ページ数の値

                '■カラープリント
                .ColorPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)    '印刷制限ページ数制限 ON/OFF
                .ColorPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)        'カラープリント ON/OFF
                .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit         '印刷制限ページ数の値

                '■カラーｾﾝﾄﾞ
                .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)        'カラー送信 ON/OFF

            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies Index, Entry and the domain name unchanged into dest, or into a new object when dest
    ''' is Nothing.
    ''' </summary>
    Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds the master server entry from the server setting, and the fields set depend on the
    ''' server type. A type other than the three cases returns a new entry that keeps only its
    ''' defaults.
    ''' </summary>
    Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objAuthServerInfo As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objAuthServerInfo
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    ' For Active Directory, the domain name serves both as the server name and as
                    ' the directory info's domain.
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is passed ByRef, so the value SetEditFlag chooses is written back
                    ' onto this entry.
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

        Return objAuthServerInfo
    End Function

    ''' <summary>
    ''' The index comes from the source rather than from the list position. An empty or Nothing
    ''' Entry string gives IsEntryInfo False through ChengeBoolean.
    ''' </summary>
    Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objAuthServerInfo As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objAuthServerInfo
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry) '#632
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return objAuthServerInfo
    End Function
    ''' <summary>
    ''' Only Modified is changed, becoming Appended, which marks a newly built entry as an addition;
    ''' every other flag is left as it is.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub

End Class
End Namespace
