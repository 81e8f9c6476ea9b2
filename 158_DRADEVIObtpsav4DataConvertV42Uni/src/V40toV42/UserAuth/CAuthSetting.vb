' Converts user-authentication settings from the V40 data object into the V42 one, field by field.
' ConvertItem works through the common mode, the auth mode with its server settings, the track
' mode and the public-user settings. Along the way it turns V40 flag values into booleans through
' ChengeBoolean and the edit state through GetEditFlag, both imported from CCommon. Its one
' structural change is building the V42 authentication server list: the ConvertList overloads turn
' the V40 server setting and Active Directory domain entries into server entries, and ConvertItem
' pads the list with blank numbered entries so it always holds twenty.
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV42.Common.CCommon
Namespace V40toV42.UserAuth

    ''' <summary>
    ''' ユーザー認証 : 認証設定情報
    ''' </summary>
    Public Class CAuthSetting

#Region " Public Methods "

        ''' <summary>
        ''' 認証設定情報の変換
        ''' </summary>
        ''' <param name="source">over write user's sorce object</param>
        ''' <param name="dest">destination object</param>
        ''' <returns>object after conversion</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV42.Device.UserAuth.CAuthSetting) _
                                           As DataObjectV42.Device.UserAuth.CAuthSetting
            ' Shared loop counter, reused in turn by the domain copy loop, the server list loop
            ' and the padding loop.
            Dim index As Integer = 0

            ' dest is ByRef, so when the caller passes Nothing the new object is stored in the
            ' caller's variable as well as returned; a passed-in object is filled in place and its
            ' fields overwritten.
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' 編集状態
                .EditFlag = GetEditFlag(source.EditFlag)

                ' Common Mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction ' 制限動作
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn) ' ユーザー認証を行わない場合のプリント処理を有効にする
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn) ' ユーザー認証を行わない場合のスキャン処理(PullScan)を有効にする
                End With

                ' Auth Mode
                Dim strAuthType As String
                With .AuthMode
                    ' The auth type is kept in a local so the server list selection further down,
                    ' inside several nested With blocks, can test it; only "Server" produces real
                    ' server entries.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType ' 認証の種類
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn) ' 上位者リストを使用する
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser ' 認証者の指定
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser) ' 制限付きユーザーを有効にする
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin) ' BOX管理者を有効にする

                    ' Server
                    With .ServerSetting
                        ' Function Limit
                        With .FunctionLimit
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint) ' プリント
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan) ' スキャン
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend) ' FAX送信
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy) ' コピー
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend) ' プリント/Scan TO Printサービス
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox) ' ボックス
                            ' Unlike the neighbouring flags, these two source properties already
                            ' carry the Is-prefixed names and are assigned directly without
                            ' ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb ' USBメモリにスキャン
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput ' アドレス帳手入力送信
                        End With
                        ' サーバー区分
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' Active Directory (Server or Client)
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain ' ドメイン
                        ' NTLM認証
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain ' ドメイン
                        ' NDS認証
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree ' ドメイン
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext ' 検索の起点
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword ' IDとパスワードで認証する場合
                        ' Active Directory (Server)
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces any existing one, so entries in a reused dest are
                        ' discarded. Every source domain is copied here with no cap, unlike the
                        ' server list below, and passing Nothing makes the ByRef overload create a
                        ' new entry each time.
                        .ActiveDirectoryDomainInfoList = New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                        Next

                        ' intPos is the position number of the next server list slot to fill,
                        ' starting at 1; each case below moves it past the entries it adds so the
                        ' padding loop knows where to start.
                        Dim intPos As Integer = 1

                        ' 認証サーバーリスト
                        .AuthenticationServerInfoList = New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' An auth type other than "Server", or a server type other than the three
                        ' below, adds no entries and leaves intPos at 1, so the padding fills all
                        ' twenty slots with blank entries numbered 1 to 20.
                        Select Case strAuthType
                            Case "Server"
                                ' The server type chosen here also decides which branch of the
                                ' ServerSetting overload of ConvertList builds slot 1.
                                Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                                Select Case strServerType
                                    Case "ActiveDirectory"
                                        ' Server Active Directory
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        ' Slot 1 is the primary server built from the server
                                        ' setting; domain entries follow from slot 2.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intPos = 2
                                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Only the first 19 domains fit, keeping the list at
                                            ' 20 slots; the loop still walks the rest but adds
                                            ' nothing. Example: 25 domains give 1 + 19 entries and
                                            ' intPos 21, so no padding follows; 5 domains give
                                            ' intPos 7 and padding slots 7 to 20.
                                            If index < 19 Then
                                                ' These entries take their Index from the source
                                                ' domain, not from intPos.
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                                intPos += 1
                                            End If
                                        Next
                                    Case "Nds"
                                        ' NDS認証
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intPos = 2
                                    Case "Ntlm"
                                        ' Domain認証
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intPos = 2
                                End Select
                        End Select

                        ' Make zero record. 
                        If intPos <= 20 Then
                            ' Padding entries get only Index set, as the decimal string of the
                            ' slot number, e.g. "2" to "20" for NDS or NTLM after the single
                            ' primary entry; their other fields keep the defaults of a new object.
                            For index = intPos To 20
                                Dim authServerInfo As New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                authServerInfo.Index = index.ToString
                                .AuthenticationServerInfoList.Add(authServerInfo)
                            Next
                        End If

                    End With
                End With

                ' Track Mode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType ' dictionaly
                End With

                ' Group/Public User Setting
                With .PublicUserSetting
                    ' Public-user identity and track fields are copied unchanged; only the on/off
                    ' flags in the blocks below go through ChengeBoolean.
                    .AuthNo = source.PublicUserSetting.AuthNo ' 認証番号
                    .UserType = source.PublicUserSetting.UserType ' ユーザー区分
                    .Address = source.PublicUserSetting.Address ' ログインID
                    .UserName = source.PublicUserSetting.UserName ' ユーザー名
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword ' パスワード変更区分
                    ' The password and its overwrite setting are copied as they are, with no
                    ' transformation.
                    .Password = source.PublicUserSetting.Password ' パスワード
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType ' 部課マスタ
                    .TrackID = source.PublicUserSetting.TrackID ' 部課ID
                    .TrackName = source.PublicUserSetting.TrackName ' 部課名
                    .IconID = source.PublicUserSetting.IconID ' ユーザーアイコンID
                    ' Function Limit
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint) ' プリント
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan) ' スキャン
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend) ' プリント/Scan TO Printサービス
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy) ' コピー
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend) ' FAX送信
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox) ' ボックス
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb ' USBメモリにスキャン
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput ' アドレス帳手入力送信
                    End With
                    ' Total Print
                    With .TotalPrint
                        ' Limit counts are copied unchanged; only the on/off flags are converted.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit ' 制限枚数
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn) ' 制限する
                    End With
                    ' B/W Print
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn) ' 制限する
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print) ' 用紙台数をカウントする
                        .Limit = source.PublicUserSetting.BwPrint.Limit ' 制限枚数
                    End With
                    ' Color Print
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn) ' 制限する
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print) ' 用紙台数をカウントする
                        .Limit = source.PublicUserSetting.ColorPrint.Limit ' 制限枚数
                    End With
                    ' Color Send
                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send) ' カラー送信を許可する
                    End With
                End With

            End With

            ' Returns the same instance now held in the caller's dest variable.
            Return dest
        End Function

#End Region

#Region " Private Methods "

        ''' <summary>
        ''' 認証設定情報リスト変換
        ''' </summary>
        ''' <param name="source">over write user's sorce object</param>
        ''' <param name="dest">destination object</param>
        ''' <returns>object after conversion</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
                                           ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same ByRef pattern as ConvertItem; ConvertItem always passes Nothing, so a new entry
            ' is made for each domain.
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            ' The three fields are copied unchanged, so Entry stays in its V40 form here, whereas
            ' the server-entry overload converts it to a boolean.
            With dest
                .Index = source.Index ' インデックス
                .Entry = source.Entry ' エントリー状態
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain ' ドメイン
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 認証サーバー情報(サーバー)リスト変換
        ''' </summary>
        ''' <param name="source">over write user's sorce object</param>
        ''' <returns>object after conversion</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) _
                                           As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the primary server entry, Index "1" with entry enabled, from whichever server
            ' type the source names. ServerName repeats the domain or tree so the entry carries a
            ' name. An unrecognised type returns a new entry with nothing set.
            Dim dest As New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' 認証サーバーに Active Directory を使用する
                        .Index = "1" ' インデックス
                        .IsEntryInfo = True ' エントリー可否
                        .ServerName = source.ActiveDirectoryDomain
                        ' -------------------------------------------------------------------
                        .ServerType = "ActiveDirectory" ' 認証サーバー
                        ' Writes into the sub-object the new entry already carries rather than
                        ' assigning a new one.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain ' ドメイン
                        ' 編集状態
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' 認証サーバーに NDS を使用する
                        .Index = "1" ' インデックス
                        .IsEntryInfo = True ' エントリー可否
                        .ServerType = "Nds" ' 認証サーバー
                        ' For NDS the tree name serves as the server name; the context goes only
                        ' into NdsInfo.
                        .ServerName = source.NdsTree
                        ' -------------------------------------------------------------------
                        .NdsInfo.NdsTree = source.NdsTree ' ドメイン
                        .NdsInfo.NdsContext = source.NdsContext ' 検索の起点
                        ' 編集状態
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        ' 認証サーバーに Domain を使用する
                        .Index = "1" ' インデックス
                        .IsEntryInfo = True ' エントリー可否
                        .ServerType = "Ntlm" ' 認証サーバー
                        ' For NTLM the domain name doubles as the server name and as the NtlmInfo
                        ' domain.
                        .ServerName = source.NtlmDomain
                        ' -------------------------------------------------------------------
                        .NtlmInfo.NtlmDomain = source.NtlmDomain ' ドメイン
                        ' 編集状態
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 認証サーバー情報(Active Directory)リスト変換
        ''' </summary>
        ''' <param name="source">over write user's sorce object</param>
        ''' <returns>object after conversion</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Turns one V40 domain entry into an Active Directory server entry. It keeps the
            ' source Index and converts its Entry flag through ChengeBoolean, whereas the primary
            ' entry is always enabled.
            Dim dest As New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                ' -------------------------------------------------------------------
                ' Active Directory (Client)
                ' -------------------------------------------------------------------
                .Index = source.Index ' インデックス
                .IsEntryInfo = ChengeBoolean(source.Entry) ' エントリー可否
                .ServerType = "ActiveDirectory" ' 認証サーバー
                .ServerName = source.ActiveDirectoryDomain
                ' ----------
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain ' ドメイン
                ' 編集状態
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 編集状態を設定する
        ''' </summary>
        ''' <param name="enmEditFlag">編集状態</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag)
            ' モデルジェネレーションで認証サーバーリストは１対１で変換する
            ' したがって他の編集状態に必要ない
            Select Case enmEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

#End Region

    End Class

End Namespace
