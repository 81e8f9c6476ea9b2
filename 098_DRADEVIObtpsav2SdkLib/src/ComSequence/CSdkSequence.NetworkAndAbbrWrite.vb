' Pushes the target device's network settings and address-book entries to the device through
' m_sdk, one category or one entry per SDK call. Each network writer builds fresh input and output
' records and sets the flag that names a single category. It then lets CAdminConverter copy that
' category out of m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, logs the input and
' output as XML around Set_Network_Setting, and counts an SdkError of 1 as success. On any other
' code it stores the code in LastSdkError, logs a failure and returns False, so a caller can read
' LastSdkError after a False result. The abbreviation writers work the same way for each list
' entry, through CAddressConverter and Regist_Abbr or Regist_GroupAbbr, reusing one input record
' that is overwritten on each pass. They differ in whether they stop at the first failure and in
' what they report back.
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Enum
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct

Imports DRADEVIO
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Job
Imports DRADEVIO.bt.psa.v2.DataObject.Device.System2

Namespace ComSequence
    Partial Public Class CSdkSequence

        '[ADD] 2015.09.01 20150810 ADD_START
#Region "network"

        'メール送信ネットワーク情報書込みメソッド　既存Regist関数をコピー　20151019修正
        Protected Function WriteNetworkMailSend() As Boolean

            ' New input and output records are made on every call, so nothing from an earlier
            ' write carries into this one; the output record is only read for the log line after
            ' the call.
            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ' The flag tells Set_Network_Setting which sub-structure of SetNetworkInf to apply.
            ' The converter below fills only MailSend, so the flag and the filled member must be
            ' changed together.
            ipData.SetNetworkInfFlag = eNetworkInfFlag.MAIL_SEND

            ' The converter writes into ipData.SetNetworkInf.MailSend in place, so the model must
            ' be fully populated before this method runs.
            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkMailSendToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend, ipData.SetNetworkInf.MailSend)
            ' The password flag is taken from the SMTP authentication setting, so the device
            ' receives the password only when the model marks it as enabled.
            ipData.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend.Authentication.SmtpAuthSetting.IsPasswordEnable       'add 20150821

            ' Input is logged before the call and output after it, so a failed write still leaves
            ' both sides in the XML log for comparison.
            myLogger.XmlLog("WriteNetworkMailSend_In", Me.XmlSerializeToString(ipData.SetNetworkInf.MailSend))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkMailSend_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.MailSend))

            ' Success is judged only by SdkError equal to 1; the other branch covers every code
            ' that is not 1.
            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkMailSend", True)
            Else
                ' LastSdkError is written only on failure, so after a True result it may still
                ' hold a code from an earlier failed write.
                LastSdkError = SdkError
                Me.log("WriteNetworkMailSend", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Same steps as WriteNetworkMailSend, applied to the mail-receive category.
        ''' </summary>
        Protected Function WriteNetworkMailReceive() As Boolean

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ipData.SetNetworkInfFlag = eNetworkInfFlag.MAIL_RECEIVE

            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkMailReceiveToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive, ipData.SetNetworkInf.MailReceive)
            ' The password flag here comes straight from the MailReceive model rather than from a
            ' nested authentication block.
            ipData.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.IsPasswordEnable      'add 20150821

            myLogger.XmlLog("WriteNetworkMailReceive_In", Me.XmlSerializeToString(ipData.SetNetworkInf.MailReceive))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkMailReceive_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.MailReceive))

            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkMailReceive", True)
            Else
                LastSdkError = SdkError
                Me.log("WriteNetworkMailReceive", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes the SLP category. No password flag is set, so SetPassword keeps the default of
        ''' the freshly created record.
        ''' </summary>
        Protected Function WriteNetworkSlp() As Boolean

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ipData.SetNetworkInfFlag = eNetworkInfFlag.SLP

            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkSlpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Slp, ipData.SetNetworkInf.Slp)

            myLogger.XmlLog("WriteNetworkSlp_In", Me.XmlSerializeToString(ipData.SetNetworkInf.Slp))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkSlp_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.Slp))

            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkSlp", True)
            Else
                LastSdkError = SdkError
                Me.log("WriteNetworkSlp", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' Writes the LDAP category one server at a time, calling the SDK once for each entry in
        ''' ServerList, and returns False at the first server the device rejects.
        ''' </summary>
        Protected Function WriteNetworkLdap() As Boolean                                      'add 20150911 WRITELDAP

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer
            Dim bRes As Boolean

            ipData.SetNetworkInfFlag = eNetworkInfFlag.LDAP

            bRes = True
            ' With an empty server list the loop body never runs, so no SDK call is made and the
            ' method returns True.
            For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList.Count - 1
                ' The index i selects which server the converter copies into the single Ldap
                ' record, so each pass overwrites the previous server's data.
                DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkLdapToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap, ipData.SetNetworkInf.Ldap, i)
                ' The password flag comes from the first authentication user of server i, so every
                ' server must have at least one entry in AuthenticationUserList or this index
                ' throws.
                ipData.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(i).AuthenticationUserList(0).IsPasswordEnable
                myLogger.XmlLog("WriteNetworkLdap_In", Me.XmlSerializeToString(ipData.SetNetworkInf.Ldap))
                ' The same ipData and opdata objects are reused for every server, and only the
                ' converter call above changes the Ldap contents between passes.
                Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
                myLogger.XmlLog("WriteNetworkLdap_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.Ldap))

                ' The loop stops at the first failing server. Servers already written stay on the
                ' device and later ones are not sent; for example, with three servers where index
                ' 1 fails, indexes 0 and 1 are sent, 2 is not, and the method returns False.
                If SdkError <> 1 Then
                    LastSdkError = SdkError
                    bRes = False
                    Me.log("WriteNetworkLdap", False)                                           'add コメント解除　20150908
                    Exit For
                End If
                ' Success is logged once per server, so the number of success lines matches the
                ' number of servers written.
                Me.log("WriteNetworkLdap", True)
            Next

            Return bRes
        End Function


        ''' <summary>
        ''' Writes the Open API category from OpenApiSetting. No password flag is set.
        ''' </summary>
        Protected Function WriteNetworkOpenApi() As Boolean

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ipData.SetNetworkInfFlag = eNetworkInfFlag.OPENAPI

            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkOpenApiToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.OpenApiSetting, ipData.SetNetworkInf.OpenApi)

            myLogger.XmlLog("WriteNetworkOpenApi_In", Me.XmlSerializeToString(ipData.SetNetworkInf.OpenApi))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkOpenApi_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.OpenApi))

            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkOpenApi", True)
            Else
                LastSdkError = SdkError
                Me.log("WriteNetworkOpenApi", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes the TCP/IP filtering category, taking its data from the model's IPFiltering
        ''' setting.
        ''' </summary>
        Protected Function WriteNetworkFiltering() As Boolean

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ipData.SetNetworkInfFlag = eNetworkInfFlag.TCPIP_FILTERING

            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkFilteringToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering, ipData.SetNetworkInf.Filtering)

            myLogger.XmlLog("WriteNetworkFiltering_In", Me.XmlSerializeToString(ipData.SetNetworkInf.Filtering))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkFiltering_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.Filtering))

            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkFiltering", True)
            Else
                LastSdkError = SdkError
                Me.log("WriteNetworkFiltering", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes the NTP category using the same single-call pattern as the other writers.
        ''' </summary>
        Protected Function WriteNetworkNtp() As Boolean

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ipData.SetNetworkInfFlag = eNetworkInfFlag.NTP

            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkNtpToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp, ipData.SetNetworkInf.Ntp)

            myLogger.XmlLog("WriteNetworkNtp_In", Me.XmlSerializeToString(ipData.SetNetworkInf.Ntp))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkNtp_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.Ntp))

            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkNtp", True)
            Else
                LastSdkError = SdkError
                Me.log("WriteNetworkNtp", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' Writes the NetWare category. Its password flag depends on the print-server list.
        ''' </summary>
        Protected Function WriteNetworkNetWare() As Boolean

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ipData.SetNetworkInfFlag = eNetworkInfFlag.NETWARE


            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkNetWareToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare, ipData.SetNetworkInf.NetWare)
            ' The first PServerList entry alone decides the password flag for the whole NetWare
            ' write, so that list must hold at least one entry or this index throws.
            ipData.SetPassword = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.NetWare.PServerList(0).IsPasswordEnable       'add 20150921

            myLogger.XmlLog("WriteNetworkNetWare_In", Me.XmlSerializeToString(ipData.SetNetworkInf.NetWare))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkNetWare_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.NetWare))

            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkNetWare", True)
            Else
                LastSdkError = SdkError
                Me.log("WriteNetworkNetWare", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' Writes the AppleTalk category with no password flag.
        ''' </summary>
        Protected Function WriteNetworkAppleTalk() As Boolean

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ipData.SetNetworkInfFlag = eNetworkInfFlag.APPLETALK

            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkAppleTalkToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AppleTalk, ipData.SetNetworkInf.AppleTalk)

            myLogger.XmlLog("WriteNetworkAppleTalk_In", Me.XmlSerializeToString(ipData.SetNetworkInf.AppleTalk))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkAppleTalk_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.AppleTalk))

            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkAppleTalk", True)
            Else
                LastSdkError = SdkError
                Me.log("WriteNetworkAppleTalk", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes the Windows networking category with no password flag.
        ''' </summary>
        Protected Function WriteNetworkWindowsNetwork() As Boolean

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ipData.SetNetworkInfFlag = eNetworkInfFlag.WINDOWS_NETWORK

            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkWindowsNetworkToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork, ipData.SetNetworkInf.WindowsNetwork)

            myLogger.XmlLog("WriteNetworkWindowsNetwork_In", Me.XmlSerializeToString(ipData.SetNetworkInf.WindowsNetwork))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.WindowsNetwork))

            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkWindowsNetwork", True)
            Else
                LastSdkError = SdkError
                Me.log("WriteNetworkWindowsNetwork", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' Writes the TCP socket category with no password flag.
        ''' </summary>
        Protected Function WriteNetworkTcpSocket() As Boolean

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ipData.SetNetworkInfFlag = eNetworkInfFlag.TCP_SOCKET

            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkTcpSocketToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket, ipData.SetNetworkInf.TcpSocket)

            myLogger.XmlLog("WriteNetworkTcpSocket_In", Me.XmlSerializeToString(ipData.SetNetworkInf.TcpSocket))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkTcpSocket_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.TcpSocket))

            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkTcpSocket", True)
            Else
                LastSdkError = SdkError
                Me.log("WriteNetworkTcpSocket", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes the Bonjour category with no password flag.
        ''' </summary>
        Protected Function WriteNetworkBonjour() As Boolean

            Dim ipData As cSetNetworkSettingIPData = New cSetNetworkSettingIPData
            Dim opdata As cSetNetworkSettingOPData = New cSetNetworkSettingOPData
            Dim SdkError As Integer

            ipData.SetNetworkInfFlag = eNetworkInfFlag.BONJOUR

            DRADEVIO.bt.psa.v2.SdkLib.Converter.CAdminConverter.UpdateFromNetworkBonjourToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour, ipData.SetNetworkInf.Bonjour)

            myLogger.XmlLog("WriteNetworkBonjour_In", Me.XmlSerializeToString(ipData.SetNetworkInf.Bonjour))
            Dim sdkRet As Integer = m_sdk.Set_Network_Setting(ipData, opdata, SdkError)
            myLogger.XmlLog("WriteNetworkBonjour_Out", Me.XmlSerializeToString(opdata.NetworkParaInf.Bonjour))

            If (SdkError = 1) Then                                                              ' 2013/07/05 Add Start
                Me.log("WriteNetworkBonjour", True)
            Else
                LastSdkError = SdkError
                Me.log("WriteNetworkBonjour", False)                                           'add コメント解除　20150824
                Return False
            End If

            Return True
        End Function

