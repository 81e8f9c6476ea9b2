' Validates WebDAV client settings against their definition objects: proxy, timeout, certificate
' charset and certificate verification strength. No enable flag gates these checks, so every item
' is validated even when the client is disabled. Failures are recorded in Validater.ErrorLists,
' which is cleared first so the Boolean result reflects only this call.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects

Namespace Define.Valid.DeviceInfoDetail


Public Class WebDav
    Inherits Check.CommonCheck

    Public Shared Function Valids( _
                            ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Network.CWebDavSetting _
                            , ByVal objDefObject As Objects.DeviceInfoDetail.CWebDavSetting _
                            ) As Boolean

        Validater.ErrorLists.Clear()


        With objCheckObject

            '//WebDAVクライアント設定
            If Not chkDefineItem(.Enable, objDefObject.Enable) Then setErrorItem(WEBDAV.Enable)
            '代理サーバーを使用する
            If Not chkDefineItem(.Proxy.ServerAddress, objDefObject.Proxy.ServerAddress) Then setErrorItem(WEBDAV.Proxy_ServerAddress)
            ' The proxy address also gets a hostname format check with no extra options, so if
            ' both checks fail, WEBDAV.Proxy_ServerAddress is passed to setErrorItem twice.
            If Not checkHostName(.Proxy.ServerAddress, Check.CommonCheck.EnumCheckOption.None) Then
                ' ErrorStatus is set to FormatPattern just before the item is recorded, whereas
                ' the definition checks in this method set no status themselves.
                Validater.ErrorStatus = ERR_STATUS.FormatPattern
                setErrorItem(WEBDAV.Proxy_ServerAddress)
            End If
            If Not chkDefineItem(.Proxy.PortNo, objDefObject.Proxy.PortNo) Then setErrorItem(WEBDAV.Proxy_PortNo)
            If Not chkDefineItem(.Proxy.UserName, objDefObject.Proxy.UserName) Then setErrorItem(WEBDAV.Proxy_UserName)
            If Not chkDefineItem(.Proxy.Password, objDefObject.Proxy.Password) Then setErrorItem(WEBDAV.Proxy_Password)
            If Not chkDefineItem(.TimeOut, objDefObject.TimeOut) Then setErrorItem(WEBDAV.TimeOut)
            If Not chkDefineItem(.CertificationCharSet, objDefObject.CertificationCharSet) Then setErrorItem(WEBDAV.CertificationCharSet)

            '//強度設定 -> 有効期限
            If Not chkDefineItem(.VerificationStrength.ExpirationDate, objDefObject.VerificationStrength.ExpirationDate) Then setErrorItem(WEBDAV.ExpirationDate)
            ' Each verification-strength item is checked on its own, so one failure does not stop
            ' the remaining items from being checked and recorded.
            If Not chkDefineItem(.VerificationStrength.CN, objDefObject.VerificationStrength.CN) Then setErrorItem(WEBDAV.CN)
            If Not chkDefineItem(.VerificationStrength.KeyDirections, objDefObject.VerificationStrength.KeyDirections) Then setErrorItem(WEBDAV.KeyDirections)
            If Not chkDefineItem(.VerificationStrength.Chain, objDefObject.VerificationStrength.Chain) Then setErrorItem(WEBDAV.Chain)
            If Not chkDefineItem(.VerificationStrength.LapseConfirmation, objDefObject.VerificationStrength.LapseConfirmation) Then setErrorItem(WEBDAV.LapseConfirmation)

        End With

        ' For example, a single bad TimeOut is enough to make the whole call return False.
        If Validater.ErrorLists.Count > 0 Then Return False
        Return True

    End Function
End Class

End Namespace
