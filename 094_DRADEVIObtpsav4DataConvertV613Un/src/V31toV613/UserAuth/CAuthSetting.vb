' Converts V3.1 user-authentication settings into the V6.13 object model. ConvertItem walks the
' source section by section: common mode, auth mode with its server settings, track mode, and the
' public user. Along the way it turns string switches into Booleans through CCommon.ChengeBoolean
' and derives the three-level function limits (All, BlackOnly, Off) from the V3.1 flags. The
' ConvertList overloads build single list items: Active Directory domain entries, and
' authentication-server entries taken either from the server setting or from a domain entry. The
' authentication-server list always ends up with exactly 20 entries, padded with blank indexed
' items.
Imports V3DataObj = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObj = DRADEVIO.bt.psa.v4.DataObjectV613
Imports V3Backup = DRADEVIO.bt.psa.v3.BackupV31
Imports Backup = DRADEVIO.bt.psa.v4.BackupV613
Namespace V31toV613.UserAuth
    ''' <summary>
    ''' ***********************************************************
    ''' *　Class名　：　CAuthSetting
    ''' *　機能　　  ：　認証設定クラス
    ''' *　備考　　  ：　
    ''' ***********************************************************
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 【オブジェクト変換】認証設定メソッド
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V3DataObj.Device.UserAuth.CAuthSetting, ByRef dest As DataObj.Device.UserAuth.CAuthSetting) As DataObj.Device.UserAuth.CAuthSetting
            '-------------------------------------
            'パラメータ定義
            '-------------------------------------
            Dim i As Integer = 0                                        'カウント用
            ' Holds the next 1-based index for blank padding entries, that is, the number of real
            ' server entries already added plus one. It is reset to 1 before the list is built and
            ' stays 1 when no server is converted.
            Dim ServerNo As Integer                                     '追加した表示数   

            ' A caller-supplied dest is filled in place; when it is Nothing, a new object is
            ' created and also returned through ByRef.
            If dest Is Nothing Then
                dest = New DataObj.Device.UserAuth.CAuthSetting()
            End If

            'Authentication Device
            With dest
                ' The edit flag is mapped by member name through GetEditFlag; a V3.1 value it does
                ' not list becomes the V6.13 enum default.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                'Common mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' String switches such as NoAuthPrintOn become Booleans. Empty text gives
                    ' False, while unparseable text throws InvalidCastException and ends the whole
                    ' conversion.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                'Auth mode
                With .AuthMode
                    ' The source auth type is kept so that the server list below gets real entries
                    ' only when the V3.1 auth type is exactly the string "Server".
                    Dim strDefaultAuthTypeOld = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'Server Setting
                    With .ServerSetting
                        'Function Limit
                        With .FunctionLimit
                            ' The Is* Booleans come from the V3.1 string fields, while the *2
                            ' levels below are read from the V3.1 Boolean IsEnable* members, so
                            ' the two come from different source members.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' Server-side limits have only two levels: "All" when enabled,
                            ' otherwise "Off". Unlike the public-user limits, there is no
                            ' "BlackOnly" case.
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
                        ' Server type and domain names are copied as plain strings. ServerType is
                        ' matched below against exactly "ActiveDirectory", "Nds" and "Ntlm".
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '++++++++ActiveDirectory
                        .ActiveDirectoryDomainInfoList = New DataObj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Each V3.1 domain is copied into the V6.13 domain list in the same order,
                        ' and passing Nothing makes ConvertList create each item. An empty source
                        ' list leaves the new list empty.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        '------List
                        ServerNo = 1

                        ' A fresh list replaces whatever dest held, so converting into the same
                        ' dest twice does not pile up entries.
                        .AuthenticationServerInfoList = New DataObj.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' For any other auth type, or any server type other than the three below,
                        ' no real entries are added and ServerNo stays 1. Padding then fills
                        ' indices 1 to 20.
                        If strDefaultAuthTypeOld = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' Entry 1 is built from the server setting itself; the loop
                                    ' then appends domain entries, each keeping its V3.1 Index.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ServerNo = 2
                                    'ActiveDirectory
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        '表示数20以下の時
                                        If i < 19 Then
                                            ' Only the first 19 domains (i = 0 to 18) are added,
                                            ' so together with entry 1 there are at most 20 real
                                            ' entries. The loop still runs to the end but adds
                                            ' nothing further. Example: 25 domains add 19 entries,
                                            ' ServerNo ends at 21, and no padding follows.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            ServerNo += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm contribute only the one entry built from the
                                    ' server setting, so padding starts at index 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ServerNo = 2
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ServerNo = 2
                            End Select
                        End If

                        '表示数20以下の時
                        If ServerNo <= 20 Then
                            ' Blank entries indexed ServerNo to 20 are added, so every path ends
                            ' with 20 items. Example: Active Directory with 3 domains gives 1 + 3
                            ' real entries, ServerNo 5, and 16 blank entries indexed 5 to 20.
                            For i = ServerNo To 20
                                Dim wAuthenticationServerInfo As New DataObj.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                ' Padding indices are the running number as text, while real
                                ' domain entries carry the V3.1 Index string unchanged.
                                wAuthenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(wAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With

                'Track mode
                .TrackMode.TrackType = source.TrackMode.TrackType

                'Public User
                With .PublicUserSetting
                    ' Public user identity and track fields, including the password value, are
                    ' copied without transformation.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password

                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    'Function Limit
                    With .FunctionLimit
                        ' As in the server limits, the Is* flags come from string fields. The *2
                        ' levels below come from the Boolean IsEnable* members and from the
                        ' IsPrint and IsSend members of the colour and black-and-white sections.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        '項目追加
                        '----------
                        '印刷
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Print, page print and copy share one rule: if colour print is
                            ' allowed the level is "All", otherwise if black-and-white print is
                            ' allowed it is "BlackOnly". If neither is allowed, the *2 value is
                            ' not assigned and keeps what dest already held.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        '印刷(ページプリント)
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
                            ' Scan and fax depend on colour send alone, so an enabled function
                            ' always gets "All" or "BlackOnly" and is never left unassigned.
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
                        'ファクス送信
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With
                    'Total Print
                    With .TotalPrint
                        ' Limit values are copied as they are, and the LimitOn switch goes through
                        ' ChengeBoolean like the other switches.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'WB print
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With
                    'Color print
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'color send
                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With
            End With
            ' Returns the same object as dest, so callers can use either the return value or the
            ' ByRef argument.
            Return dest
        End Function
        ''' <summary>
        ''' 【オブジェクト変換】ActiveDirectoryオブジェクト変換メソッド
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V3DataObj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            '-------------------------------------
            'パラメータ定義
            '-------------------------------------
            If dest Is Nothing Then
                ' The item is created only when the caller passes Nothing; otherwise the given
                ' object is overwritten field by field.
                dest = New DataObj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                ' Index, Entry and domain are copied without conversion. The server-entry overload
                ' below instead turns Entry into IsEntryInfo through ChengeBoolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
        ''' <summary>
        ''' 【オブジェクト変換】AuthenticationServerInfoオブジェクト変換メソッド NDS、NTLM
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V3DataObj.Device.UserAuth.Parameter.CServerSetting) As DataObj.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '-------------------------------------
            'パラメータ定義
            '-------------------------------------
            Dim dest As New DataObj.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With dest
                ' The entry is filled according to server type, and only these exact strings are
                ' matched. Any other type returns an entry left at its defaults.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Active Directory and Ntlm both take index "1" and use their domain both
                        ' as the server name and inside the type-specific info object.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    ' An Nds entry is only marked as holding no entry info; its Index, ServerName
                    ' and ServerType are not set here.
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
        ''' 【オブジェクト変換】AuthenticationServerInfoオブジェクト変換メソッド
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V3DataObj.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObj.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '-------------------------------------
            'パラメータ定義
            '-------------------------------------
            Dim wDest As New DataObj.Device.UserAuth.Parameter.CAuthenticationServerInfo() With {
                .Index = source.Index,
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry),
                .ServerType = "ActiveDirectory",
                .ServerName = source.ActiveDirectoryDomain
            }
            ' The domain goes both into ServerName and into ActiveDirectoryInfo, matching the
            ' entry built from the server setting. An empty Entry string gives IsEntryInfo False.
            wDest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(wDest.EditFlag)
            Return wDest
        End Function
        ''' <summary>
        ''' 【オブジェクト変換】変更フラグ変換メソッド
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObj.Device.Common.CEnumDefine.EEditFlag)

            'ユーザー追加は新規に変換
            Select Case enmEditFlag
                ' Only the Appended member is matched, and it is assigned Appended again; any
                ' other flag leaves the ByRef argument as it was passed.
                Case DataObj.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select


        End Sub


    End Class

End Namespace