#End Region 'network
        '[ADD] 2015.09.01 20150810 ADD_END

        Protected Function RegistAbbr(ByVal _AbbrList As CAbbrCollection) As Boolean

            ' Registers each abbreviation in turn and keeps going past failures. It returns True
            ' only if every entry came back with SdkError 1.
            Dim sdkRet As Integer
            Dim SdkError As Integer
            Dim r As Boolean
            Dim ipData As New cRegistAbbrIPData
            Dim opData As New cRegistAbbrOPData

            r = True

            ' A Nothing or empty list counts as success and makes no SDK call.
            If _AbbrList Is Nothing OrElse _AbbrList.Count = 0 Then
                Return True
            End If

            ' The create conditions and RegistPassword are set once, before the loop, and apply
            ' unchanged to every entry sent.
            ipData.CreateCondition.Auto = False
            ipData.CreateCondition.OverWrite = True
            ' One cAbbr record is reused for all entries; the converter overwrites it from each
            ' list item before the call.
            ipData.Abbr = New Struct.cAbbr
            ipData.RegistPassword = True

            ' A fresh output record is made on every pass, so the logged output belongs only to
            ' the current entry.
            For i As Integer = 0 To _AbbrList.Count - 1
                Converter.CAddressConverter.UpdateToAbbrToSdk(_AbbrList(i), ipData.Abbr)
                '追加20150921
                opData = New cRegistAbbrOPData
                myLogger.XmlLog("RegistAbbr_In", Me.XmlSerializeToString(ipData.Abbr))
                sdkRet = m_sdk.Regist_Abbr(ipData, opData, SdkError)                                'sdkRetに置き換え WriteGroupに戻し 20160203
                myLogger.XmlLog("RegistAbbr_Out", Me.XmlSerializeToString(opData))

                ' A failure does not stop the loop. r stays False once any entry fails, and
                ' LastSdkError ends up holding the last failing code. For example, with entries A,
                ' B and C where only B returns 4, all three are sent, the result is False and
                ' LastSdkError is 4.
                If SdkError <> 1 Then
                    LastSdkError = SdkError
                    r = False
                    ' The entry's Name is passed to the log, so each failed entry can be
                    ' identified by name.
                    Me.log("RegistAbbr", False, _AbbrList(i).Name)
                End If
            Next

            Return r
        End Function

        '#937 Start
        Protected Function RegistAbbrForBulkCopy(ByVal _AbbrList As CAbbrCollection, ByVal _result As CAbbrCollection) As Boolean

            ' Registers each abbreviation and collects a copy of each handled entry, with EditFlag
            ' set to Registered, into _result. The result reports whether the run got through
            ' without an unlisted error code.
            Dim sdkRet As Integer
            Dim SdkError As Integer
            Dim ipData As New cRegistAbbrIPData
            Dim opData As New cRegistAbbrOPData
            Dim r As Boolean = False
            Dim copy As Device.Address.CAbbr

            ' _result is emptied first, so afterwards it reflects only this call. A Nothing list
            ' then returns False with _result left empty, while an empty list skips the loop and
            ' returns True.
            _result.Clear()

            If _AbbrList Is Nothing Then Return r

            ipData.CreateCondition.Auto = False
            ipData.CreateCondition.OverWrite = True
            ipData.Abbr = New Struct.cAbbr
            ipData.RegistPassword = True

            r = False

            For i As Integer = 0 To _AbbrList.Count - 1

                ' The copy is taken from the list item before conversion, and it is this copy, not
                ' the list item, that is flagged and added to _result.
                copy = _AbbrList.Item(i).Copy

                '追加20150921
                Converter.CAddressConverter.UpdateToAbbrToSdk(_AbbrList.Item(i), ipData.Abbr)
                opData = New cRegistAbbrOPData
                myLogger.XmlLog("RegistAbbr_In", Me.XmlSerializeToString(ipData.Abbr))
                sdkRet = m_sdk.Regist_Abbr(ipData, opData, SdkError)
                myLogger.XmlLog("RegistAbbr_Out", Me.XmlSerializeToString(opData))

                ' r is reset on every pass, so it describes only the current entry and decides
                ' whether the log line after the Select reports success or failure.
                r = False

                ' Codes 1, 10, 4, 7 and 8 all mark the copy Registered and let the loop continue,
                ' but only 1 sets r True. The other four are logged as failures, are still added
                ' to _result, and leave LastSdkError untouched; for example, code 10 gives a
                ' Registered copy, a failure log line and the next entry is tried.
                Select Case SdkError
                    Case 1
                        '成功の場合
                        copy.EditFlag = CEnumDefine.EEditFlag.Registered
                        r = True

                    Case 10
                        '既に登録されている場合
                        copy.EditFlag = CEnumDefine.EEditFlag.Registered

                    Case 4
                        '登録スロットがフルの場合
                        copy.EditFlag = CEnumDefine.EEditFlag.Registered

                    Case 7
                        'どこかでエラー
                        copy.EditFlag = CEnumDefine.EEditFlag.Registered

                    Case 8
                        'アドレス帳ファイルロック中
                        copy.EditFlag = CEnumDefine.EEditFlag.Registered

                    ' Any code outside that set ends the whole call. LastSdkError is set, a
                    ' failure is logged and False is returned, and neither this copy nor any later
                    ' entry is added to _result. For example, with five entries where the third
                    ' returns such a code, _result holds only the first two.
                    Case Else
                        copy.EditFlag = CEnumDefine.EEditFlag.Registered

                        LastSdkError = SdkError
                        Me.log("RegistAbbr", False, copy.Name)

                        Return r

                End Select

                Me.log("RegistAbbr", r, copy.Name)

                _result.Add(copy)

            Next

            ' True is returned whenever no unlisted code occurred, even if no entry returned 1.
            Return True
        End Function


        ''' <summary>
        ''' Registers group abbreviations one at a time and stops at the first one the device
        ''' rejects, returning False in that case.
        ''' </summary>
        Protected Function RegistGroupAbbr(ByVal _GroupAbbrList As CGroupAbbrCollection) As Boolean

            Dim sdkRet As Integer
            Dim SdkError As Integer
            Dim r As Boolean = True
            Dim ipData As New cRegistGroupAbbrIPData
            Dim opData As New cRegistGroupAbbrOPData

            ' The create conditions are set once and reused for every group. Unlike the
            ' abbreviation writers, no RegistPassword value is set.
            ipData.CreateCondition.Auto = False
            ipData.CreateCondition.OverWrite = True
            ipData.GroupAbbr = New Struct.cGroupAbbr

            ' The list is indexed without a Nothing check, so callers must pass a list; an empty
            ' list skips the loop and returns True.
            For i As Integer = 0 To _GroupAbbrList.Count - 1

                opData = New cRegistGroupAbbrOPData

                ' The converter overwrites the single GroupAbbr record from the current list item
                ' before each SDK call.
                Converter.CAddressConverter.UpdateToGroupAbbrToSdk(_GroupAbbrList(i), ipData.GroupAbbr)
                myLogger.XmlLog("RegistGroupAbbr_In", Me.XmlSerializeToString(ipData.GroupAbbr))
                sdkRet = m_sdk.Regist_GroupAbbr(ipData, opData, SdkError)
                myLogger.XmlLog("RegistGroupAbbr_Out", Me.XmlSerializeToString(opData))

                ' The first failing group stops the loop. Groups already registered stay
                ' registered, later groups are not sent, and LastSdkError holds the failing code.
                If SdkError <> 1 Then
                    LastSdkError = SdkError
                    r = False

                    Me.log("RegistGroupAbbr", False, _GroupAbbrList(i).Name)
                    Exit For
                Else
                    ' Success is logged per group with its Name, so the log shows exactly which
                    ' groups were accepted before any failure.
                    Me.log("RegistGroupAbbr", True, _GroupAbbrList(i).Name)
                End If
            Next

            Return r
        End Function

        '#937 End
    End Class
End Namespace
