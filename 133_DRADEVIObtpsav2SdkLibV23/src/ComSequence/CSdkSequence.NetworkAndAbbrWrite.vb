' Pushes administrator settings and abbreviated-address entries from the in-memory target device
' model to the device through the SDK, one setting group per call. Each network writer takes one
' group from m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, converts it with
' CAdminConverter into a new cSetNetworkSettingIPData whose SetNetworkInfFlag names that group,
' and calls Set_Network_Setting, logging the SDK input and output as XML around the call. Success
' is judged by the SDK error code being 1; any other code is stored in LastSdkError and the writer
' returns False. The abbreviation writers send a list entry by entry through Regist_Abbr with
' overwrite enabled, either stopping at the first failure or building a per-entry result list for
' bulk copy.
#Region "Imports"

Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Converter
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger

#End Region

Namespace ComSequence

    Partial Public Class CSdkSequence

#Region "Property"

#Region "Protected Member"
#End Region

#End Region


#Region "Method"
#Region "Write Method"
#Region "Network"

        ''' <summary>
        ''' Writes the FTP client settings; returns True when the SDK reports code 1 and False
        ''' otherwise, leaving that code in LastSdkError.
        ''' </summary>
        Protected Function WriteNetworkFtpClient() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ' The flag tells Set_Network_Setting which member of SetNetworkInf to apply, so it
            ' must match the member the converter fills on the next line.
            ipdata.SetNetworkInfFlag = eNetworkInfFlag.FtpClient
            CAdminConverter.UpdateFromNetworkFtpClientToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient, ipdata.SetNetworkInf.FtpClient)

            ' The input is logged before the call so the request is recorded even when the call
            ' fails.
            myLogger.XmlLog("WriteNetworkFtpClient_In", XmlSerializeToString(ipdata.SetNetworkInf.FtpClient))
            ' The outcome is taken from sdkerr, which is passed by reference, rather than from the
            ' returned integer.
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            ' The reply is logged whatever the result, so a failing write still leaves the
            ' device's answer in the XML log.
            myLogger.XmlLog("WriteNetworkFtpClient_Out", XmlSerializeToString(opdata.NetworkParaInf.FtpClient))
            ' Only code 1 counts as success; every other value, including 0, takes the failure
            ' branch.
            If sdkerr = 1 Then
                log("WriteNetworkFtpClient", True)
            Else
                ' LastSdkError is written only on failure, so a successful write leaves the
                ' previous value in place.
                LastSdkError = sdkerr
                log("WriteNetworkFtpClient", False)
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' Writes the HTTP settings with the same convert, log, call and check sequence as the FTP
        ''' client writer.
        ''' </summary>
        Protected Function WriteNetworkHttp() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.Http
            CAdminConverter.UpdateFromNetworkHttpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http, ipdata.SetNetworkInf.Http)

            myLogger.XmlLog("WriteNetworkHttp_In", XmlSerializeToString(ipdata.SetNetworkInf.Http))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkHttp_Out", XmlSerializeToString(opdata.NetworkParaInf.Http))
            If sdkerr = 1 Then
                log("WriteNetworkHttp", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkHttp", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes the mail sending settings and, unlike the FTP and HTTP writers, also sets the
        ''' SetPassword flag of the request.
        ''' </summary>
        Protected Function WriteNetworkMailSend() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.MailSend
            CAdminConverter.UpdateFromNetworkMailSendToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend, ipdata.SetNetworkInf.MailSend)
            ' SetPassword is copied from the model's SMTP authentication IsPasswordEnable flag;
            ' Authentication and SmtpAuthSetting must both be present or this line throws.
            ipdata.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend.Authentication.SmtpAuthSetting.IsPasswordEnable

            myLogger.XmlLog("WriteNetworkMailSend_In", XmlSerializeToString(ipdata.SetNetworkInf.MailSend))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkMailSend_Out", XmlSerializeToString(opdata.NetworkParaInf.MailSend))
            If sdkerr = 1 Then
                log("WriteNetworkMailSend", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkMailSend", False)
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Writes the mail receiving settings, with SetPassword taken from the receive group's own
        ''' IsPasswordEnable flag.
        ''' </summary>
        Protected Function WriteNetworkMailReceive() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.MailReceive
            CAdminConverter.UpdateFromNetworkMailReceiveToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive, ipdata.SetNetworkInf.MailReceive)
            ipdata.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.IsPasswordEnable

            myLogger.XmlLog("WriteNetworkMailReceive_In", XmlSerializeToString(ipdata.SetNetworkInf.MailReceive))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkMailReceive_Out", XmlSerializeToString(opdata.NetworkParaInf.MailReceive))
            If sdkerr = 1 Then
                log("WriteNetworkMailReceive", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkMailReceive", False)
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Writes the SLP settings; SetPassword is not touched, so it stays as the new request
        ''' object holds it.
        ''' </summary>
        Protected Function WriteNetworkSlp() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.Slp
            CAdminConverter.UpdateFromNetworkSlpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Slp, ipdata.SetNetworkInf.Slp)

            myLogger.XmlLog("WriteNetworkSlp_In", XmlSerializeToString(ipdata.SetNetworkInf.Slp))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkSlp_Out", XmlSerializeToString(opdata.NetworkParaInf.Slp))
            If sdkerr = 1 Then
                log("WriteNetworkSlp", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkSlp", False)
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Writes the LDAP settings one server at a time, making one Set_Network_Setting call per
        ''' ServerList entry while reusing the same request and reply objects.
        ''' </summary>
        Protected Function WriteNetworkLdap() As Boolean
            Dim err As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.Ldap
            ' True in err means success. With an empty ServerList the loop body never runs, no SDK
            ' call is made and the method returns True.
            err = True
            ' The whole Ldap group is passed to the converter together with the index i; with
            ' three servers the calls run for indexes 0, 1 and 2 in that order.
            For i As Integer = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList.Count - 1
                CAdminConverter.UpdateFromNetworkLdapToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap, ipdata.SetNetworkInf.Ldap, i)
                ' The password flag comes from the first authentication user of server i, so each
                ' server needs at least one AuthenticationUserList entry or index 0 throws.
                ipdata.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(i).AuthenticationUserList(0).IsPasswordEnable

                '従来のLDAPサーバー登録についてのログを取得していた処理をXMLログに変更
                myLogger.XmlLog("WriteNetworkLdap_In", XmlSerializeToString(ipdata.SetNetworkInf.Ldap))
                sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
                myLogger.XmlLog("WriteNetworkLdap_Out", XmlSerializeToString(opdata.NetworkParaInf.Ldap))

                ' The first failing server ends the loop: servers before it stay written and later
                ' ones are never sent. With servers 0 to 2 and a failure at 1, server 0 is
                ' applied, server 2 is skipped and False is returned.
                If sdkerr <> 1 Then
                    LastSdkError = sdkerr
                    err = False
                    log("WriteNetworkLdap", False)
                    Exit For
                Else
                    log("WriteNetworkLdap", True)
                End If
            Next
            Return err
        End Function
        ''' <summary>
        ''' Writes the OpenAPI settings, read from the model's OpenApiSetting group, in a single
        ''' call.
        ''' </summary>
        Protected Function WriteNetworkOpenApi() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.OpenApi
            CAdminConverter.UpdateFromNetworkOpenApiToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.OpenApiSetting, ipdata.SetNetworkInf.OpenApi)

            myLogger.XmlLog("WriteNetworkOpenApi_In", XmlSerializeToString(ipdata.SetNetworkInf.OpenApi))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkOpenApi_Out", XmlSerializeToString(opdata.NetworkParaInf.OpenApi))
            If sdkerr = 1 Then
                log("WriteNetworkOpenApi", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkOpenApi", False)
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Writes the IP filtering settings; the model group is IPFiltering while the SDK flag and
        ''' member are Filtering.
        ''' </summary>
        Protected Function WriteNetworkFiltering() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.Filtering
            CAdminConverter.UpdateFromNetworkFilteringToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering, ipdata.SetNetworkInf.Filtering)

            myLogger.XmlLog("WriteNetworkFiltering_In", XmlSerializeToString(ipdata.SetNetworkInf.Filtering))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkFiltering_Out", XmlSerializeToString(opdata.NetworkParaInf.Filtering))
            If sdkerr = 1 Then
                log("WriteNetworkFiltering", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkFiltering", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes the NTP settings in a single call with no password flag.
        ''' </summary>
        Protected Function WriteNetworkNtp() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.Ntp
            CAdminConverter.UpdateFromNetworkNtpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp, ipdata.SetNetworkInf.Ntp)

            myLogger.XmlLog("WriteNetworkNtp_In", XmlSerializeToString(ipdata.SetNetworkInf.Ntp))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkNtp_Out", XmlSerializeToString(opdata.NetworkParaInf.Ntp))
            If sdkerr = 1 Then
                log("WriteNetworkNtp", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkNtp", False)
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Writes the NetWare settings in a single call, with SetPassword set from the model.
        ''' </summary>
        Protected Function WriteNetworkNetWare() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.NetWare
            CAdminConverter.UpdateFromNetworkNetWareToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare, ipdata.SetNetworkInf.NetWare)
            ' Only the first PServerList entry decides SetPassword, so the list must hold at least
            ' one item or Item(0) throws.
            ipdata.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare.PServerList.Item(0).IsPasswordEnable

            myLogger.XmlLog("WriteNetworkNetWare_In", XmlSerializeToString(ipdata.SetNetworkInf.NetWare))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkNetWare_Out", XmlSerializeToString(opdata.NetworkParaInf.NetWare))
            If sdkerr = 1 Then
                log("WriteNetworkNetWare", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkNetWare", False)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes the AppleTalk settings in a single call with no password flag.
        ''' </summary>
        Protected Function WriteNetworkAppleTalk() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.AppleTalk
            CAdminConverter.UpdateFromNetworkAppleTalkToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AppleTalk, ipdata.SetNetworkInf.AppleTalk)

            myLogger.XmlLog("WriteNetworkAppleTalk_In", XmlSerializeToString(ipdata.SetNetworkInf.AppleTalk))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkAppleTalk_Out", XmlSerializeToString(opdata.NetworkParaInf.AppleTalk))
            If sdkerr = 1 Then
                log("WriteNetworkAppleTalk", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkAppleTalk", False)
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Writes the Windows network settings in a single call with no password flag.
        ''' </summary>
        Protected Function WriteNetworkWindowsNetwork() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.WindowsNetwork
            CAdminConverter.UpdateFromNetworkWindowsNetworkToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork, ipdata.SetNetworkInf.WindowsNetwork)

            myLogger.XmlLog("WriteNetworkWindowsNetwork_In", XmlSerializeToString(ipdata.SetNetworkInf.WindowsNetwork))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", XmlSerializeToString(opdata.NetworkParaInf.WindowsNetwork))
            If sdkerr = 1 Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Writes the TCP socket settings in a single call with no password flag.
        ''' </summary>
        Protected Function WriteNetworkTcpSocket() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.TcpSocket
            CAdminConverter.UpdateFromNetworkTcpSocketToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket, ipdata.SetNetworkInf.TcpSocket)

            myLogger.XmlLog("WriteNetworkTcpSocket_In", XmlSerializeToString(ipdata.SetNetworkInf.TcpSocket))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkTcpSocket_Out", XmlSerializeToString(opdata.NetworkParaInf.TcpSocket))
            If sdkerr = 1 Then
                log("WriteNetworkTcpSocket", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkTcpSocket", False)
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Writes the Bonjour settings in a single call with no password flag.
        ''' </summary>
        Protected Function WriteNetworkBonjour() As Boolean
            Dim sdkerr As Integer
            Dim sdkret As Integer
            Dim ipdata As New cSetNetworkSettingIPData
            Dim opdata As New cSetNetworkSettingOPData

            ipdata.SetNetworkInfFlag = eNetworkInfFlag.Bonjour
            CAdminConverter.UpdateFromNetworkBonjourToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour, ipdata.SetNetworkInf.Bonjour)

            myLogger.XmlLog("WriteNetworkBonjour_In", XmlSerializeToString(ipdata.SetNetworkInf.Bonjour))
            sdkret = m_sdk.Set_Network_Setting(ipdata, opdata, sdkerr)
            myLogger.XmlLog("WriteNetworkBonjour_Out", XmlSerializeToString(opdata.NetworkParaInf.Bonjour))
            If sdkerr = 1 Then
                log("WriteNetworkBonjour", True)
            Else
                LastSdkError = sdkerr
                log("WriteNetworkBonjour", False)
                Return False
            End If

            Return True
        End Function


