' Checks a mail-receive settings object against a definition object, field by field, and
' separately checks a single print-permission address. Each check passes a value and its matching
' definition entry to chkDefineItem. On failure it records that field's MAIL_RECEIVE key with
' setErrorItem. The first Valids clears ErrorLists, runs every check without stopping at the first
' failure, and succeeds only if nothing was recorded. The second reads ErrorStatus after its
' single check to choose a message key. Both work through ErrorLists and ErrorStatus, which are
' inherited from CommonCheck rather than held locally.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant
Namespace Define.Valid.DeviceInfoDetail
    Public Class MailReceive
        Inherits CommonCheck
        Public Shared Function Valids(objCheckObject As DataObjectV67.Device.AdminSetting.Network.CMailReceive, objDefObject As CMailReceive) As Boolean
            ' Clearing first makes ErrorLists reflect only this call; otherwise entries left from
            ' an earlier validation would make this one return False.
            ErrorLists.Clear()

            With objCheckObject

                '有効/無効
                If chkDefineItem(.Enable, objDefObject.Enable) = False Then setErrorItem(MAIL_RECEIVE.Enable)
                'サーバーアドレス
                If chkDefineItem(.ServerAddress, objDefObject.ServerAddress) = False Then
                    setErrorItem(MAIL_RECEIVE.ServerAddress)
                ElseIf (Not String.IsNullOrEmpty(objCheckObject.ServerAddress)) Then
                    ' A server address that begins or ends with a hyphen or underscore is
                    ' rejected. ErrorStatus is set to FormatPattern just before the key is
                    ' recorded.
                    If (objCheckObject.ServerAddress.StartsWith("-") Or objCheckObject.ServerAddress.StartsWith("_") Or _
                        objCheckObject.ServerAddress.EndsWith("-") Or objCheckObject.ServerAddress.EndsWith("_")) Then
                        ErrorStatus = ERR_STATUS.FormatPattern
                        setErrorItem(MAIL_RECEIVE.ServerAddress)
                    End If
                End If
                'ポート番号
                If chkDefineItem(.PortNo, objDefObject.PortNo) = False Then setErrorItem(MAIL_RECEIVE.PortNo)
                'ユーザー
                If chkDefineItem(.User, objDefObject.User) = False Then setErrorItem(MAIL_RECEIVE.User)
                'パスワード
                If .IsPasswordEnable = True Then
                    If chkDefineItem(.Password, objDefObject.Password) = False Then setErrorItem(MAIL_RECEIVE.Password)
                End If
                'タイムアウト
                If chkDefineItem(.TimeOut, objDefObject.TimeOut) = False Then setErrorItem(MAIL_RECEIVE.TimeOut)
                'Use APOP
                If chkDefineItem(.Apop, objDefObject.Apop) = False Then setErrorItem(MAIL_RECEIVE.Apop)
                'SSL/TSL
                If chkDefineItem(.UserSslTsl, objDefObject.UserSslTsl) = False Then setErrorItem(MAIL_RECEIVE.UserSslTsl)
                '有効期限
                If chkDefineItem(.VerificationStrength.ExpirationDate, objDefObject.VerificationStrength.ExpirationDate) = False Then setErrorItem(MAIL_RECEIVE.ExpirationDate)
                'CN
                If chkDefineItem(.VerificationStrength.CN, objDefObject.VerificationStrength.CN) = False Then setErrorItem(MAIL_RECEIVE.CN)
                '鍵用途
                If chkDefineItem(.VerificationStrength.KeyDirections, objDefObject.VerificationStrength.KeyDirections) = False Then setErrorItem(MAIL_RECEIVE.KeyDirections)
                'チェーン
                If chkDefineItem(.VerificationStrength.Chain, objDefObject.VerificationStrength.Chain) = False Then setErrorItem(MAIL_RECEIVE.Chain)
                '有効性確認
                If chkDefineItem(.VerificationStrength.LapseConfirmation, objDefObject.VerificationStrength.LapseConfirmation) = False Then setErrorItem(MAIL_RECEIVE.LapseConfirmation)
                'SSL/TSLポート番号
                If chkDefineItem(.SslTslPortNo, objDefObject.SslTslPortNo) = False Then setErrorItem(MAIL_RECEIVE.SslTslPortNo)
                'MDN結果
                If chkDefineItem(.MdnResult, objDefObject.MdnResult) = False Then setErrorItem(MAIL_RECEIVE.MdnResult)

                ' Inside this nested With, .Enable and .PollingInterval refer to AutoReceiveCheck,
                ' not to the outer object's Enable.
                With .AutoReceiveCheck
                    '自動受信チェック：使用設定 
                    If chkDefineItem(.Enable, objDefObject.AutoReceiveCheck.Enable) = False Then setErrorItem(MAIL_RECEIVE.AutoReceiveCheck_Enable)
                    '自動受信チェック：確認間隔
                    If chkDefineItem(.PollingInterval, objDefObject.AutoReceiveCheck.PollingInterval) = False Then setErrorItem(MAIL_RECEIVE.AutoReceiveCheck_PollingInterval)
                End With

                ' 強制ボックス
                If (.MailReceivePrint.CompulsionBox.IsEnable = True) And .MailReceivePrint.CompulsionBox.BoxDesignationNumber.Trim.Length = 0 Then
                    If chkDefineItem(.MailReceivePrint.CompulsionBox.BoxDesignationName, objDefObject.MailReceivePrint.CompulsionBox.BoxDesignationName) = False Then setErrorItem(MAIL_RECEIVE.MailReceivePrint_CompulsionBox)
                End If
                '強制ボックスの制限
                If ((.MailReceivePrint.CompulsionBox.IsEnable = True) And .MailReceivePrint.CompulsionBox.IsSmbEncryption = True) Then
                    If (.MailReceivePrint.CompulsionBox.Password.Equals("") Or .MailReceivePrint.CompulsionBox.Password.Equals(String.Empty)) Then
                        setErrorItem(MAIL_RECEIVE.MailReceivePrint_CompulsionBox)
                    End If
                End If

                '印刷許可アドレスリスト
                If Not .MailReceivePrint.MailReceivePrintLimit.PermissionAddressList Is Nothing Then
                    For i As Integer = 0 To .MailReceivePrint.MailReceivePrintLimit.PermissionAddressList.Count - 1
                        With .MailReceivePrint.MailReceivePrintLimit.PermissionAddressList(i)
                            ' The entries come from MailReceivePrintLimit on the checked object,
                            ' while the rule comes from
                            ' MailReceivePrint.PermissionAddressList.PermissionAddress on the
                            ' definition.
                            If chkDefineItem(.Address, objDefObject.MailReceivePrint.PermissionAddressList.PermissionAddress.Address) = False Then setErrorItem(MAIL_RECEIVE.MailReceivePrint_PermissionAddress)
                        End With
                    Next
                End If
            End With

            If ErrorLists.Count > 0 Then
                Return False
            End If
            Return True
        End Function


        ''' <summary>
        ''' Checks one address with the same rule used for list entries, without clearing or reading
        ''' ErrorLists. It returns False on failure and reports the reason through ErrorMessage.
        ''' </summary>
        Public Shared Function Valids(objCheckObject As DataObjectV67.Device.AdminSetting.Network.Parameter.CPrintLimit, objDefObject As CMailReceive, ByRef ErrorMessage As String) As Boolean
            With objCheckObject
                If chkDefineItem(.Address, objDefObject.MailReceivePrint.PermissionAddressList.PermissionAddress.Address) = False Then
                    ' The message depends on ErrorStatus as it stands after chkDefineItem. Any
                    ' status other than FormatPattern or MaxLength leaves ErrorMessage unchanged,
                    ' but the method still returns False.
                    Select Case ErrorStatus
                        Case ERR_STATUS.FormatPattern
                            ErrorMessage = "ValidateError_Unavailable"
                        Case ERR_STATUS.MaxLength
                            ErrorMessage = "ValidateError_OverLength"
                    End Select
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
