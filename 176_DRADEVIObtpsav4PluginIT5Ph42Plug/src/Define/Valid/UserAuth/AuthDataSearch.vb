' Checks a user-authentication "data search" parameter object against its definition-file
' counterpart, field by field, and reports whether it is acceptable. Valid walks the server
' settings in a fixed order and stops at the first failure. On failure it records which field
' failed in the shared ErrorItem_AUTH_SETTING value, and for pattern faults also sets ErrorStatus
' and sometimes ErrorFormatPatternValue, then returns False. Callers should read those error
' values only after a False result, because a True result leaves them unchanged.
Option Strict On
Option Explicit On
Namespace Define.Valid.UserAuth
''' <summary>
''' The only member is Shared, so it is called on the class without an instance. Each failure is
''' passed back through shared error values rather than a return object, so two validations running
''' at once would overwrite each other's error details.
''' </summary>
Public Class AuthDataSearch : Inherits DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Valid.Check.CommonCheck

#Region " メンバ"

    ''' <summary>
    ''' DataObjectV613パラメータ判定
    ''' </summary>
    ''' <param name="objCheckObject">判定対象のパラメータオブジェクト</param>
    ''' <param name="objDefObject">定義ファイルのパラメータオブジェクト</param>
    ''' <returns>true:OK false:NG</returns>
    ''' <remarks></remarks>
    Public Shared Function Valid(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthDataSearch _
                                                               , ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Auth.Parameter.AuthSetting.CAuthDataSearch _
                                 ) As Boolean


        ' Only the checked object is the With target. Every definition-side value is therefore
        ' reached through objDefObject by its full member path, and each check pairs the same path
        ' on both sides.
        With objCheckObject

            ' Enable判定
            If .IsEnable = False Then
                Return True
            End If

            With .ServerSetting

                ' TimeOut判定
                If Not chkDefineItem(.TimeOut, objDefObject.ServerSetting.TimeOut) Then
                    ' Checks run in source order and the first failure wins. For example, if both
                    ' TimeOut and PortNo are bad, only TimeOut is reported. Moving a check changes
                    ' which field a caller sees.
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_TimeOut
                    Return False
                End If

                ' ServerAddress判定
                If Not chkDefineItem(.ServerAddress, objDefObject.ServerSetting.ServerAddress) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_ServerAddress
                    Return False
                End If

                ' ハイフン・アンダースコアチェック
                If Not String.IsNullOrEmpty(.ServerAddress) Then
                    ' This rejects only a hyphen or underscore at either end. For example, "-ldap"
                    ' and "ldap_" fail, while "ldap-01" passes. An empty or null address skips
                    ' this test and relies on the chkDefineItem check above.
                    If .ServerAddress.StartsWith("-") OrElse .ServerAddress.StartsWith("_") OrElse _
                        .ServerAddress.EndsWith("-") OrElse .ServerAddress.EndsWith("_") Then

                        ' This code sets ErrorStatus to FormatPattern itself, so a caller can tell
                        ' a leading or trailing character fault from a plain definition mismatch
                        ' on the same ServerAddress item.
                        ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_ServerAddress
                        Return False
                    End If
                End If

                ' SearchBase判定
                If Not chkDefineItem(.SearchBase, objDefObject.ServerSetting.SearchBase) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_SearchBase
                    Return False
                End If

                ' SearchBase2判定
                If Not chkDefineItem(.SearchBase2, objDefObject.ServerSetting.SearchBase2) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_SearchBase2
                    Return False
                End If

                ' SearchBase3判定
                If Not chkDefineItem(.SearchBase3, objDefObject.ServerSetting.SearchBase3) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_SearchBase3
                    Return False
                End If

                ' SearchAttribute判定
                If Not chkDefineItem(.SearchAttribute, objDefObject.ServerSetting.SearchAttribute) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_SearchAttribute
                    Return False
                End If

                ' GetUserName判定
                If Not chkDefineItem(.GetUserName, objDefObject.ServerSetting.GetUserName) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_GetUserName
                    Return False
                End If

                ' GetUserName が "UserName" の場合   
                If .GetUserName = "UserName" Then

                    ' UserNameAttribute判定
                    If Not chkDefineItem(.UserNameAttribute, objDefObject.ServerSetting.UserNameAttribute) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_UserNameAttribute
                        Return False
                    End If

                    ' UserNameAttribute 存在チェック
                    If String.IsNullOrEmpty(.UserNameAttribute) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_UserNameAttribute
                        Return False
                    End If

                    ' UserNameAttribute 値チェック(１文字目チェック)
                    Dim strFirstChar As String = .UserNameAttribute(0)
                    Try
                        ' Only an ASCII letter is accepted as the first character. The rejected
                        ' character is stored in ErrorFormatPatternValue so the caller can show
                        ' exactly what was wrong.
                        If Not System.Text.RegularExpressions.Regex.IsMatch(strFirstChar, "^[A-Za-z]$") Then
                            ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_UserNameAttribute
                            ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                            ErrorFormatPatternValue = strFirstChar
                            Return False
                        End If
                    Catch ex As Exception
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_UserNameAttribute
                        Return False
                    End Try

                    ' UserNameAttribute 値チェック(最終文字)
                    strFirstChar = .UserNameAttribute(.UserNameAttribute.Length - 1)
                    Try
                        ' The last character may be a letter or a digit. For example, "cn1"
                        ' passes, while "cn_" fails with "_" stored as the pattern value.
                        If Not System.Text.RegularExpressions.Regex.IsMatch(strFirstChar, "^[0-9A-Za-z]$") Then
                            ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_UserNameAttribute
                            ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                            ErrorFormatPatternValue = strFirstChar
                            Return False
                        End If
                    Catch ex As Exception
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_UserNameAttribute
                        Return False
                    End Try
                End If

                ' SslOn判定
                If Not chkDefineItem(.SslOn, objDefObject.ServerSetting.SslOn) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_SslOn
                    Return False
                End If


                ' This block compares the certificate verification sub-settings. The definition
                ' side has to spell out ServerSetting.VerificationStrength explicitly because the
                ' nested With affects only the checked object.
                With .VerificationStrength
                    ' ExpirationDate判定
                    If Not chkDefineItem(.ExpirationDate, objDefObject.ServerSetting.VerificationStrength.ExpirationDate) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_VerificationStrength_ExpirationDate
                        Return False
                    End If

                    ' CN判定
                    If Not chkDefineItem(.CN, objDefObject.ServerSetting.VerificationStrength.CN) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_VerificationStrength_CN
                        Return False
                    End If

                    ' Chain判定
                    If Not chkDefineItem(.Chain, objDefObject.ServerSetting.VerificationStrength.Chain) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_VerificationStrength_Chain
                        Return False
                    End If

                    ' KeyDirections判定
                    If Not chkDefineItem(.KeyDirections, objDefObject.ServerSetting.VerificationStrength.KeyDirections) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_VerificationStrength_KeyDirections
                        Return False
                    End If

                    ' LapseConfirmation判定
                    If Not chkDefineItem(.LapseConfirmation, objDefObject.ServerSetting.VerificationStrength.LapseConfirmation) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_VerificationStrength_LapseConfirmation
                        Return False
                    End If
                End With

                ' PortNo判定
                If Not chkDefineItem(.PortNo, objDefObject.ServerSetting.PortNo) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_PortNo
                    Return False
                End If

                ' SslPortNo判定
                If .IsSslOn Then
                    If Not chkDefineItem(.SslPortNo, objDefObject.ServerSetting.SslPortNo) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_SslPortNo
                        Return False
                    End If
                End If


                ' AuthenticationMethod判定
                If Not chkDefineItem(.AuthenticationMethod, objDefObject.ServerSetting.AuthenticationMethod) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_AuthenticationMethod
                    Return False
                End If

                ' This block compares the LDAP bind account's user, password and domain name with
                ' their definitions, in that order.
                With .LdapUser
                    ' User判定
                    If Not chkDefineItem(.User, objDefObject.ServerSetting.LdapUser.User) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_LdapUser_User
                        Return False
                    End If

                    ' Password判定
                    If Not chkDefineItem(.Password, objDefObject.ServerSetting.LdapUser.Password) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_LdapUser_Password
                        Return False
                    End If

                    ' DomainName判定
                    If Not chkDefineItem(.DomainName, objDefObject.ServerSetting.LdapUser.DomainName) Then
                        ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_LdapUser_DomainName
                        Return False
                    End If
                End With

                ' Referral判定
                If Not chkDefineItem(.Referral, objDefObject.ServerSetting.Referral) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_Referral
                    Return False
                End If

                ' SynchronizedServer判定
                If Not chkDefineItem(.SynchronizedServer, objDefObject.ServerSetting.SynchronizedServer) Then
                    ErrorItem_AUTH_SETTING = Define.Constant.Fixed.AUTH_SETTING.AuthMode_AuthDataSearchServerSetting_SynchronizedServer
                    Return False
                End If

            End With
        End With

        ' This is reached only when every applicable check has passed. The shared error values are
        ' not cleared here.
        Return True
    End Function

#End Region

End Class
End Namespace
