' Checks a received mail (POP) settings object against a definition object, one field at a time,
' using the inherited chkDefineItem and setErrorItem helpers. Each field that fails is passed to
' setErrorItem with its own MAIL_RECEIVE key. The Boolean result depends only on whether the
' shared Validater.ErrorLists holds any entries at the end.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant

Namespace Define.Valid.DeviceInfoDetail

    ''' <summary>
    ''' メール受信(POP)
    ''' </summary>
    Public Class MailReceive
        Inherits Check.CommonCheck
        ''' <summary>
        ''' Clears the shared error list first, runs every field check in order, then reads the
        ''' list's count. Callers can inspect Validater.ErrorLists after a False result.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As Global.DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CMailReceive, ByVal objDefObject As Global.DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.DeviceInfoDetail.CMailReceive) As Boolean

            ' Clearing first stops entries left by an earlier validation from making this call
            ' return False.
            Validater.ErrorLists.Clear()
            With objCheckObject

                If Not chkDefineItem(.Enable, objDefObject.Enable) Then
                    setErrorItem(Fixed.MAIL_RECEIVE.Enable)
                End If

                If Not chkDefineItem(.ServerAddress, objDefObject.ServerAddress) Then
                    setErrorItem(Fixed.MAIL_RECEIVE.ServerAddress)
                End If

                If Not chkDefineItem(.PortNo, objDefObject.PortNo) Then
                    setErrorItem(Fixed.MAIL_RECEIVE.PortNo)
                End If

                If Not chkDefineItem(.User, objDefObject.User) Then
                    setErrorItem(Fixed.MAIL_RECEIVE.User)
                End If

                ' The password is compared only when IsPasswordEnable is true. Otherwise a
                ' password that differs from the definition is not reported.
                If .IsPasswordEnable Then
                    If Not chkDefineItem(.Password, objDefObject.Password) Then
                        setErrorItem(Fixed.MAIL_RECEIVE.Password)
                    End If
                End If

                If Not chkDefineItem(.TimeOut, objDefObject.TimeOut) Then
                    setErrorItem(Fixed.MAIL_RECEIVE.TimeOut)
                End If

                If Not chkDefineItem(.Apop, objDefObject.Apop) Then
                    setErrorItem(Fixed.MAIL_RECEIVE.Apop)
                End If

                If Not chkDefineItem(.UserSslTsl, objDefObject.UserSslTsl) Then
                    setErrorItem(Fixed.MAIL_RECEIVE.UserSslTsl)
                End If

                If Not chkDefineItem(.SslTslPortNo, objDefObject.SslTslPortNo) Then
                    setErrorItem(Fixed.MAIL_RECEIVE.SslTslPortNo)
                End If

                If Not chkDefineItem(.MdnResult, objDefObject.MdnResult) Then
                    setErrorItem(Fixed.MAIL_RECEIVE.MdnResult)
                End If

                ' Inside this nested With, .Enable and .PollingInterval refer to AutoReceiveCheck
                ' members. They do not refer to the outer Enable field checked earlier.
                With .AutoReceiveCheck

                    If Not chkDefineItem(.Enable, objDefObject.AutoReceiveCheck.Enable) Then
                        setErrorItem(Fixed.MAIL_RECEIVE.AutoReceiveCheck_Enable)
                    End If

                    If Not chkDefineItem(.PollingInterval, objDefObject.AutoReceiveCheck.PollingInterval) Then
                        setErrorItem(Fixed.MAIL_RECEIVE.AutoReceiveCheck_PollingInterval)
                    End If

                End With
            End With

            ' No check returns early, so every failing field is recorded before this single count
            ' decides the result.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function
    End Class

End Namespace
