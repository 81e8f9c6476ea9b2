' Checks a device account (authentication) settings object against a definition object, one item
' at a time in a fixed order: common mode, then authentication mode, then track mode. Each item
' goes to the inherited chkDefineItem with its matching definition entry. The first item that
' fails is recorded in the shared ErrorItem_AUTH_SETTING field, and the method returns False
' without checking anything after it. So the field only names the earliest failing item in this
' order, and callers should read it only after a False result.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Valid
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects

Namespace Define.Valid.UserAuth

    ''' <summary>
    ''' クラス:  Auth　アカウント設定チェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AuthSetting
        Inherits Check.CommonCheck

        ' アカウント設定のチェック処理
        Public Shared Function Valid(ByVal objCheckObject As DataObjectV40.Device.UserAuth.CAuthSetting, ByVal objDefObject As Auth.CAuthSetting) As Boolean
            With objCheckObject
                'モード情報
                With .CommonMode
                    ' Failure returns at once, so ErrorItem_AUTH_SETTING holds exactly one item,
                    ' the first one that failed in the order below.
                    If Not chkDefineItem(.LimitAction, objDefObject.CommonMode.LimitAction) Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_LimitAction
                        Return False
                    End If
                    If Not chkDefineItem(.NoAuthPrintOn, objDefObject.CommonMode.NoAuthPrintOn) Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_NoAuthPrintOn
                        Return False
                    End If
                    If Not chkDefineItem(.NoAuthPullScanOn, objDefObject.CommonMode.NoAuthPullScanOn) Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_NoAuthPullScanOn
                        Return False
                    End If
                End With
                'モード情報
                With .AuthMode
                    ' An AuthType of exactly "MiddleServer" (case-sensitive) skips the definition
                    ' check for AuthType. Any other value, including "middleserver", is checked
                    ' against the definition.
                    If Not .AuthType = "MiddleServer" Then
                        If Not chkDefineItem(.AuthType, objDefObject.AuthMode.AuthType) Then
                            ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_AuthType
                            Return False
                        End If
                    End If
                    ' The list, public user and box admin checks run whatever AuthType is,
                    ' including for "MiddleServer".
                    If Not chkDefineItem(.ListOn, objDefObject.AuthMode.ListOn) Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_ListOn
                        Return False
                    End If
                    If Not chkDefineItem(.PublicUser, objDefObject.AuthMode.PublicUser) Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PublicUser
                        Return False
                    End If
                    If Not chkDefineItem(.PublicUserDefaultLogin, objDefObject.AuthMode.PublicUserDefaultLogin) Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PublicUser
                        Return False
                    End If
                    If Not chkDefineItem(.BoxAdmin, objDefObject.AuthMode.BoxAdmin) Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_BoxAdmin
                        Return False
                    End If
                    ' Server settings are checked only when AuthType is exactly "Server". For any
                    ' other type their values are not examined, even if they are set.
                    If .AuthType = "Server" Then

                        With .ServerSetting

                            ' Only the ticket reusable time and the USB scan limit are checked
                            ' among the server settings.
                            If Not chkDefineItem(.ActiveDirectoryTicket.ReusableTime, objDefObject.AuthMode.ServerSetting.ActiveDirectoryTicket.ReusableTime) Then
                                ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTime
                                Return False
                            End If

                            ' The checked property is EnableScanToUsb, but its definition entry is
                            ' named ScanToUsb, so renaming either side must keep this pairing.
                            If Not chkDefineItem(.FunctionLimit.EnableScanToUsb, objDefObject.AuthMode.ServerSetting.FunctionLimit.ScanToUsb) Then
                                ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_ServerSetting_FunctionLimit_EnableScanToUsb
                                Return False
                            End If
                        End With

                    End If
                End With

                'トラック設定
                With .TrackMode
                    ' Track mode is checked last, after all authentication mode checks have
                    ' passed.
                    If Not chkDefineItem(.TrackType, objDefObject.TrackMode.TrackType) Then
                        ErrorItem_AUTH_SETTING = AUTH_SETTING.TrackMode_TrackType
                        Return False
                    End If
                End With

            End With

            ' Reached only when every check above passed. ErrorItem_AUTH_SETTING is not cleared
            ' here.
            Return True
        End Function

        ' Activedirectoryドメインを検証
        Public Shared Function ValidDomainName(ByVal strActiveDirectoryDomain As String, ByVal objDefObject As Auth.CAuthSetting) As Boolean
            Return True
        End Function

    End Class


End Namespace
