' Validates WebDAV server settings against their definition objects and checks that the re-entered
' counter password matches the new one. Every check except Enable runs only when the server is
' enabled. Each failure is added to the cleared Validater.ErrorLists, and the result is True only
' if that list stays empty.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects

Namespace Define.Valid.DeviceInfoDetail

Public Class WebDavServer
    Inherits  Check.CommonCheck

    Public Shared Function Valids( _
                    ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Network.Parameter.CWebDavServerSetting _
                    , ByVal objDefObject As Objects.DeviceInfoDetail.CWebDavServerSetting _
                    ) As Boolean

        Validater.ErrorLists.Clear()


        With objCheckObject
            'WebDAVサーバー設定
            If Not chkDefineItem(.Enable, objDefObject.Enable) Then setErrorItem(WEBDAVSERVER.Enable)
            If .IsEnable Then
                If Not chkDefineItem(.Ssl, objDefObject.Ssl) Then setErrorItem(WEBDAVSERVER.SSL)
                If Not chkDefineItem(.CounterPassword, objDefObject.CounterPassword) Then setErrorItem(WEBDAVSERVER.CounterPassword)
                ' The current password is validated only when IsInitialPasswordCheck is False, and
                ' both it and the re-entry are checked against the CounterPassword definition.
                If Not .IsInitialPasswordCheck AndAlso _
                    Not chkDefineItem(.CurrentCounterPassword, objDefObject.CounterPassword) Then setErrorItem(WEBDAVSERVER.CurrentCounterPassword)
                If Not chkDefineItem(.ReinputPass, objDefObject.CounterPassword) Then setErrorItem(WEBDAVSERVER.CounterPasswordRe)

                '確認用パスワードチェック
                If Not .CounterPassword.Equals(.ReinputPass) Then
                    ' If CounterPassword is "abc" and ReinputPass is "abd", Equals fails,
                    ' ErrorStatus becomes CheckPassword and the error is recorded against
                    ' CounterPassword rather than the re-entry field.
                    Validater.ErrorStatus = ERR_STATUS.CheckPassword
                    setErrorItem(WEBDAVSERVER.CounterPassword)
                End If
            End If
        End With

        If Validater.ErrorLists.Count > 0 Then Return False
        Return True

    End Function

End Class

End Namespace
