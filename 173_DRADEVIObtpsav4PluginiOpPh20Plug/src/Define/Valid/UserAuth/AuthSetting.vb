' Validates an authentication-settings object against a definition object, field by field, in the
' fixed order common mode, auth mode, track mode. Each field goes through chkDefineItem together
' with its matching definition entry. The first failure stores a constant naming the offending
' item in ErrorItem_AUTH_SETTING and ends the check with False. Because checking stops at the
' first failure, reordering the blocks changes which item is reported when several are bad.
' ValidDomainName returns True without reading either argument.
Option Strict Off
Namespace Define.Valid.UserAuth


    ''' <summary>
    ''' Both methods are Shared. Results leave Valid only through the Boolean result and the
    ''' ErrorItem_AUTH_SETTING value it writes.
    ''' </summary>
    Public Class AuthSetting
        Inherits Check.CommonCheck

        '-------------------------------------------------------------------------------
        '	<summary>
        '   ユーザー認証設定のデータをチェックする
        '	</summary>
        '	<param name="objCheckObject">チェックオブジェクト</param>
        '	<param name="objDefObject">定義ファイルのオブジェクト</param>
        '	<returns>True:正常　false：エラー</returns>
        '-------------------------------------------------------------------------------
        Public Shared Function Valid( _
            ByVal objCheckObject As DataObjectV34.Device.UserAuth.CAuthSetting, _
            ByVal objDefObject As Objects.Auth.CAuthSetting _
            ) As Boolean

            '' 共通設定
            With objCheckObject.CommonMode
                '' 使用回数到達時
                If (Not chkDefineItem(.LimitAction, objDefObject.CommonMode.LimitAction)) Then
                    ' Setting the item before returning is what lets the caller tell which field
                    ' failed. The False result alone carries no detail.
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.CommonMode_LimitAction
                    Return False
                End If
                '' 未登録ユーザーのジョブの印刷を許可
                If (Not chkDefineItem(.NoAuthPrintOn, objDefObject.CommonMode.NoAuthPrintOn)) Then
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
                    Return False
                End If

                '' 未登録ユーザーのスキャンを許可
                If (Not chkDefineItem(.NoAuthPullScanOn, objDefObject.CommonMode.NoAuthPullScanOn)) Then
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPullScanOn
                    Return False
                End If
                '' ログアウト表示設定/自動ログアウト設定
                If (Not chkDefineItem(.LogoutDisplaySetting, objDefObject.CommonMode.LogoutDisplaySetting)) Then
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.CommonMode_LogoutDisplaySetting
                    Return False
                End If

            End With

            '' モード設定
            With objCheckObject.AuthMode
                'AuthTypeについて、中継Serverの場合は、後にバージョン・ポート番号の確認を行うため、チェックは無しとする
                If (Not (.AuthType = "MiddleServer")) Then
                    '' 認証方式
                    If (Not chkDefineItem(.AuthType, objDefObject.AuthMode.AuthType)) Then
                        ' This check is skipped entirely when AuthType is "MiddleServer", so that
                        ' value passes here even if the definition would reject it.
                        ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_AuthType
                        Return False
                    End If
                End If
                '' ログインユーザー一覧
                If (Not chkDefineItem(.ListOn, objDefObject.AuthMode.ListOn)) Then
                    ' ListOn and the checks after it run for every AuthType, including
                    ' "MiddleServer".
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_ListOn
                    Return False
                End If
                '' 公開ユーザー
                If (Not chkDefineItem(.PublicUser, objDefObject.AuthMode.PublicUser)) Then
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
                    Return False
                End If

                '' 公開ユーザーログイン時のログイン画面表示
                If (Not chkDefineItem(.PublicUserDefaultLogin, objDefObject.AuthMode.PublicUserDefaultLogin)) Then
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
                    Return False
                End If
                '' ボックス管理者機能タブの表示
                If (Not chkDefineItem(.BoxAdmin, objDefObject.AuthMode.BoxAdmin)) Then
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_BoxAdmin
                    Return False
                End If

                '' サーバー設定
                If (.AuthType = "Server") Then
                    ' ServerSetting is examined only when AuthType is "Server". For any other
                    ' type, including "MiddleServer", its ticket time and USB scan flag are not
                    ' checked at all.
                    With .ServerSetting
                        '' Active Directory チケット有効時間
                        If (Not chkDefineItem(.ActiveDirectoryTicket.ReusableTime, objDefObject.AuthMode.ServerSetting.ActiveDirectoryTicket.ReusableTime)) Then
                            ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTime
                            Return False
                        End If

                        '' USBへのスキャン送信許可
                        If (Not chkDefineItem(.FunctionLimit.EnableScanToUsb, objDefObject.AuthMode.ServerSetting.FunctionLimit.ScanToUsb)) Then
                            ' The check object's EnableScanToUsb is matched against the definition
                            ' entry named ScanToUsb, not one named EnableScanToUsb.
                            ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_ServerSetting_FunctionLimit_EnableScanToUsb
                            Return False
                        End If
                    End With
                End If
            End With

            '' トラックモード
            With objCheckObject.TrackMode
                '' トラックの種類
                If (Not chkDefineItem(.TrackType, objDefObject.TrackMode.TrackType)) Then
                    ' TrackType is checked last, so it is reported only when every common and mode
                    ' field before it passed.
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.TrackMode_TrackType
                    Return False
                End If
            End With

            ' Reached only when every applicable check passed. ErrorItem_AUTH_SETTING is not
            ' written on this path, so it keeps whatever value it held before the call.
            Return True


        End Function

        '-------------------------------------------------------------------------------
        '	<summary>
        '   AD/ＮＴサーバー認証のドメイン名チェック（常にTrueを返す）
        '	</summary>
        '	<param name="strActiveDirectoryDomain">英数字記号文字列（255文字）</param>
        '	<param name="objDefObject">定義ファイルオブジェクト</param>
        '	<returns>
        '   True：OK
        '	</returns>
        '-------------------------------------------------------------------------------
        Public Shared Function ValidDomainName( _
            ByVal strActiveDirectoryDomain As String, _
            ByVal objDefObject As Objects.Auth.CAuthSetting _
            ) As Boolean
            Return True
        End Function

    End Class
End Namespace
