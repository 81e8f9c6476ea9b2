' Converts V31 user-authentication settings into their V67 form. ConvertItem walks the common,
' authentication, track and public-user sections. It copies plain values, turns V31 string flags
' into Booleans through CCommon.ChengeBoolean, and derives the V67 "2" function-limit fields as
' "All", "BlackOnly" or "Off". It uses the ConvertList overloads to copy Active Directory domain
' entries and to build the authentication-server list, which always ends with exactly 20 entries
' whatever the server type. Each server entry built by ConvertList passes through SetEditFlag,
' which turns a Registered flag into Appended.
Namespace V31toV67.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place and returns it. When dest is Nothing, a new V67 setting is created,
        ''' and since dest is ByRef the caller's variable receives it too. Every source section and
        ''' its sub-objects are dereferenced without null checks, so source must be fully populated.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting
            ' Single loop counter, reused by the domain copy, the domain-to-server loop and the
            ' padding loop.
            Dim i As Integer = 0
            If (dest Is Nothing) Then
                dest = New DataObjectV67.Device.UserAuth.CAuthSetting()
            End If

            ' The nested With blocks write into sub-objects of dest (CommonMode, AuthMode,
            ' TrackMode, PublicUserSetting and their children) without creating them, so these
            ' must already exist on the V67 object.
            With dest
                ' 保存状態
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' 動作設定情報を設定
                With .CommonMode

                    ' 認証エラー動作
                    .LimitAction = source.CommonMode.LimitAction

                    ' 認証なし印刷
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    ' 認証なしPULLスキャン
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With


                ' 認証方法情報を設定
                With .AuthMode

                    ' Saved so the server-list step below can test the V31 authentication type;
                    ' only the string "Server" produces real server entries.
                    Dim strcType As String = source.AuthMode.AuthType

                    ' 認証タイプ
                    .AuthType = source.AuthMode.AuthType

                    ' リストオン
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    ' 既定認証ユーザーでサインイン
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    ' パブリックユーザーでサインイン
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    ' ボックス管理者でサインイン
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' サーバー登録情報を設定
                    With .ServerSetting

                        ' 機能制限を設定
                        With .FunctionLimit

                            ' プリント
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)

                            ' スキャン
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)

                            ' ファックス送信
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)

                            ' コピー
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)


                            ' プリント送信
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)

                            ' ユーザーボックス利用
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)


                            ' プリントっぽい方
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                ' The server-setting "2" fields take only "All" or "Off". They are
                                ' driven by the source's Boolean IsEnable properties, not by the
                                ' string flags converted just above.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If


                            ' スキャンっぽい方
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            ' プリント送信
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            ' ファックス送信
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            ' プリント
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With


                        ' サーバー種別
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        ' AD認証のドメイン
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        ' NTLM認証のドメイン
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        ' Novell ツリー
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree

                        ' Novell コンテキスト
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        ' パスワード認証
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' ディフォルトドメイン
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ドメインリストを設定
                        .ActiveDirectoryDomainInfoList = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' Every V31 domain entry is copied, with no cap here, each into a fresh
                        ' V67 domain object because dest is passed as Nothing.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next


                        ' 認証サーバ情報
                        Dim nCnt As Integer = 1
                        ' Starts empty so the count logic below holds: a primary entry, then
                        ' domain entries, then numbered placeholders, always 20 entries in total.
                        .AuthenticationServerInfoList = New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' Any other authentication type skips straight to padding with nCnt still
                        ' 1.
                        If strcType = "Server" Then
                            Dim strSType As String = source.AuthMode.ServerSetting.ServerType
                            If strSType = "ActiveDirectory" Then
                                ' Active Directory uses the default domain name as DefaultServer,
                                ' whereas Nds and Ntlm use the string "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' nCnt tracks the next index to fill; after the primary entry it
                                ' is 2.
                                nCnt = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Caps domain entries at 19 (i from 0 to 18), so with the
                                    ' primary entry the list never exceeds 20. With 25 domains,
                                    ' only the first 19 are added and nCnt ends at 21, so no
                                    ' padding follows.
                                    If (i < 19) Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        nCnt += 1
                                    End If
                                Next
                            ElseIf strSType = "Nds" Then
                                ' Nds adds one entry whose Index ConvertList leaves unset, yet
                                ' nCnt still moves to 2, so placeholders start at "2".
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nCnt = 2
                            ElseIf strSType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                nCnt = 2
                            End If
                        End If

                        ' Pads with placeholders up to index 20. Example: Active Directory with 3
                        ' domains gives 1 primary and 3 domain entries, leaving nCnt at 5, then
                        ' placeholders "5" to "20", 20 in all. A non-Server type leaves nCnt at 1
                        ' and yields 20 placeholders "1" to "20".
                        If nCnt <= 20 Then
                            For i = nCnt To 20
                                ' Placeholders get only an Index; every other field keeps what the
                                ' V67 constructor sets.
                                Dim dsai As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                ' Index is the slot number as a string, e.g. "7" for the seventh
                                ' slot.
                                dsai.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(dsai)
                            Next
                        End If

                    End With

                End With


                ' トラック情報を設定
                With .TrackMode

                    ' トラックタイプ
                    .TrackType = source.TrackMode.TrackType

                End With


                ' パブリックユーザー情報を設定
                With .PublicUserSetting

                    ' 認証番号
                    .AuthNo = source.PublicUserSetting.AuthNo

                    ' ユーザータイプ
                    .UserType = source.PublicUserSetting.UserType

                    ' メールアドレス
                    .Address = source.PublicUserSetting.Address

                    ' ユーザー名
                    .UserName = source.PublicUserSetting.UserName

                    ' 上書きパスワード
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword

                    ' パスワード
                    .Password = source.PublicUserSetting.Password

                    ' ターゲットトラックタイプ
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType

                    ' トラックID
                    .TrackID = source.PublicUserSetting.TrackID

                    ' トラック名
                    .TrackName = source.PublicUserSetting.TrackName

                    ' 機能制限情報を設定
                    With .FunctionLimit

                        ' プリント
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)

                        ' スキャン
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)

                        ' プリント送信
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)

                        ' コピー
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)

                        ' ファックス送信
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)

                        ' ボックス
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                        'プリントっぽい方
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' All when colour printing is allowed, BlackOnly when only monochrome
                            ' is. If both are off, EnablePrint2 is not assigned and keeps whatever
                            ' dest already held.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            ' A disabled function is always Off, whatever the colour and
                            ' monochrome permissions.
                            .EnablePrint2 = "Off"
                        End If

                        'プリント送信
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' Same rule as printing, also based on the print permissions: with
                            ' neither colour nor monochrome print allowed, EnablePrintSend2 is
                            ' left unassigned.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'スキャン
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan is decided by the colour-send permission alone, so an enabled
                            ' scan is always set to either All or BlackOnly.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'コピー
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy follows the print permissions like EnablePrint2, and is left
                            ' unassigned when neither is allowed.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'ファックス
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax mirrors scan: colour-send permission gives All, otherwise
                            ' BlackOnly.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If


                    End With

                    ' 印字数制限
                    With .TotalPrint

                        ' 制限枚数
                        .Limit = source.PublicUserSetting.TotalPrint.Limit

                        ' 印字数制限
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    ' モノクロ印刷
                    With .BwPrint

                        ' 印字数制限
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)

                        ' 印刷許可有無
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)

                        ' 制限枚数
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    ' カラー印刷
                    With .ColorPrint

                        ' 印字数制限
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)

                        ' 印刷許可有無
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)

                        ' 制限枚数
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    ' カラー送信
                    With .ColorSend

                        ' 送信許可有無
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With

                End With

            End With

            ' The same instance is both returned and left in the ByRef dest.
            Return dest
        End Function

        ''' <summary>
        ''' Copies Index, Entry and the domain name unchanged, with Entry kept as the V31 string.
        ''' Used for the domain list, reusing dest when one is supplied.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If (dest Is Nothing) Then
                dest = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary server entry from the V31 server type. Active Directory and Ntlm
        ''' entries get index "1", the domain as server name, and their type-specific domain info.
        ''' Nds only gets IsEntryInfo False. Any other type returns an untouched new object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' retVal is always new; unlike the domain-info overload, there is no dest to reuse.
            Dim retVal As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With retVal
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo is written into without being created here, so the
                        ' V67 constructor must provide it; the same holds for NtlmInfo below.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .IsEntryInfo = False
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm, the NTLM domain doubles as the server name.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return retVal
        End Function

        ''' <summary>
        ''' Turns one V31 domain entry into a secondary Active Directory server entry, keeping the
        ''' source Index as its index.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim retVal As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With retVal
                .Index = source.Index
                ' Entry goes through ChengeBoolean, so the empty-string-to-False rule applies here.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                ' ServerType is always "ActiveDirectory" here, since only Active Directory domain
                ' entries come through this overload.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return retVal
        End Function

        ''' <summary>
        ''' Changes the flag only when it is Registered, making it Appended; every other value is
        ''' left as is. It is applied to freshly constructed entries, so its effect depends on the
        ''' flag the V67 constructor sets.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case Is = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
