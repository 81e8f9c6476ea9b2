' Pushes each network-protocol section of the target device's admin settings to the device through
' the SDK, with one Protected function per section. Each function reads its section from
' m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, copies it into a fresh
' cSetNetworkSettingIPData through a CAdminConverter routine, selects the section with
' SetNetworkInfFlag, logs the request, calls m_sdk.Set_Network_Setting, logs the reply and judges
' the outcome by the state code. A state of 1 returns True; any other value is stored in
' LastSdkError and returns False. The LDAP writer differs: it sends one call per configured server
' and stops at the first failure.
Option Strict On
Imports DRADEVIO.OpenApiSDKv3
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter
Namespace ComSequence
    Partial Public Class CSdkSequence

        '実施:2013.08.22-----------------------------------------------------------------------
        Protected Function WriteNetworkIpp() As Boolean
            ' op carries the request and ret receives the device's reply. Both are created anew on
            ' each call, so nothing from an earlier write is carried into this one.
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            ' state starts at 0 as an Integer. Only a value of 1 after Set_Network_Setting counts
            ' as success, so a call that leaves it at 0 ends with LastSdkError = 0 and a False
            ' result.
            Dim state As Integer
            ' The flag tells Set_Network_Setting which member of SetNetworkInf to apply. It has to
            ' name the same member the converter fills on the next line; otherwise the converted
            ' data is not the section that gets written.
            op.SetNetworkInfFlag = eNetworkInfFlag.Ipp
            CAdminConverter.UpdateFromNetworkIppToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp, op.SetNetworkInf.Ipp)
            ' Six writers set SetPassword: IPP, mail send, mail receive, LDAP, NetWare and SMTP
            ' mail receive. The rest leave op's default value. The flag is copied from the model
            ' after conversion and is independent of what the converter wrote.
            op.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp.IppAuthentication.IsPasswordEnable
            ' The request is logged before the call, so the exact payload is recorded even if the
            ' SDK call throws. The _In and _Out tags pair each request with its reply in the XML
            ' log.
            Me.myLogger.XmlLog("WriteNetworkIpp_In", Me.XmlSerializeToString(op.SetNetworkInf.Ipp))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            ' The reply section is logged whether or not the write succeeded, so a failed write
            ' still leaves the device's answer in the log for diagnosis.
            Me.myLogger.XmlLog("WriteNetworkIpp_Out", Me.XmlSerializeToString(ret.NetworkParaInf.Ipp))
            ' The outcome depends only on state. Success adds one log entry and returns True
            ' without touching LastSdkError.
            If state = 1 Then
                log("WriteNetworkIpp", True)
            Else
                ' LastSdkError is written only on failure. A later successful write leaves the old
                ' code in place, so a caller should read it right after a False return and not
                ' after a sequence of writes.
                Me.LastSdkError = state
                log("WriteNetworkIpp", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkFtpd() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.Ftpd
            ' The FTP server section follows the IPP pattern without SetPassword. Its converter
            ' copies into op.SetNetworkInf.Ftpd, matching the Ftpd flag set above.
            CAdminConverter.UpdateFromNetworkFtpdToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ftpd, op.SetNetworkInf.Ftpd)
            Me.myLogger.XmlLog("WriteNetworkFtpd_In", Me.XmlSerializeToString(op.SetNetworkInf.Ftpd))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkFtpd_Out", Me.XmlSerializeToString(ret.NetworkParaInf.Ftpd))
            If state = 1 Then
                log("WriteNetworkFtpd", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkFtpd", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkFtpClient() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.FtpClient
            ' The FTP client section is kept apart from Ftpd. Each write sends exactly one
            ' section, so the two never travel in the same request.
            CAdminConverter.UpdateFromNetworkFtpClientToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient, op.SetNetworkInf.FtpClient)
            Me.myLogger.XmlLog("WriteNetworkFtpClient_In", Me.XmlSerializeToString(op.SetNetworkInf.FtpClient))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkFtpClient_Out", Me.XmlSerializeToString(ret.NetworkParaInf.FtpClient))
            If state = 1 Then
                log("WriteNetworkFtpClient", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkFtpClient", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkHttp() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.Http
            ' The HTTP section follows the same single-call path. A state other than 1 is recorded
            ' and ends the method with False.
            CAdminConverter.UpdateFromNetworkHttpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http, op.SetNetworkInf.Http)
            Me.myLogger.XmlLog("WriteNetworkHttp_In", Me.XmlSerializeToString(op.SetNetworkInf.Http))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkHttp_Out", Me.XmlSerializeToString(ret.NetworkParaInf.Http))
            If state = 1 Then
                log("WriteNetworkHttp", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkHttp", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkMailSend() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.MailSend
            CAdminConverter.UpdateFromNetworkMailSendToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend, op.SetNetworkInf.MailSend)
            ' For mail send, the password flag comes from the nested
            ' Authentication.SmtpAuthSetting path. If any object in that chain is Nothing, this
            ' line throws before the request is logged or sent.
            op.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend.Authentication.SmtpAuthSetting.IsPasswordEnable
            Me.myLogger.XmlLog("WriteNetworkMailSend_In", Me.XmlSerializeToString(op.SetNetworkInf.MailSend))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkMailSend_Out", Me.XmlSerializeToString(ret.NetworkParaInf.MailSend))
            If state = 1 Then
                log("WriteNetworkMailSend", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkMailSend", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkMailReceive() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.MailReceive
            CAdminConverter.UpdateFromNetworkMailReceiveToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive, op.SetNetworkInf.MailReceive)
            ' Mail receive reads IsPasswordEnable directly from its own section, unlike mail send,
            ' which reaches it through an authentication sub-object.
            op.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.IsPasswordEnable
            Me.myLogger.XmlLog("WriteNetworkMailReceive_In", Me.XmlSerializeToString(op.SetNetworkInf.MailReceive))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkMailReceive_Out", Me.XmlSerializeToString(ret.NetworkParaInf.MailReceive))
            If state = 1 Then
                log("WriteNetworkMailReceive", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkMailReceive", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkSlp() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.Slp
            ' The SLP section has no password handling. It takes the plain convert, log, call,
            ' check path.
            CAdminConverter.UpdateFromNetworkSlpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Slp, op.SetNetworkInf.Slp)
            Me.myLogger.XmlLog("WriteNetworkSlp_In", Me.XmlSerializeToString(op.SetNetworkInf.Slp))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkSlp_Out", Me.XmlSerializeToString(ret.NetworkParaInf.Slp))
            If state = 1 Then
                log("WriteNetworkSlp", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkSlp", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkLdap() As Boolean
            Dim ret1 As Integer
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.Ldap
            ' stateRet starts True. An empty ServerList therefore runs zero iterations, makes no
            ' SDK call and returns True without logging anything.
            Dim stateRet As Boolean
            Dim index As Integer
            stateRet = True
            ' One Set_Network_Setting call is made per server. The index tells the converter which
            ' server entry to copy into op.SetNetworkInf.Ldap, while op and ret are created once
            ' and reused for every pass.
            For index = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList.Count - 1
                CAdminConverter.UpdateFromNetworkLdapToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap, op.SetNetworkInf.Ldap, index)
                ' Only the first authentication user of each server decides SetPassword. A server
                ' whose AuthenticationUserList is empty makes this index throw, and later servers
                ' are never sent.
                op.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(index).AuthenticationUserList(0).IsPasswordEnable
                ' The request is logged once per server. N servers produce N _In/_Out pairs, which
                ' tells the entries apart in the log.
                Me.myLogger.XmlLog("WriteNetworkLdap_In", Me.XmlSerializeToString(op.SetNetworkInf.Ldap))
                ret1 = m_sdk.Set_Network_Setting(op, ret, state)
                Me.myLogger.XmlLog("WriteNetworkLdap_Out", Me.XmlSerializeToString(ret.NetworkParaInf.Ldap))
                ' The loop stops at the first failure. With three servers where the second fails,
                ' calls are made for index 0 and 1 only, LastSdkError holds the second call's
                ' state, index 2 is never sent and False is returned, while server 0 stays
                ' written.
                If state <> 1 Then
                    Me.LastSdkError = state
                    stateRet = False
                    log("WriteNetworkLdap", False)
                    Exit For
                Else
                    ' Success is logged once per server, so a fully successful run with N servers
                    ' leaves N success entries and returns True.
                    log("WriteNetworkLdap", True)
                End If
            Next
            Return stateRet
        End Function
        Protected Function WriteNetworkOpenApi() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.OpenApi
            ' The model property is OpenApiSetting while the SDK member is OpenApi. The converter
            ' bridges the two names, and the flag must stay OpenApi.
            CAdminConverter.UpdateFromNetworkOpenApiToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.OpenApiSetting, op.SetNetworkInf.OpenApi)
            Me.myLogger.XmlLog("WriteNetworkOpenApi_In", Me.XmlSerializeToString(op.SetNetworkInf.OpenApi))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkOpenApi_Out", Me.XmlSerializeToString(ret.NetworkParaInf.OpenApi))
            If state = 1 Then
                log("WriteNetworkOpenApi", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkOpenApi", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkFiltering() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.Filtering
            ' IP filtering is read from the model's IPFiltering section and written to the SDK's
            ' Filtering member under the Filtering flag.
            CAdminConverter.UpdateFromNetworkFilteringToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering, op.SetNetworkInf.Filtering)
            Me.myLogger.XmlLog("WriteNetworkFiltering_In", Me.XmlSerializeToString(op.SetNetworkInf.Filtering))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkFiltering_Out", Me.XmlSerializeToString(ret.NetworkParaInf.Filtering))
            If state = 1 Then
                log("WriteNetworkFiltering", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkFiltering", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkNtp() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.Ntp
            ' The NTP section is sent in a single call with no password flag. Failure is reported
            ' only through state and LastSdkError.
            CAdminConverter.UpdateFromNetworkNtpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp, op.SetNetworkInf.Ntp)
            Me.myLogger.XmlLog("WriteNetworkNtp_In", Me.XmlSerializeToString(op.SetNetworkInf.Ntp))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkNtp_Out", Me.XmlSerializeToString(ret.NetworkParaInf.Ntp))
            If state = 1 Then
                log("WriteNetworkNtp", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkNtp", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkNetWare() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.NetWare
            CAdminConverter.UpdateFromNetworkNetWareToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare, op.SetNetworkInf.NetWare)
            ' For NetWare, SetPassword is taken from the first PServerList entry only. An empty
            ' PServerList makes this index throw before anything is logged or sent, whatever the
            ' converter copied.
            op.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare.PServerList(0).IsPasswordEnable
            Me.myLogger.XmlLog("WriteNetworkNetWare_In", Me.XmlSerializeToString(op.SetNetworkInf.NetWare))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkNetWare_Out", Me.XmlSerializeToString(ret.NetworkParaInf.NetWare))
            If state = 1 Then
                log("WriteNetworkNetWare", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkNetWare", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkAppleTalk() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.AppleTalk
            ' The AppleTalk section follows the standard single-call path: the flag and the
            ' converter target both name AppleTalk.
            CAdminConverter.UpdateFromNetworkAppleTalkToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AppleTalk, op.SetNetworkInf.AppleTalk)
            Me.myLogger.XmlLog("WriteNetworkAppleTalk_In", Me.XmlSerializeToString(op.SetNetworkInf.AppleTalk))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkAppleTalk_Out", Me.XmlSerializeToString(ret.NetworkParaInf.AppleTalk))
            If state = 1 Then
                log("WriteNetworkAppleTalk", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkAppleTalk", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkWindowsNetwork() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.WindowsNetwork
            ' The Windows network section is written alone. A failure here does not affect
            ' sections written by other calls, because each write is a separate request.
            CAdminConverter.UpdateFromNetworkWindowsNetworkToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork, op.SetNetworkInf.WindowsNetwork)
            Me.myLogger.XmlLog("WriteNetworkWindowsNetwork_In", Me.XmlSerializeToString(op.SetNetworkInf.WindowsNetwork))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", Me.XmlSerializeToString(ret.NetworkParaInf.WindowsNetwork))
            If state = 1 Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkTcpSocket() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.TcpSocket
            ' The TCP socket section has no password handling. Its result is judged only by state.
            CAdminConverter.UpdateFromNetworkTcpSocketToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket, op.SetNetworkInf.TcpSocket)
            Me.myLogger.XmlLog("WriteNetworkTcpSocket_In", Me.XmlSerializeToString(op.SetNetworkInf.TcpSocket))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkTcpSocket_Out", Me.XmlSerializeToString(ret.NetworkParaInf.TcpSocket))
            If state = 1 Then
                log("WriteNetworkTcpSocket", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkTcpSocket", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkBonjour() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.Bonjour
            ' The Bonjour section follows the same path. The reply's Bonjour member is logged even
            ' when state reports failure.
            CAdminConverter.UpdateFromNetworkBonjourToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour, op.SetNetworkInf.Bonjour)
            Me.myLogger.XmlLog("WriteNetworkBonjour_In", Me.XmlSerializeToString(op.SetNetworkInf.Bonjour))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkBonjour_Out", Me.XmlSerializeToString(ret.NetworkParaInf.Bonjour))
            If state = 1 Then
                log("WriteNetworkBonjour", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkBonjour", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkMailReceiveSmtp() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.MailReceiveSmtp
            CAdminConverter.UpdateFromNetworkMailReceiveSmtpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceiveSmtp, op.SetNetworkInf.MailReceiveSmtp)
            ' SMTP mail receive gets its password flag from a method call, IsSetPassword(), where
            ' the other writers read an IsPasswordEnable property. The result is assigned to
            ' SetPassword the same way.
            op.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceiveSmtp.MailReceiveSmtpAuthentication.IsSetPassword()
            Me.myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", Me.XmlSerializeToString(op.SetNetworkInf.MailReceiveSmtp))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", Me.XmlSerializeToString(ret.NetworkParaInf.MailReceiveSmtp))
            If state = 1 Then
                log("WriteNetworkMailReceiveSmtp", True)
            Else
                Me.LastSdkError = state
                log("WriteNetworkMailReceiveSmtp", False)
                Return False
            End If
            Return True
        End Function
        Protected Function WriteNetworkSmime() As Boolean
            Dim op As New cSetNetworkSettingIPData
            Dim ret As New cSetNetworkSettingOPData
            Dim state As Integer
            op.SetNetworkInfFlag = eNetworkInfFlag.Smime
            ' The S/MIME converter is UpdateFromNetworkSmime, without the ToSdk suffix the others
            ' carry. It still fills op.SetNetworkInf.Smime, which the Smime flag selects.
            CAdminConverter.UpdateFromNetworkSmime(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime, op.SetNetworkInf.Smime)
            Me.myLogger.XmlLog("WriteNetworkSmime_In", Me.XmlSerializeToString(op.SetNetworkInf.Smime))
            Dim ret1 As Integer = m_sdk.Set_Network_Setting(op, ret, state)
            Me.myLogger.XmlLog("WriteNetworkSmime_Out", Me.XmlSerializeToString(ret.NetworkParaInf.Smime))
            If state = 1 Then
                log("WriteNetworkSmime", True)
            Else
                ' As in every single-call writer, a failed write stores the SDK state for the
                ' caller and returns False. Callers that chain several writes decide for
                ' themselves whether to continue.
                Me.LastSdkError = state
                log("WriteNetworkSmime", False)
                Return False
            End If
            Return True
        End Function
        '---------------------------------------------------------------------------------------

    End Class
End Namespace
