' Compares a device's user-authentication settings with a definition object and reports whether
' they conform. Valid walks the common mode, authentication mode and tracking mode groups in a
' fixed order. It hands each device value and its definition counterpart to the inherited
' chkDefineItem. The first check that fails stores an AUTH_SETTING code in ErrorItem_AUTH_SETTING
' and returns False. Some authentication-mode items are checked only for certain AuthType values,
' and ValidDomainName accepts every input.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Constant.Fixed
Namespace Define.Valid.UserAuth
#Region "ユーザー認証"
    ''' <summary>
    ''' ユーザー認証（ユーザー認証）定義値DataObject
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AuthSetting
        Inherits CommonCheck

        ''' <summary>
        ''' 検査対象項目値と定義値の比較を行う
        ''' </summary>
        ''' <param name="objCheckObject">検査対象値</param>
        ''' <param name="objDefObject">定義値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Valid( _
                ByVal objCheckObject As DataObjectV41.Device.UserAuth.CAuthSetting, _
                ByVal objDefObject As Plugin.AmrPh10Plugin.Define.Objects.Auth.CAuthSetting) As Boolean

            ' Checks run top to bottom and stop at the first failure, so the order of the blocks
            ' decides which item is reported when several values are out of range.
            With objCheckObject

                ' 共通設定
                With .CommonMode
                    ' Every check here has the same shape: chkDefineItem gets the device value
                    ' first and the definition value second, and on False the matching code is
                    ' stored before returning.
                    If chkDefineItem(.LimitAction, objDefObject.CommonMode.LimitAction) = False Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_LimitAction
                        Return False
                    End If
                    If chkDefineItem(.NoAuthPrintOn, objDefObject.CommonMode.NoAuthPrintOn) = False Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_NoAuthPrintOn
                        Return False
                    End If
                    If chkDefineItem(.NoAuthPullScanOn, objDefObject.CommonMode.NoAuthPullScanOn) = False Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_NoAuthPullScanOn
                        Return False
                    End If
                    If chkDefineItem(.LogoutDisplaySetting, objDefObject.CommonMode.LogoutDisplaySetting) = False Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_LogoutDisplaySetting
                        Return False
                    End If
                End With

                ' 本体認証方式
                With .AuthMode
                    ' ミドルサーバ連携時は、設定対象外のため、値判定を行わない
                    If .AuthType <> "MiddleServer" AndAlso chkDefineItem(.AuthType, objDefObject.AuthMode.AuthType) = False Then
                        ' Because AndAlso short-circuits, chkDefineItem is not called when
                        ' AuthType is "MiddleServer", so any AuthType passes in that case while
                        ' the other AuthMode items below are still checked.
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_AuthType
                        Return False
                    End If
                    If chkDefineItem(.ListOn, objDefObject.AuthMode.ListOn) = False Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_ListOn
                        Return False
                    End If
                    If chkDefineItem(.PublicUser, objDefObject.AuthMode.PublicUser) = False Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PublicUser
                        Return False
                    End If
                    If chkDefineItem(.PublicUserDefaultLogin, objDefObject.AuthMode.PublicUserDefaultLogin) = False Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PublicUser
                        Return False
                    End If
                    If chkDefineItem(.BoxAdmin, objDefObject.AuthMode.BoxAdmin) = False Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_BoxAdmin
                        Return False
                    End If

                    ' デバイス本体の機能差により、比較対象外
                    If chkDefineItem(.EnableHomeAddress, objDefObject.AuthMode.EnableHomeAddress) = True Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_EnableHomeAddress
                    End If
                    '↑HomeAddressにてアドレス帳表示をすると宛先リストとボックスリストのI/Fが重複するので
                    ' デバイス本体の機能差により、比較対象外
                    If chkDefineItem(.SendAddressLimit, objDefObject.AuthMode.SendAddressLimit) = True Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_SendAddressLimit
                    End If

                    ' ディレクトリサーバー選択時
                    If .AuthType = "Server" Then
                        ' ServerSetting is compared only when AuthType equals "Server"; for
                        ' "MiddleServer" or any other type the directory-server values are ignored
                        ' whatever they hold.
                        With .ServerSetting
                            ' チケットの再利用可能タイム
                            If chkDefineItem(.ActiveDirectoryTicket.ReusableTime, _
                                             objDefObject.AuthMode.ServerSetting. _
                                             ActiveDirectoryTicket.ReusableTime) = False Then
                                ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTime
                                Return False
                            End If
                            ' 外部メモリへのスキャン有効化
                            If chkDefineItem(.FunctionLimit.EnableScanToUsb, _
                                     objDefObject.AuthMode.ServerSetting.FunctionLimit.ScanToUsb) = False Then
                                ' The device field EnableScanToUsb is paired with the definition
                                ' field ScanToUsb, so renaming either one means updating both
                                ' sides of this call.
                                ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_ServerSetting_FunctionLimit_EnableScanToUsb
                                Return False
                            End If
                        End With
                    End If
                End With

                ' トラック電設定
                With .TrackMode
                    ' TrackMode is checked whatever AuthType holds, as the last item before
                    ' success.
                    If chkDefineItem(.TrackType, objDefObject.TrackMode.TrackType) = False Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.TrackMode_TrackType
                        Return False
                    End If
                End With
            End With
            ' Reached only when every check above that returns on failure has passed.
            Return True
        End Function
        ''' <summary>
        ''' ドメイン入力の妥当性チェック
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ValidDomainName(ByVal strActiveDirectoryDomain As String, ByVal objDefObject As Plugin.AmrPh10Plugin.Define.Objects.Auth.CAuthSetting) As Boolean

            ' Skylineの機能変更のため、本仕様は廃止
            Return True
        End Function
    End Class
#End Region
End Namespace
