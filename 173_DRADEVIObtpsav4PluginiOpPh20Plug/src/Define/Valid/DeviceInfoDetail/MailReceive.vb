' Checks one device's mail-receive settings against the definition settings, field by field, and
' reports whether every checked field passed. Each field pair goes to chkDefineItem, and
' setErrorItem is called with that field's MAIL_RECEIVE constant when the check fails.
' Validater.ErrorLists is cleared first and read at the end, so the result reflects only this
' call. Any earlier list contents are discarded, and a caller must read the list before validating
' again. The password pair is checked only when password use is enabled, and the
' auto-receive-check sub-settings are checked last.
Namespace Define.Valid.DeviceInfoDetail
    Public Class MailReceive
        Inherits Valid.Check.CommonCheck

#Region " Validチェック [Function]"
        ''' <summary>
        ''' Validチェック [Function]
        ''' </summary>
        ''' <param name="objCheckObject">オブジェクト(機器設定制限マスタ)</param>
        ''' <param name="objDefObject">オブジェクト(定義情報)</param>
        ''' <returns>True: 正常 False:異常</returns>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV34.Device.AdminSetting.Network.CMailReceive, _
                                      ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceive) As Boolean

            '*---------------------------------------------------------------------------
            ' ｴﾗｰ内容のクリア
            '*---------------------------------------------------------------------------
            Validater.ErrorLists.Clear()


            '*---------------------------------------------------------------------------
            ' チェックオブジェクトのﾛｰｶﾙ変数化
            '*---------------------------------------------------------------------------
            With objCheckObject

                ' メール受信：メール受信
                If Not chkDefineItem(.Enable, objDefObject.Enable) Then
                    ' A failed check does not stop validation, so every mismatching field gets its
                    ' own entry. For example, if Enable and PortNo both fail, two items are set
                    ' and the function returns False.
                    setErrorItem(Constant.Fixed.MAIL_RECEIVE.Enable)
                End If

                ' メール受信：サーバーアドレス(MAIN_SERVER_ADDRESS)
                If Not chkDefineItem(.ServerAddress, objDefObject.ServerAddress) Then
                    setErrorItem(Constant.Fixed.MAIL_RECEIVE.ServerAddress)
                End If

                ' メール受信：ポート番号
                If Not chkDefineItem(.PortNo, objDefObject.PortNo) Then
                    setErrorItem(Constant.Fixed.MAIL_RECEIVE.PortNo)
                End If

                ' メール受信：ユーザー名
                If Not chkDefineItem(.User, objDefObject.User) Then
                    setErrorItem(Constant.Fixed.MAIL_RECEIVE.User)
                End If

                ' メール受信：パスワード
                If .IsPasswordEnable Then

                    ' When IsPasswordEnable is False, the password pair is never compared, so a
                    ' differing password cannot cause a failure.
                    If Not chkDefineItem(.Password, objDefObject.Password) Then
                        ' Password errors can only appear here, inside the IsPasswordEnable
                        ' branch.
                        setErrorItem(Constant.Fixed.MAIL_RECEIVE.Password)
                    End If

                End If

                ' メール受信：タイムアウト(秒)
                If Not chkDefineItem(.TimeOut, objDefObject.TimeOut) Then
                    setErrorItem(Constant.Fixed.MAIL_RECEIVE.TimeOut)
                End If

                ' メール受信：APOP認証
                If Not chkDefineItem(.Apop, objDefObject.Apop) Then
                    setErrorItem(Constant.Fixed.MAIL_RECEIVE.Apop)
                End If

                ' メール受信：SSL/TSL設定
                If Not chkDefineItem(.UserSslTsl, objDefObject.UserSslTsl) Then
                    setErrorItem(Constant.Fixed.MAIL_RECEIVE.UserSslTsl)
                End If

                ' メール受信：SSL/TSL用ポート番号
                If Not chkDefineItem(.SslTslPortNo, objDefObject.SslTslPortNo) Then
                    setErrorItem(Constant.Fixed.MAIL_RECEIVE.SslTslPortNo)
                End If

                ' メール受信：MDN要求に対する応答結果出力
                If Not chkDefineItem(.MdnResult, objDefObject.MdnResult) Then
                    setErrorItem(Constant.Fixed.MAIL_RECEIVE.MdnResult)
                End If

                '*---------------------------------------------------------------------------
                ' ★小分類マスタのデータのﾛｰｶﾙ変数化
                '*---------------------------------------------------------------------------
                With .AutoReceiveCheck

                    ' メール受信：自動受信チェック
                    If Not chkDefineItem(.Enable, objDefObject.AutoReceiveCheck.Enable) Then
                        ' Inside this block the leading-dot names refer to the check object's
                        ' AutoReceiveCheck. The definition object's AutoReceiveCheck is reached
                        ' explicitly, so both objects must carry this sub-object.
                        setErrorItem(Constant.Fixed.MAIL_RECEIVE.AutoReceiveCheck_Enable)
                    End If

                    ' メール受信：自動受信チェックの間隔
                    If Not chkDefineItem(.PollingInterval, objDefObject.AutoReceiveCheck.PollingInterval) Then
                        ' The nested fields use their own AutoReceiveCheck_ constants. This keeps
                        ' them distinct from the top-level Enable item even though both checks
                        ' compare a field named Enable.
                        setErrorItem(Constant.Fixed.MAIL_RECEIVE.AutoReceiveCheck_PollingInterval)
                    End If

                End With

            End With

            '*---------------------------------------------------------------------------
            ' ★全てのValidチェックを終えた後の結果ﾁｪｯｸ
            '*---------------------------------------------------------------------------
            If Validater.ErrorLists.Count > 0 Then

                ' エラーがある場合
                Return False

            End If

            ' エラーが無い場合
            Return True

        End Function
#End Region

    End Class
End Namespace
