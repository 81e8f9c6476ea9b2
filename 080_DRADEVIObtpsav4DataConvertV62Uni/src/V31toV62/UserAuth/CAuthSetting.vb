' Converts V31 user-authentication settings into the V62 model. ConvertItem fills common mode,
' auth mode and server settings, track mode and the public-user settings. It uses CCommon for edit
' flags and for string-to-Boolean flags, and it derives the V62 "All", "BlackOnly" and "Off"
' permission strings from the V31 Boolean flags. Three ConvertList overloads support it: one
' copies an AD domain entry, one builds the slot-1 server entry from the server setting, and one
' turns an AD domain entry into an authentication server entry. The server list is filled to slots
' 1–20 in order: the configured server, then AD domains, then blank numbered slots.
#Region " Option Definitions "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports Definitions "

#End Region

Namespace V31toV62.UserAuth

    ''' <summary>
    ''' CAuthSetting
    ''' </summary>
    Public Class CAuthSetting

#Region " Methods "

#Region " AuthSetting "

        ''' <summary>
        ''' AuthSetting変換
        ''' </summary>
        Public Shared Function ConvertItem( _
                  ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                  ByRef dest As v4.DataObjectV62.Device.UserAuth.CAuthSetting) _
         As v4.DataObjectV62.Device.UserAuth.CAuthSetting

            ' intCount is reused as the loop variable of all three loops below.
            Dim intCount As Integer = 0

            '初期化
            If dest Is Nothing Then
                ' dest is ByRef, so the caller's variable gets this object. The nested With blocks
                ' write into dest's CommonMode, AuthMode, TrackMode and PublicUserSetting, so
                ' these must already exist on the object. The matching source members are read
                ' without null checks.
                dest = New v4.DataObjectV62.Device.UserAuth.CAuthSetting

            End If

            ' V62ではV31で取得した全てのユーザー情報を持ち回る
            ' （サーバーからの取得情報はV61以降持たない）

            Dim _strAuthType As String
            ' intSetCount is the next free 1-based slot in the authentication server list. It
            ' starts at 1 and ends one past the last filled slot, which decides where the blank
            ' entries begin.
            Dim intSetCount As Integer

            ' Each V31 string flag such as NoAuthPrintOn goes through ChengeBoolean, so an empty
            ' string becomes False rather than failing.
            With dest

                'EditFlag
                .EditFlag = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.GetEditFlag(source.EditFlag)

                '>>>CommonMode
                With .CommonMode

                    '制限アクション
                    .LimitAction = source.CommonMode.LimitAction

                    '認証なしで印刷可能
                    .IsNoAuthPrintOn = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    '認証なしでプルスキャン可能
                    .IsNoAuthPullScanOn = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With


                '>>>Authentication
                With .AuthMode

                    '認証種別(とーろんされているサーバー種)
                    _strAuthType = source.AuthMode.AuthType
                    ' The raw AuthType string is also kept in _strAuthType, because the
                    ' server-list branch further down tests it after this With block has moved
                    ' into ServerSetting.
                    .AuthType = source.AuthMode.AuthType

                    'ユーザリストにサーバーのユーザーを表示するか
                    .IsListOn = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    '登録されたユーザーに割り当て
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    'パブリックユーザー
                    .IsPublicUser = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    '>>>Box管理者のアクセスを許可する
                    'Box管理者(ONのみ)
                    .IsBoxAdmin = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '>>>ServerSetting
                    With .ServerSetting


                        '使用を制限する機能
                        With .FunctionLimit

                            'プリントを許可
                            .IsEnablePrint = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)

                            'スキャンを許可
                            .IsEnableScan = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)

                            'FAX送信を許可
                            .IsEnableFaxSend = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)

                            'コピーを許可
                            .IsEnableCopy = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)

                            'プリント＆送信を許可
                            .IsEnablePrintSend = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)

                            'Boxのデータへのアクセスを許可
                            .IsEnableBox = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            'IsEnableCopyからのマッピング
                            'Copy2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' The ...2 fields are taken from the V31 Boolean IsEnable*
                                ' properties, not from the string Enable* values converted just
                                ' above. At the server level they only ever become "All" or "Off",
                                ' never "BlackOnly".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            'IsEnableScanからのマッピング
                            'Scan2
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            'IsEnablePrintSendからのマッピング
                            'PrintSend
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            'IsEnableFaxSendからのマッピング
                            'FaxSend
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            'IsEnablePrintからのマッピング
                            'Print
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                        '認証種別
                        'V3では各認証種別にて運用されているため、認証種別と同じであることが前提
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        'AD認証でのドメイン
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        'NTLM認証でのドメイン
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        'NDSでのツリー
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree

                        'NDSでのコンテキスト
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        '中間サーバー認証にパスワードを使用する (ONだけ)
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        '初期値のドメイン(V3のEnableが１のもの)
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ドメイン情報リスト
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' Every AD domain entry is copied here with no cap, unlike the server list
                        ' below, which takes at most 19. Passing Nothing as dest makes ConvertList
                        ' allocate a new entry for each one.
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            'Treeに表示するシステム認証一覧
                            '  Box管理者起動時のサーバーの一覧表示(Enableからのマッピング)
                            'V3のアドレス帳登録ですでに上位19件で登録するように設定されているので、ここで何もしない
                            .ActiveDirectoryDomainInfoList.Add( _
                            ConvertList( _
                            source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))

                        Next intCount

                        '初期セット数
                        intSetCount = 1

                        'V62NIでのAuthServerInfoListの登録方法
                        '・AD、NDS、NTLMの中で選択されていないサーバー認証の情報でAuthServerInfoListの1-20をクリア
                        '・ConvertしてきたV31データのサーバー情報に上書きを行う

                        '1-20のデータを作成してから、上書き処理
                        .AuthenticationServerInfoList = New v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the exact auth type "Server" adds a configured server. For any
                        ' other type intSetCount stays 1, and all 20 slots become blank numbered
                        ' entries.
                        If _strAuthType = "Server" Then

                            ' A ServerType other than the three below adds nothing, and
                            ' intSetCount stays 1.
                            Select Case source.AuthMode.ServerSetting.ServerType

                                ' For AD, DefaultServer is the default domain name, while Nds and
                                ' Ntlm set it to "1".
                                Case "ActiveDirectory"
                                    '初期値のドメイン(デフォルト認証アカウントの登録がある)
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    'Admin設定値
                                    .AuthenticationServerInfoList.Add( _
                                    ConvertList( _
                                    source.AuthMode.ServerSetting))

                                    'In.1-20でAuth.の内容
                                    '1の場所を使用しているため、2の場所から設定可能
                                    intSetCount = 2
                                    ' Worked example with 25 domains: indexes 0 to 18 are added
                                    ' (19 entries) into slots 2 to 20, and intSetCount ends at 21,
                                    ' so no blanks follow. With 5 domains, intSetCount ends at 7,
                                    ' and blanks fill slots 7 to 20.
                                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        'Add.上位19件
                                        '（通常描画対象が20件までのため）
                                        If intCount < 19 Then
                                            ' Added entries keep the V31 Index value of their
                                            ' domain, not their slot number; only the blank
                                            ' entries are numbered by slot.
                                            .AuthenticationServerInfoList.Add( _
                                            ConvertList( _
                                            source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                            ' intSetCount rises only for added entries, so
                                            ' iterations past the 19th leave it at 21 at most.
                                            intSetCount += 1
                                        End If
                                    Next intCount

                                ' NDS and NTLM fill only slot 1 here; their remaining slots become
                                ' blanks.
                                Case "Nds"
                                    '初期値のドメイン(デフォルト認証アカウントの登録がある)
                                    .DefaultServer = "1"

                                    'Admin設定値
                                    .AuthenticationServerInfoList.Add( _
                                    ConvertList( _
                                    source.AuthMode.ServerSetting))

                                    'In.1-20でAuth.の内容
                                    '1の場所を使用しているため、2の場所から設定可能
                                    intSetCount = 2

                                ' NTLM follows the same path as NDS: slot 1 from the server
                                ' setting, DefaultServer "1", and blanks from slot 2.
                                Case "Ntlm"
                                    '初期値のドメイン(デフォルト認証アカウントの登録がある)
                                    .DefaultServer = "1"

                                    'Admin設定値
                                    .AuthenticationServerInfoList.Add( _
                                    ConvertList( _
                                    source.AuthMode.ServerSetting))

                                    'In.1-20でAuth.の内容
                                    '1の場所を使用しているため、2の場所から設定可能
                                    intSetCount = 2

                            End Select

                        End If


                        'In.1-20で未入力
                        '残りを作成してからAdd
                        If intSetCount <= 20 Then
                            ' When 19 AD domains already reach slot 20, intSetCount is 21 and
                            ' nothing is added. Starting at 2, the loop adds 19 blanks numbered
                            ' "2" to "20"; starting at 1, it adds 20.
                            For intCount = intSetCount To 20
                                Dim _CAuthenticationServerInfo As New v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Blank entries are numbered by slot position as a string, with
                                ' every other field left at the constructor's defaults.
                                _CAuthenticationServerInfo.Index = intCount.ToString
                                .AuthenticationServerInfoList.Add(_CAuthenticationServerInfo)
                            Next intCount
                        End If

                    End With

                End With


                '>>>TrackMode
                With .TrackMode

                    '部門管理種別
                    .TrackType = source.TrackMode.TrackType

                End With

                '>>>PublicUserSetting
                With .PublicUserSetting

                    'アドレス帳番号
                    .AuthNo = source.PublicUserSetting.AuthNo

                    'ユーザー種別(登録されたユーザー＝InTypeUser)
                    .UserType = source.PublicUserSetting.UserType

                    'アドレス選択(これは不要)
                    .Address = source.PublicUserSetting.Address

                    'ユーザー名
                    .UserName = source.PublicUserSetting.UserName

                    '上書き可能
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword

                    'パスワード
                    .Password = source.PublicUserSetting.Password

                    '部門管理種別
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType

                    '部門ID
                    .TrackID = source.PublicUserSetting.TrackID

                    '部門名称
                    .TrackName = source.PublicUserSetting.TrackName

                    '>>>FunctionLimit
                    With .FunctionLimit

                        'プリントを許可
                        .IsEnablePrint = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)

                        'スキャンを許可
                        .IsEnableScan = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)

                        'プリント＆送信を許可
                        .IsEnablePrintSend = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)

                        'コピーを許可
                        .IsEnableCopy = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)

                        'FAX送信を許可
                        .IsEnableFaxSend = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)

                        'Boxのデータへのアクセスを許可
                        .IsEnableBox = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                        'IsEnablePrintからのマッピング
                        'Print
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Print becomes "All" when colour printing is allowed, otherwise
                            ' "BlackOnly" when black-and-white printing is allowed. If it is
                            ' enabled but neither IsPrint is True, EnablePrint2 is not assigned
                            ' and keeps its existing value. These tests read the V31 Boolean
                            ' IsPrint properties, not the string Print values converted further
                            ' down.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        'IsEnablePrintSendからのマッピング
                        'PrintSend
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' Print & send follows the print rule, including leaving the value
                            ' unassigned when neither colour nor black-and-white printing is
                            ' allowed.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'IsEnableScanからのマッピング
                        'Scan
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan is decided by colour sending, not printing, and has no
                            ' unassigned case: enabled without colour send gives "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'IsEnableCopyからのマッピング
                        'Copy
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Copy follows the print rule and also depends on the ColorPrint and
                            ' BwPrint IsPrint flags.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'IsEnableFAXSendからのマッピング
                        'FaxSend
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' FAX send follows the scan rule: it depends on ColorSend.IsSend, and
                            ' otherwise falls back to "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    '>>>TotalPrint
                    With .TotalPrint

                        '制限枚数
                        .Limit = source.PublicUserSetting.TotalPrint.Limit

                        '制限チェックON
                        '制限ON
                        .IsLimitOn = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    '>>>BwPrint
                    With .BwPrint

                        '制限チェックON
                        .IsLimitOn = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)

                        '白黒印刷可
                        .IsPrint = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)

                        '制限枚数
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    '>>>ColorPrint
                    With .ColorPrint

                        '制限チェックON
                        .IsLimitOn = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)

                        'カラー印刷可
                        .IsPrint = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)

                        '制限枚数
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    '>>>ColorSend
                    With .ColorSend

                        '■フルカラー可
                        .IsSend = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With

                End With

            End With

            ' The returned object is the same one held in dest, so the caller can use either.
            Return dest

        End Function

        ''' <summary>
        ''' AuthSetting変換
        ''' </summary>
        Public Shared Function ConvertList( _
        ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef dest As v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            '初期化
            If dest Is Nothing Then
                ' dest is ByRef; when the caller passes Nothing, as the loop in ConvertItem does,
                ' a new entry is created for each call.
                dest = New v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            End If

            ' Index, Entry and the domain are copied unchanged; this overload does not convert
            ' Entry, unlike the overload that builds an authentication server entry.
            With dest

                '番号
                .Index = source.Index

                'Entry
                .Entry = source.Entry

                '■ActiveDirectoryDomain
                'AD認証サーバーのドメイン&AD認証アカウントの登録済みドメイン
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' AuthSetting変換
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting _
 ) As v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
            'CAuthMode/CServerSetting/CActiveDirectoryInfo継承
            Dim dest As New v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo


            ' This overload builds the slot-1 entry for the active server type, with Index fixed
            ' at "1". It writes into ActiveDirectoryInfo, NdsInfo or NtlmInfo, so the new
            ' CAuthenticationServerInfo must already hold these objects.
            With dest

                ' For a ServerType not listed below, the new entry is returned with none of these
                ' fields set.
                Select Case source.ServerType

                    ' For AD, both ServerName and the AD info take the configured domain name.
                    Case "ActiveDirectory"
                        'AuthIndex/ServerTypeが1件目に対応する
                        .Index = "1"
                        'Entry
                        .IsEntryInfo = True
                        'ServerName
                        .ServerName = source.ActiveDirectoryDomain
                        '■AuthenticationServerInfoList
                        '認証サーバーのサーバー情報
                        .ServerType = "ActiveDirectory"
                        'ActiveDirectoryDomain
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        'EditFlagは全てAbstract扱い(EEditFlag.Abstract)とする
                        'V61では、V22でのNormal扱い4(EEditFlag.Normal)は廃止
                        SetEditFlag(dest.EditFlag)

                    Case "Nds"
                        'AuthIndex/ServerTypeが1件目に対応する
                        .Index = "1"
                        'Entry
                        .IsEntryInfo = True
                        'ServerType
                        .ServerType = "Nds"
                        ' For NDS, the tree name serves as ServerName, while the context is kept
                        ' only in NdsInfo.
                        .ServerName = source.NdsTree
                        'NdsInfo
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(dest.EditFlag)

                    Case "Ntlm"
                        'AuthIndex/ServerTypeが1件目に対応する
                        .Index = "1"
                        'Entry
                        .IsEntryInfo = True
                        'ServerType
                        .ServerType = "Ntlm"
                        ' For NTLM, the domain name serves as both ServerName and NtlmInfo's
                        ' domain.
                        .ServerName = source.NtlmDomain
                        'NtlmInfo
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        ' Each branch passes the new entry's EditFlag through SetEditFlag; as
                        ' SetEditFlag is written, the value that comes back is the one passed in.
                        SetEditFlag(dest.EditFlag)

                End Select

            End With

            Return dest

        End Function


        ''' <summary>
        ''' AuthSetting変換
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
) As v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Each AD domain entry becomes a server entry of type "ActiveDirectory". Its V31 Index
            ' is kept, and its Entry string goes through ChengeBoolean, so "" becomes False.
            Dim dest As New v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo

            'AdMode/CServerSetting/CActiveDirectoryDomainInfoList/CActiveDirectoryDomainInfo
            With dest

                'Index
                .Index = source.Index

                'Entry
                .IsEntryInfo = v4.DataConvertV62.UnityToUnity.V31toV62.Common.CCommon.ChengeBoolean(source.Entry)

                '■ServerType
                '"ActiveDirectory"固定
                .ServerType = "ActiveDirectory"

                'ADドメイン
                .ServerName = source.ActiveDirectoryDomain

                'ActiveDirectoryInfo
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain


                'EditFlagは全てAbstract扱い(EEditFlag.Abstract)とする
                'V61では、V22でのNormal扱い4(EEditFlag.Normal)は廃止
                SetEditFlag(dest.EditFlag)

            End With

            ' A new entry is returned on every call; unlike the other overload, this one takes no
            ' dest to fill.
            Return dest

        End Function

        'V61では、V22でのNormal扱い4(EEditFlag.Normal)をEEditFlag.Abstractに変換する
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag)

            ' Only Registered is matched, and it is assigned Registered again, so every
            ' enmEditFlag value leaves this Sub unchanged.
            Select Case enmEditFlag

                Case v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Sub

#End Region

#End Region

    End Class

End Namespace
