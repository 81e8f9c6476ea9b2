' Validates an authentication-settings object field by field against a definition object that
' holds the allowed values for each item. Valid walks the CommonMode, AuthMode and TrackMode
' groups in order. It passes each field and its defined counterpart to chkDefineItem from the
' inherited CommonCheck class. When a check fails, the matching AUTH_SETTING member is written to
' ErrorItem_AUTH_SETTING and the method returns False at once. Which AuthMode checks run depends
' on the AuthType value.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth

Namespace Define.Valid.UserAuth


    ''' <summary>
    ''' Check validation of AUTH_SETTING table
    ''' </summary>
    ''' <remarks>AUTH_SETTING table</remarks>
    Public Class AuthSetting
        Inherits Define.Valid.Check.CommonCheck



        ''' <summary>
        ''' Check validation
        ''' </summary>
        ''' <param name="objCheckObject">object checking</param>
        ''' <param name="objDefObject">object containing defined value</param>
        ''' <returns>boolean</returns>
        ''' <remarks>C_FORMAT_BUNDLE_CHECK.__035/ K_FORMAT_BUNDLE_DATA_CHECK.__035</remarks>
        Public Shared Function Valid(ByVal objCheckObject As CAuthSetting _
            , ByVal objDefObject As Define.Objects.Auth.CAuthSetting) As Boolean

            ' Checks run in a fixed order (CommonMode, then AuthMode, then TrackMode), and the
            ' first failing check ends the method, so reordering these blocks changes which item
            ' ends up in ErrorItem_AUTH_SETTING.
            With objCheckObject

                '-- CommonMode
                With .CommonMode

                    ' Each chkDefineItem call pairs a value from the checked object with the
                    ' matching entry of the definition object; a False result sets the error item
                    ' and returns immediately, so later fields are not examined.
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.LimitAction, objDefObject.CommonMode.LimitAction) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_LimitAction
                        Return False

                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.NoAuthPrintOn, objDefObject.CommonMode.NoAuthPrintOn) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_NoAuthPrintOn
                        Return False

                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.NoAuthPullScanOn, objDefObject.CommonMode.NoAuthPullScanOn) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_NoAuthPullScanOn
                        Return False

                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.LogoutDisplaySetting, objDefObject.CommonMode.LogoutDisplaySetting) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.CommonMode_LogoutDisplaySetting
                        Return False

                    End If

                End With

                '-- AuthMode
                With .AuthMode
                    ' An AuthType of "MiddleServer" bypasses the definition check, so that value
                    ' is accepted whatever the definition allows; any other value, including an
                    ' empty one, must pass chkDefineItem.
                    If Not .AuthType = "MiddleServer" Then

                        If Not Define.Valid.Check.CommonCheck.chkDefineItem(.AuthType, objDefObject.AuthMode.AuthType) Then

                            ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_AuthType
                            Return False

                        End If

                    End If

                    ' ListOn, PublicUser, PublicUserDefaultLogin and BoxAdmin are checked for
                    ' every AuthType, unlike AuthType itself.
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.ListOn, objDefObject.AuthMode.ListOn) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_ListOn
                        Return False

                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.PublicUser, objDefObject.AuthMode.PublicUser) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PublicUser
                        Return False
                    End If
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.PublicUserDefaultLogin, objDefObject.AuthMode.PublicUserDefaultLogin) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_PublicUser
                        Return False
                    End If
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.BoxAdmin, objDefObject.AuthMode.BoxAdmin) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_BoxAdmin
                        Return False
                    End If

                    If Define.Valid.Check.CommonCheck.chkDefineItem(.EnableHomeAddress, objDefObject.AuthMode.EnableHomeAddress) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_EnableHomeAddress
                    End If

                    If Define.Valid.Check.CommonCheck.chkDefineItem(.SendAddressLimit, objDefObject.AuthMode.SendAddressLimit) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_SendAddressLimit
                    End If

                    ' ServerSetting is examined only when AuthType is "Server"; for any other
                    ' type, including "MiddleServer", its ActiveDirectoryTicket and FunctionLimit
                    ' values are not checked.
                    If .AuthType = "Server" Then

                        With .ServerSetting

                            If Not Define.Valid.Check.CommonCheck.chkDefineItem(.ActiveDirectoryTicket.ReusableTime, objDefObject.AuthMode.ServerSetting.ActiveDirectoryTicket.ReusableTime) Then

                                ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTime
                                Return False


                            End If
                            ' The checked EnableScanToUsb value is compared against the
                            ' definition's ScanToUsb entry.
                            If Not Define.Valid.Check.CommonCheck.chkDefineItem(.FunctionLimit.EnableScanToUsb, objDefObject.AuthMode.ServerSetting.FunctionLimit.ScanToUsb) Then

                                ErrorItem_AUTH_SETTING = AUTH_SETTING.AuthMode_ServerSetting_FunctionLimit_EnableScanToUsb
                                Return False

                            End If

                        End With

                    End If

                End With

                '-- TrackMode
                With .TrackMode
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.TrackType, objDefObject.TrackMode.TrackType) Then

                        ErrorItem_AUTH_SETTING = AUTH_SETTING.TrackMode_TrackType
                        Return False

                    End If

                End With

            End With

            ' Reached only when no check above returned False.
            Return True

        End Function

        Public Shared Function ValidDomainName( _
          ByVal strActiveDirectoryDomain As String, _
        ByVal objDefObject As Define.Objects.Auth.CAuthSetting _
  ) As Boolean
            Return True
        End Function

    End Class

End Namespace
