' Converts V30 user authentication settings into V5211 objects. ConvertItem copies the common
' mode, auth mode, track mode and public user settings, turning V30 text flags into Booleans
' through CCommon.ChengeBoolean. It also derives the V5211 "All"/"BlackOnly"/"Off" function limit
' strings from V30 Boolean and colour flags, and the IsMonochrome argument selects the copy and
' print rule. The ConvertList overloads turn an Active Directory domain entry or a server setting
' into V5211 objects. The two that build CAuthenticationServerInfo pass its edit flag through
' SetEditFlag, which replaces Deleted with Appended.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.Common

Namespace V30tov5211.UserAuth

    ''' <summary>
    ''' 認証ユーザ設定情報奥院連動設定 変換クラス
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' 認証ユーザ設定情報連動設定 変換クラス
        ''' </summary>
        ''' <param name="source">対象オブジェクト（V30）</param>
        ''' <param name="dest">対象オブジェクト（V5211）</param>
        ''' <param name="IsMonochrome">モノクロフラグ</param>
        ''' <returns>CAuthSetting</returns>
        ''' <history>
        '''     Rev00.02        2011/02/14  新規作成
        '''     Rev00.03        2011/06/03  Unity確認機能フィードバック対応
        '''     Rev00.04        2011/10/31  Unity種別対応（空欄C/Mの機能制限の制約を反映）
        '''     Rev00.05        2013/02/28  Enum型の長さが合わない場合がある不具合対応
        '''     Rev00.06        2013/02/28  共通バックアップデータとしては使用しないパラメータに
        '''                                 デフォルト値を設定する処理を追加
        ''' </history>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting _
                                            , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting _
                                            , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting

            Dim index As Integer = 0

            'EItemのインスタンスが渡っていない場合は新規作成する
            If dest Is Nothing Then
                ' Because dest is ByRef, the new object also replaces the caller's Nothing, and
                ' this same object is returned at the end.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
            End If

            ' source and every nested group read below must be non-Nothing, because none is
            ' checked before use. These groups are CommonMode, AuthMode, TrackMode,
            ' PublicUserSetting and its FunctionLimit, ColorPrint, BwPrint and ColorSend. The edit
            ' flag is mapped through CCommon.GetEditFlag.
            With dest

                '各項目へ設定
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' LimitAction is copied unchanged. The two no-auth flags are V30 text and go
                ' through ChengeBoolean, so empty text gives False and non-Boolean text throws.
                With .CommonMode  '全ユーザー共通設定
                    .LimitAction = source.CommonMode.LimitAction                    '制限動作
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)         '認証なしプリント許可 '[Rev00.02 ADD]
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)   '認証なしスキャナ利用 '[Rev00.02 ADD]
                End With

                With .AuthMode  '認証方式設定
                    Dim AityType As String                                          '認証種類
                    AityType = source.AuthMode.AuthType
                    ' AuthType and AssignedAuthUser are copied as they are; only the list and
                    ' public user flags pass through ChengeBoolean.
                    .AuthType = source.AuthMode.AuthType                            '認証種類パラメータ
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)                      'リスト連動
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser            '認証ユーザー番号パラメータ
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)              'パブリックユーザー
                End With

                With .TrackMode '管理集計設定
                    .TrackType = source.TrackMode.TrackType                         '管理方法
                End With

                With .PublicUserSetting '一般ユーザー情報設定
                    ' The public user fields, including the password and track data, are copied
                    ' one to one with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo                      '範囲パラメータ
                    .UserType = source.PublicUserSetting.UserType                   'ユーザー種別パラメータ
                    .Address = source.PublicUserSetting.Address                     'アドレスパラメータ
                    .UserName = source.PublicUserSetting.UserName                   'ユーザー名パラメータ
                    ' 管理であった「上書き」設定を認証に移管したことによる追加
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword '上書き設定
                    .Password = source.PublicUserSetting.Password                   'パスワードパラメータ
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID                     'トラックIDパラメータ
                    .TrackName = source.PublicUserSetting.TrackName                 'トラック名パラメータ

                    With .FunctionLimit                                             '機能制限
                        ' These Boolean flags come from the V30 text members such as EnablePrint.
                        ' The "All"/"BlackOnly"/"Off" strings below are derived from the V30
                        ' Boolean IsEnable members instead, so the two sets read different source
                        ' members.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)       'プリント可否フラグ
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)         'スキャン可否フラグ
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend) 'プリント送信可否フラグ
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)       'コピー可否フラグ
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)   'ファックス送信可否フラグ
                        '機能制限
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax send rule: enabled with ColorSend.IsSend gives "All", enabled
                            ' without it gives "BlackOnly", and disabled gives "Off" whatever the
                            ' colour flag holds.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        ' Scan follows the same rule and reads the same ColorSend flag. For
                        ' example, scan enabled with IsSend False gives EnableScan2 "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        '■制約処理ユニティ種別を確認テーブル■
                        '-------------+-------------+------------+------------+------------+
                        '    種別     | レガシーC/M | レガシーC/M| レガシーC/M| ファイルC/M|
                        '-------------+-------------+------------+------------+------------+
                        ' コピー/プリント | コピー      | プリント   | コピー     | "    "     |
                        '-------------+-------------+------------+------------+------------+
                        '  入力データ |null         | null       |(null, null)| (pr, co)   |
                        '             |(null, null) | (pr, co)   |null        |            |
                        '-------------+----+---+----+---+----+---+----+---+----+---+----+---+
                        '   変換先    |Off |Blk|Off |Blk|All |Blk|pr  |Blk|co  |Blk|pr  |Blk|
                        '-------------+----+---+----+---+----+---+----+---+----+---+----+---+

                        ''レガシー白黒機の場合、コピー機能を使う
                        If Not IsMonochrome Then
                            ''カラー機の場合、プリント機能を使う
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                '(pr, co) ===> pr
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    ' On a colour machine with print enabled, ColorPrint.IsPrint
                                    ' gives "All" and otherwise BwPrint.IsPrint gives "BlackOnly".
                                    ' When neither is set, EnablePrint2 is not assigned and keeps
                                    ' whatever the destination already held.
                                    .EnablePrint2 = "All"

                                    '(null, pr) ===> pr
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                                'null ===> Empty
                                'よって処理なし
                            Else
                                ' Print disabled gives "Off" without looking at the colour flags.
                                .EnablePrint2 = "Off"
                            End If

                            ' Copy is decided from the same ColorPrint and BwPrint flags as print.
                            ' For example, copy enabled with ColorPrint False and BwPrint True
                            ' sets EnableCopy2 to "BlackOnly"; with neither flag set, it is left
                            ' unassigned.
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then

                                '(pr, co) ===> co
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"

                                    '(null, pr) ===> co (※種別変更なので値を取る項目でも前の値は使われない → null ===> Empty に相当)
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                                'null ===> Empty
                                'よって処理なし
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            ' コピー・プリント両機できるタグの対応
                        Else
                            ' 白黒機
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                ' On a monochrome machine copy and print are plain on/off: enabled
                                ' gives "All", disabled gives "Off", and no colour flag is
                                ' consulted.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End If
                    End With

                    ' This IsSend comes from the V30 text member Send through ChengeBoolean,
                    ' whereas the fax and scan rules above read the V30 Boolean ColorSend.IsSend.
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)       'スキャン・ファックス送信の白黒・フルカラー
                End With

            End With

            ' The returned object is the same one the caller's dest now holds.
            Return dest

        End Function

        ''' <summary>
        ''' AD（NterA）連動設定情報変換
        ''' </summary>
        ''' <param name="source">V3.0オブジェクト</param>
        ''' <param name="dest">V5211オブジェクト</param>
        ''' <returns>V5211オブジェクト</returns>
        ''' <history>
        ''' Rev00.50  2011/12/28  UserAuth.CAuthenticationServerInfo.ActiveDirectoryIno Setter
        ''' </history>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                   , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The destination is created when it is Nothing and written back through ByRef. Index,
            ' Entry and the domain name are then copied as they are, with no edit flag handling.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            'AD(NterA)情報設定連動設定
            With dest
                .Index = source.Index                                      'インデックス
                .Entry = source.Entry                                      'エントリフラグ
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain      'ドメイン名
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 認証連動設定情報変換
        ''' </summary>
        ''' <param name="source">V30オブジェクト</param>
        ''' <returns>V5211Oオブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A new server info object is built on each call, and nothing is written back to the
            ' caller.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

            'AD(NterA)情報設定連動設定
            With dest
                ' Only the exact strings ActiveDirectory, Nds and Ntlm are handled. Any other
                ' server type returns the freshly constructed object with no member set and its
                ' edit flag untouched.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Every recognised type gets Index "1" and IsEntryInfo True. ServerName is
                        ' taken from the type's own identifying field, which here is the AD
                        ' domain.
                        .Index = "1"
                        .IsEntryInfo = True                                        'エントリフラグ
                        .ServerName = source.ActiveDirectoryDomain                 'サーバー名
                        .ServerType = "ActiveDirectory"                            'サーバー種別
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain      'ドメイン名
                        ' SetEditFlag changes the new object's edit flag only when it reads
                        ' Deleted, turning it into Appended.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True                                        'エントリフラグ
                        .ServerType = "Nds"                                        'サーバー種別
                        ' For Nds the tree name serves as the server name, and the context is
                        ' stored only in NdsInfo.
                        .ServerName = source.NdsTree                               'サーバー名
                        .NdsInfo.NdsTree = source.NdsTree                          'Nds系データ
                        .NdsInfo.NdsContext = source.NdsContext                    'Nds連動データ
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True                                       'エントリフラグ
                        .ServerType = "Ntlm"                                      'サーバー種別
                        ' For Ntlm the domain name doubles as the server name.
                        .ServerName = source.NtlmDomain                           'サーバー名
                        .NtlmInfo.NtlmDomain = source.NtlmDomain                  'Ntlmドメイン名
                        SetEditFlag(.EditFlag)
                End Select

            End With

            Return dest

        End Function

        ''' <summary>
        ''' AD認証設定して出した情報の変換（V30->V5211）
        ''' </summary>
        ''' <param name="source">ActiveDirectoryDomainInfo(V30)</param>
        ''' <returns> CAuthenticationServerInfo(V5211)</returns>
        ''' <history>
        ''' Rev00.50  2011/12/28  UserAuth.CAuthenticationServerInfo.ActiveDirectoryIno Setter
        ''' </history>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Unlike the server setting overload, Index comes from the source, and Entry is V30
            ' text converted by ChengeBoolean, so an empty Entry gives IsEntryInfo False.
            ' ServerType is always ActiveDirectory.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

            'AD(NterA)情報設定連動設定
            With dest
                .Index = source.Index                                 'インデックス
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)                    'エントリフラグ
                .ServerType = "ActiveDirectory"                       'サーバー種別
                .ServerName = source.ActiveDirectoryDomain            'サーバー名
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain   'ドメイン名
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 認証連動設定用編集フラグ処理
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As Device.Common.CEnumDefine.EEditFlag)
            ' When a property such as .EditFlag is passed ByRef, VB copies it in and writes the
            ' parameter back after the call. The property setter therefore runs even when the
            ' value is unchanged.
            Dim eFlag As Device.Common.CEnumDefine.EEditFlag = enmEditFlag
            ' Only Deleted is remapped, to Appended; every other flag is kept as it was.
            If eFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then
                enmEditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
            End If
        End Sub
    End Class
End Namespace
