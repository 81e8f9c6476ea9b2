' Validates the card information write setting of an authentication data search. A disabled
' setting passes without checks. Otherwise its UserName is compared against the definition through
' chkDefineItem, and on failure the field is recorded in Validater.ErrorItem_AUTH_SETTING and
' False is returned.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace Define.Valid.UserAuth
    Public Class CardInformationWriteSetting
        Inherits Define.Valid.Check.CommonCheck

        ''' <summary>
        '''     デフォルト値をチェック
        ''' </summary>
        Public Overloads Shared Function Valid(ByVal objCheckObject As CCardInformationWriteSetting, _
                                             ByVal objConditionCheck As CAuthDataSearch, _
                                             ByVal objDefObject As Define.Objects.Auth.Parameter.AuthSetting.CAuthDataSearch) As Boolean

            With objCheckObject
                ' When IsEnable is False, the function returns True at once, so UserName is
                ' ignored while writing is off.
                If .IsEnable = False Then
                    Return True
                ElseIf Not chkDefineItem(.UserName, objDefObject.CardInformationWriteSetting.UserName) Then
                    Validater.ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearch_CardInformationWriteSetting_UserName
                    Return False
                End If
            End With

            Return True

        End Function

    End Class
End Namespace