#End Region


#Region "Regist Abbr"
        ''' <summary>
        ''' Registers each abbreviation in _AbbrList on the device and returns True only if every
        ''' registration reports code 1; a Nothing or empty list counts as success with no SDK call.
        ''' </summary>
        Protected Function RegistAbbr(ByVal _AbbrList As Device.Address.CAbbrCollection) As Boolean

            Dim ipData As New OpenApiSDKv3.Outer.Struct.cRegistAbbrIPData
            Dim opdata As OpenApiSDKv3.Outer.Struct.cRegistAbbrOPData
            Dim ret As Boolean
            Dim sdkerr As Integer

            ret = True
            ' OrElse keeps Count from being read when the list is Nothing.
            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If

            ' The creation conditions are set once and shared by every entry: automatic creation
            ' off, overwrite on.
            ipData.CreateCondition.Auto = False
            ipData.CreateCondition.OverWrite = True
            ' One cAbbr is created here and refilled by the converter on every pass, so all calls
            ' share the same request object.
            ipData.Abbr = New OpenApiSDKv3.Outer.Struct.cAbbr
            ' RegistPassword is set once for the whole list rather than per entry.
            ipData.RegistPassword = True

            For i As Integer = 0 To _AbbrList.Count - 1
                '===================================================================
                '1Abbr分登録
                '===================================================================
                CAddressConverter.UpdateToAbbrToSdk(_AbbrList.Item(i), ipData.Abbr)
                ' A new reply object per entry keeps the logged output limited to the current
                ' registration.
                opdata = New OpenApiSDKv3.Outer.Struct.cRegistAbbrOPData
                myLogger.XmlLog("RegistAbbr_In", XmlSerializeToString(ipData.Abbr))
                Dim sdkRet As Integer = m_sdk.Regist_Abbr(ipData, opdata, sdkerr)
                myLogger.XmlLog("RegistAbbr_Out", XmlSerializeToString(opdata))

                ' Registration stops at the first failure. For five entries failing at index 2,
                ' entries 0 and 1 are registered, 3 and 4 are never sent, and False is returned.
                If sdkerr <> 1 Then
                    '現仕様では、1件でもエラーがあればエラーとしたいため、
                    'retにもNGと設定しログを書き込む
                    LastSdkError = sdkerr
                    ret = False
                    log("RegistAbbr", False, _AbbrList.Item(i).Name)
                    Exit For
                Else
                    log("RegistAbbr", True, _AbbrList.Item(i).Name)
                End If
            Next

            Return ret

        End Function
        ''' <summary>
        ''' Registers every entry of _AbbrList for a bulk copy and records each outcome in _result
        ''' as the object returned by Copy, flagged Modified on code 1 and Deleted otherwise.
        ''' </summary>
        Protected Function RegistAbbrForBulkCopy(ByVal _AbbrList As Device.Address.CAbbrCollection, ByVal _result As Device.Address.CAbbrCollection) As Boolean

            Dim ipData As New OpenApiSDKv3.Outer.Struct.cRegistAbbrIPData
            Dim opdata As OpenApiSDKv3.Outer.Struct.cRegistAbbrOPData
            Dim ret As Boolean
            Dim sdkerr As Integer

            ' _result is emptied first so it reflects only this run; since Clear runs before any
            ' check, _result must not be Nothing.
            _result.Clear()
            ' Unlike RegistAbbr, a Nothing list is a failure here, while an empty list skips the
            ' loop and returns True with _result empty.
            If _AbbrList Is Nothing Then
                Return False
            End If

            ipData.CreateCondition.Auto = False
            ipData.CreateCondition.OverWrite = True
            ipData.Abbr = New OpenApiSDKv3.Outer.Struct.cAbbr
            ipData.RegistPassword = True

            Dim resultAbbr As Device.Address.CAbbr
            ret = False
            For i As Integer = 0 To _AbbrList.Count - 1
                '===================================================================
                '1Abbr分登録
                '===================================================================
                resultAbbr = _AbbrList.Item(i).Copy
                ' The SDK request is built from the list entry itself, while the flag below is set
                ' on the object returned by Copy.
                CAddressConverter.UpdateToAbbrToSdk(_AbbrList.Item(i), ipData.Abbr)
                opdata = New OpenApiSDKv3.Outer.Struct.cRegistAbbrOPData
                myLogger.XmlLog("RegistAbbr_In", XmlSerializeToString(ipData.Abbr))
                Dim sdkRet As Integer = m_sdk.Regist_Abbr(ipData, opdata, sdkerr)
                myLogger.XmlLog("RegistAbbr_Out", XmlSerializeToString(opdata))

                ' ret is reset on each pass and only tells whether the current entry succeeded; it
                ' feeds the log call below.
                ret = False
                ' Codes 10, 4, 7 and 8 are tolerated: the entry is flagged Deleted, logged as a
                ' failure and the loop moves on. Replies 1, 4, 1 give three result entries flagged
                ' Modified, Deleted, Modified, and the method returns True.
                Select Case sdkerr
                    Case 1
                        resultAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                        ret = True
                    Case 10
                        resultAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted
                    Case 4
                        resultAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted
                    Case 7
                        resultAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted
                    Case 8
                        resultAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted
                    ' Any other code aborts the run before this entry is added, so _result keeps
                    ' only earlier entries. With replies 1, 1, 3 the result holds two Modified
                    ' entries and False is returned.
                    Case Else ' 上記以外はエラー
                        resultAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted
                        '===================================================================
                        'エラー時処理
                        '   エラー時はエラーログ出力し、STATUSに保持する
                        '===================================================================
                        LastSdkError = sdkerr

                        log("RegistAbbr", False, resultAbbr.Name)
                        ret = False
                        Return ret

                End Select
                ' Reached only for code 1 and the tolerated codes, so the log shows success for
                ' Modified entries and failure for Deleted ones.
                log("RegistAbbr", ret, resultAbbr.Name)
                '成功、失敗を問わず結果を結果リストに追加
                _result.Add(resultAbbr)
            Next

            ' True means no aborting code was met, even if some entries ended up Deleted;
            ' per-entry outcomes must be read from EditFlag in _result.
            Return True

        End Function
#End Region


#End Region

#End Region

    End Class

End Namespace
