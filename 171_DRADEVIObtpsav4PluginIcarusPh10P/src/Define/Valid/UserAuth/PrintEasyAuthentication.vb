' Checks a print-easy authentication setting against a per-model definition object, one item at a
' time, and reports the first item that does not conform. The single Shared Valid function walks
' the primary ServerSetting first and then the AlternativeServerSetting.Detail block, in a fixed
' order. It hands each setting value and its matching definition entry to chkDefineItem, which
' comes from CommonCheck. On the first False it records the failed item in
' Validater.ErrorItem_AUTH_SETTING and returns at once, so later items are never examined; server
' addresses get an extra format test that also sets Validater.ErrorStatus.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.Check

Namespace Define.Valid.UserAuth
    ''' <summary>
    ''' Holds no state of its own. Results go out through the Boolean return value and the Validater
    ''' members, which this Shared method reaches without any instance of the class.
    ''' </summary>
    Public Class PrintEasyAuthentication
        Inherits CommonCheck

#Region "機能概要"
        ''' <summary>
        ''' 機能概要：PrintEasyAuthentication。
        ''' </summary> 
        ''' <param name="objCheckObject">設定値</param>
        ''' <param name="objDefObject">機種値</param>    
        ''' <returns> 判定しました結果</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function Valid(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CPrintEasyAuthentication, _
                                               ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Auth.Parameter.AuthSetting.CPrintEasyAuthentication _
                                               ) As Boolean
            ' Both arguments and each nested object read below must be non-null: ServerSetting,
            ' VerificationStrength, LdapUser, AlternativeServerSetting.Detail and its
            ' ServerSetting. A missing one raises a NullReferenceException before any result is
            ' returned.
            With objCheckObject
                ' The primary server checks run first, and each failure returns immediately. A
                ' setting with faults in both the primary and the alternative server therefore
                ' reports only the primary one, and reordering these blocks changes which error
                ' item the caller sees.
                With .ServerSetting
                    ' Each check pairs a value from the setting with the same-named entry of the
                    ' definition object. This method adds no range logic of its own for these
                    ' items and follows chkDefineItem's verdict. On these failures it assigns only
                    ' ErrorItem_AUTH_SETTING and does not touch ErrorStatus.
                    If chkDefineItem(.TimeOut, objDefObject.ServerSetting.TimeOut) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_TimeOut
                        Return False
                    End If
                    If chkDefineItem(.ServerAddress, objDefObject.ServerSetting.ServerAddress) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_ServerAddress
                        Return False
                    End If
                    ' The format test runs only after chkDefineItem has accepted the address, and
                    ' only when the address is neither Nothing nor empty. An empty address
                    ' therefore passes this method whenever chkDefineItem allowed it.
                    If String.IsNullOrEmpty(.ServerAddress) = False Then
                        ' The Then branch is empty, so an address that hits none of the four
                        ' conditions falls through, and any hit goes to Else. For example, an
                        ' address ending in an underscore makes the last Not false and the AndAlso
                        ' chain false, so the Else path fails the item. A hyphen or underscore in
                        ' the middle is not inspected at all.
                        If Not .ServerAddress.StartsWith("-") AndAlso _
                            Not .ServerAddress.StartsWith("_") AndAlso _
                            Not .ServerAddress.EndsWith("-") AndAlso _
                            Not .ServerAddress.EndsWith("_") Then
                        Else
                            ' This is the only failure in the primary block that sets ErrorStatus
                            ' here. FormatPattern lets a caller pick out a badly shaped address by
                            ' ErrorStatus as well as by the error item.
                            Validater.ErrorStatus = ERR_STATUS.FormatPattern
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_ServerAddress
                            Return False
                        End If
                    End If
                    ' The three search bases are checked in order, SearchBase, SearchBase2, then
                    ' SearchBase3, each against its own definition entry. A fault in the second is
                    ' reported only when the first passed.
                    If chkDefineItem(.SearchBase, objDefObject.ServerSetting.SearchBase) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_SearchBase
                        Return False
                    End If
                    If chkDefineItem(.SearchBase2, objDefObject.ServerSetting.SearchBase2) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_SearchBase2
                        Return False
                    End If
                    If chkDefineItem(.SearchBase3, objDefObject.ServerSetting.SearchBase3) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_SearchBase3
                        Return False
                    End If
                    If chkDefineItem(.SearchAttribute, objDefObject.ServerSetting.SearchAttribute) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_SearchAttribute
                        Return False
                    End If
                    ' SslOn is validated here as a setting value, while the later SslPortNo gate
                    ' reads IsSslOn. These are separate members, and this method does not relate
                    ' them.
                    If chkDefineItem(.SslOn, objDefObject.ServerSetting.SslOn) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_SslOn
                        Return False
                    End If
                    ' The certificate verification items are checked inside the primary server
                    ' block, between SslOn and PortNo. Their error items carry the
                    ' VerificationStrength suffix, so a caller can map a failure back to the
                    ' nested object.
                    With .VerificationStrength
                        If chkDefineItem(.ExpirationDate, objDefObject.ServerSetting.VerificationStrength.ExpirationDate) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_VerificationStrength_ExpirationDate
                            Return False
                        End If
                        If chkDefineItem(.CN, objDefObject.ServerSetting.VerificationStrength.CN) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_VerificationStrength_CN
                            Return False
                        End If
                        If chkDefineItem(.Chain, objDefObject.ServerSetting.VerificationStrength.Chain) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_VerificationStrength_Chain
                            Return False
                        End If
                        If chkDefineItem(.KeyDirections, objDefObject.ServerSetting.VerificationStrength.KeyDirections) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_VerificationStrength_KeyDirections
                            Return False
                        End If
                        If chkDefineItem(.LapseConfirmation, objDefObject.ServerSetting.VerificationStrength.LapseConfirmation) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_VerificationStrength_LapseConfirmation
                            Return False
                        End If
                    End With
                    ' PortNo is checked whether or not SSL is in use.
                    If chkDefineItem(.PortNo, objDefObject.ServerSetting.PortNo) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_PortNo
                        Return False
                    End If
                    ' SslPortNo is checked only when IsSslOn is True. With SSL off, any SslPortNo
                    ' value passes, even one the definition would reject, and no error item is
                    ' recorded for it.
                    If .IsSslOn Then
                        If chkDefineItem(.SslPortNo, objDefObject.ServerSetting.SslPortNo) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_SslPortNo
                            Return False
                        End If
                    End If
                    If chkDefineItem(.AuthenticationMethod, objDefObject.ServerSetting.AuthenticationMethod) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_AuthenticationMethod
                        Return False
                    End If
                    ' User, Password and DomainName are checked in that order. Because each
                    ' failure returns at once, a setting with both a bad user and a bad password
                    ' reports only the user.
                    With .LdapUser
                        If chkDefineItem(.User, objDefObject.ServerSetting.LdapUser.User) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_LdapUser_User
                            Return False
                        End If
                        If chkDefineItem(.Password, objDefObject.ServerSetting.LdapUser.Password) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_LdapUser_Password
                            Return False
                        End If
                        If chkDefineItem(.DomainName, objDefObject.ServerSetting.LdapUser.DomainName) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_LdapUser_DomainName
                            Return False
                        End If
                    End With
                    ' Referral and SynchronizedServer close the primary block. Once
                    ' SynchronizedServer passes, control moves on to the alternative server.
                    If chkDefineItem(.Referral, objDefObject.ServerSetting.Referral) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_Referral
                        Return False
                    End If
                    If chkDefineItem(.SynchronizedServer, objDefObject.ServerSetting.SynchronizedServer) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthenticationServerSetting_SynchronizedServer
                        Return False
                    End If
                End With
                ' The alternative server's own timing items, IntervalTime and ServerReconnect, are
                ' checked before its server settings. Every error item in this block uses the
                ' AlternateServerSetting constants, so a caller can tell a fault here from the
                ' same fault in the primary server.
                With .AlternativeServerSetting.Detail
                    If chkDefineItem(.IntervalTime, objDefObject.AlternativeServerSetting.Detail.IntervalTime) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_IntervalTime
                        Return False
                    End If
                    If chkDefineItem(.ServerReconnect, objDefObject.AlternativeServerSetting.Detail.ServerReconnect) = False Then
                        Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_ServerReconnect
                        Return False
                    End If
                    ' The nested ServerSetting repeats the primary sequence item for item and in
                    ' the same order. It reads its definitions from
                    ' objDefObject.AlternativeServerSetting.Detail.ServerSetting, and an edit to
                    ' one sequence does not carry over to the other.
                    With .ServerSetting
                        If chkDefineItem(.TimeOut, objDefObject.AlternativeServerSetting.Detail.ServerSetting.TimeOut) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_TimeOut
                            Return False
                        End If
                        If chkDefineItem(.ServerAddress, objDefObject.AlternativeServerSetting.Detail.ServerSetting.ServerAddress) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_ServerAddress
                            Return False
                        End If
                        ' The same format rule as for the primary address applies here. A null or
                        ' empty address skips the test, and a leading or trailing hyphen or
                        ' underscore fails it.
                        If String.IsNullOrEmpty(.ServerAddress) = False Then
                            If Not .ServerAddress.StartsWith("-") AndAlso _
                                 Not .ServerAddress.StartsWith("_") AndAlso _
                                 Not .ServerAddress.EndsWith("-") AndAlso _
                                 Not .ServerAddress.EndsWith("_") Then
                            Else
                                ' Sets ErrorStatus to FormatPattern just as the primary address
                                ' check does, paired with the alternative-server item.
                                Validater.ErrorStatus = ERR_STATUS.FormatPattern
                                Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_ServerAddress
                                Return False
                            End If
                        End If
                        If chkDefineItem(.SearchBase, objDefObject.AlternativeServerSetting.Detail.ServerSetting.SearchBase) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_SearchBase
                            Return False
                        End If
                        If chkDefineItem(.SearchBase2, objDefObject.AlternativeServerSetting.Detail.ServerSetting.SearchBase2) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_SearchBase2
                            Return False
                        End If
                        If chkDefineItem(.SearchBase3, objDefObject.AlternativeServerSetting.Detail.ServerSetting.SearchBase3) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_SearchBase3
                            Return False
                        End If
                        If chkDefineItem(.SearchAttribute, objDefObject.AlternativeServerSetting.Detail.ServerSetting.SearchAttribute) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_SearchAttribute
                            Return False
                        End If
                        If chkDefineItem(.SslOn, objDefObject.AlternativeServerSetting.Detail.ServerSetting.SslOn) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_SslOn
                            Return False
                        End If
                        With .VerificationStrength
                            If chkDefineItem(.ExpirationDate, objDefObject.AlternativeServerSetting.Detail.ServerSetting.VerificationStrength.ExpirationDate) = False Then
                                Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_VerificationStrength_ExpirationDate
                                Return False
                            End If
                            If chkDefineItem(.CN, objDefObject.AlternativeServerSetting.Detail.ServerSetting.VerificationStrength.CN) = False Then
                                Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_VerificationStrength_CN
                                Return False
                            End If
                            If chkDefineItem(.Chain, objDefObject.AlternativeServerSetting.Detail.ServerSetting.VerificationStrength.Chain) = False Then
                                Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_VerificationStrength_Chain
                                Return False
                            End If
                            If chkDefineItem(.KeyDirections, objDefObject.AlternativeServerSetting.Detail.ServerSetting.VerificationStrength.KeyDirections) = False Then
                                Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_VerificationStrength_KeyDirections
                                Return False
                            End If
                            If chkDefineItem(.LapseConfirmation, objDefObject.AlternativeServerSetting.Detail.ServerSetting.VerificationStrength.LapseConfirmation) = False Then
                                Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_VerificationStrength_LapseConfirmation
                                Return False
                            End If
                        End With
                        If chkDefineItem(.PortNo, objDefObject.AlternativeServerSetting.Detail.ServerSetting.PortNo) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_PortNo
                            Return False
                        End If
                        ' As for the primary server, SslPortNo here is checked only when this
                        ' server's IsSslOn is True.
                        If .IsSslOn Then
                            If chkDefineItem(.SslPortNo, objDefObject.AlternativeServerSetting.Detail.ServerSetting.SslPortNo) = False Then
                                Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_SslPortNo
                                Return False
                            End If
                        End If
                        If chkDefineItem(.AuthenticationMethod, objDefObject.AlternativeServerSetting.Detail.ServerSetting.AuthenticationMethod) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_AuthenticationMethod
                            Return False
                        End If
                        With .LdapUser
                            If chkDefineItem(.User, objDefObject.AlternativeServerSetting.Detail.ServerSetting.LdapUser.User) = False Then
                                Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_LdapUser_User
                                Return False
                            End If
                            If chkDefineItem(.Password, objDefObject.AlternativeServerSetting.Detail.ServerSetting.LdapUser.Password) = False Then
                                Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_LdapUser_Password
                                Return False
                            End If
                            If chkDefineItem(.DomainName, objDefObject.AlternativeServerSetting.Detail.ServerSetting.LdapUser.DomainName) = False Then
                                Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_LdapUser_DomainName
                                Return False
                            End If
                        End With
                        If chkDefineItem(.Referral, objDefObject.AlternativeServerSetting.Detail.ServerSetting.Referral) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_Referral
                            Return False
                        End If
                        ' This is the last check of the whole method, and passing it leads
                        ' straight to the True return.
                        If chkDefineItem(.SynchronizedServer, objDefObject.AlternativeServerSetting.Detail.ServerSetting.SynchronizedServer) = False Then
                            Validater.ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PrintEasyAuthentication_AlternateServerSetting_SynchronizedServer
                            Return False
                        End If
                    End With
                End With
            End With

            ' Reached only when every check above passed. ErrorItem_AUTH_SETTING and ErrorStatus
            ' are not cleared on this path, so any value left by an earlier call stays in place;
            ' callers should act on the return value before reading them.
            Return True
        End Function
#End Region

    End Class
End Namespace
