' Reads network and administrator settings from the target device and stores them in the object
' model held in m_targetDevice. Each reader builds an XML request containing m_AuthKey, sends it
' through m_Req, logs the request and reply, and keeps the raw reply in m_Response. An
' acknowledged reply is handed to a CMessageUtility setter, and any other reply is turned into
' m_Fault and passed to GetOpenApiError. The StringCollection overloads only queue step names and
' set the "read" flags. The parameterless overloads run the readers in a fixed order, stop at the
' first failure and set the flags only when every step succeeds.
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.xml
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataConvert
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace SdkLibV41.ComSequence
    ''' <summary>
    ''' 装置操作クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public MustInherit Class CSdkSequence

#Region " Protected Data "
        '** 操作対象の装置 *
        '** HttpRequest **
        '** HttpResponse **
        '** 認証キー **
        '** メッセージネームスペース **
        '** 例外 **
        '** *＊＊ Loggerクラス ＊＊*
#End Region

#Region " NetworkSetting "

        '#################################################################
        '# Network GETメソッド
        '#################################################################

        ''' <summary>
        ''' ネットワーク情報 取得(RawPort)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_RawPort() As Boolean
            ' The RequestItem element selects which network section the device returns, and
            ' m_AuthKey must already hold the session key. This is the only text that differs
            ' among the GetNetworkSetting_* requests.
            Dim request As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            ' Passed to m_Req.Request together with the request, and never read again in this
            ' method.
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0

            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_RawPort_In", request)
                ' The first argument names the API command and must match the root element of the
                ' request XML.
                response = m_Req.Request("AppReqGetDeviceInfoDetail", repCode, repSubCode, request)
                myLogger.XmlLog("GetNetworkSetting_RawPort_Out", response)
                ' The raw reply is stored before the ack check, so callers can inspect m_Response
                ' after a failure as well as after a success.
                m_Response = response
                ' Only an acknowledged reply is parsed into the device model, and anything else is
                ' treated as a device-side fault.
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' The setter's result is ignored, so this method reports success once the
                    ' reply is acknowledged.
                    CMessageUtility.SetDeviceNetworkSetting_RawPort(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' m_Fault is filled from this reply before GetOpenApiError runs, which lets
                    ' GetOpenApiError work on the fault of this call.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ネットワーク情報 取得(Slp)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Slp() As Boolean
            ' Same sequence as RawPort, with RequestItem Slp and the Slp setter writing into the
            ' shared NetworkSetting object.
            Dim request As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0

            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Slp_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", repCode, repSubCode, request)
                myLogger.XmlLog("GetNetworkSetting_Slp_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    CMessageUtility.SetDeviceNetworkSetting_Slp(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ネットワーク情報 取得(Smime)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Smime() As Boolean
            ' Same sequence as RawPort, with RequestItem Smime, and the reply is parsed by the
            ' Smime setter.
            Dim request As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0

            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Smime_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", repCode, repSubCode, request)
                myLogger.XmlLog("GetNetworkSetting_Smime_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    CMessageUtility.SetDeviceNetworkSetting_Smime(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ネットワーク情報 取得(Snmp)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Snmp() As Boolean
            ' Same sequence as RawPort, with RequestItem Snmp, and only the Snmp part of
            ' NetworkSetting is updated.
            Dim request As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0

            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Snmp_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", repCode, repSubCode, request)
                myLogger.XmlLog("GetNetworkSetting_Snmp_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    CMessageUtility.SetDeviceNetworkSetting_Snmp(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' ネットワーク情報 取得(TcpipGeneral)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_TcpipGeneral() As Boolean
            ' Same sequence as RawPort, with RequestItem TcpipGeneral.
            Dim request As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0

            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", repCode, repSubCode, request)
                myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' ネットワーク情報 取得(TcpSocket)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_TcpSocket() As Boolean
            ' Same sequence as RawPort, with RequestItem TcpSocket and the TcpSocket setter.
            Dim request As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0

            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", repCode, repSubCode, request)
                myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    CMessageUtility.SetDeviceNetworkSetting_TcpSocket(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' ネットワーク情報 取得(WebService)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_WebService() As Boolean
            ' Same sequence as RawPort, with RequestItem WebService.
            Dim request As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0

            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_WebService_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", repCode, repSubCode, request)
                myLogger.XmlLog("GetNetworkSetting_WebService_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    CMessageUtility.SetDeviceNetworkSetting_WebService(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ネットワーク情報 取得(WindowsNetwork)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_WindowsNetwork() As Boolean
            ' Same sequence as RawPort, with RequestItem WindowsNetwork, the last network section
            ' read here.
            Dim request As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0

            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", repCode, repSubCode, request)
                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region " AdminPermanentSetting "

        ''' <summary>
        ''' システム情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetAdminData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
            'デバイス管理の取得情報を追加
            appNameList.Add("GetDeviceInfoDetail_System")
            ' This overload contacts no device. It appends step names in the order they should
            ' later run, and the caller owns and supplies the collection.
            appNameList.Add("GetAdminPermanentSetting")
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetPowerSetting")  'v4.1
            appNameList.Add("GetWeeklyTimerSetting")    'v4.1
            appNameList.Add("GetWorkingDaySetting") 'v4.1
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            ' The network step names are added by the GetNetworkSetting overload at this point in
            ' the list, so they fall between ReferLicence and GetAuthCapability.
            GetNetworkSetting(appNameList)
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
            appNameList.Add("GetDeviceInfoDetail_CertificateVerification")
            appNameList.Add("GetDeviceInfoDetail_Ssdp")
            appNameList.Add("GetDeviceInfoDetail_Bmlinks")
            ' Both flags are set as soon as the names are queued, before any of the queued steps
            ' has run, and this overload always returns True.
            m_IsReadedAdminSet = True
            m_IsReadedNetWorkSet = True
            Return True
        End Function

#Region "VUI"

        ''' <summary>
        ''' Runs each reader in sequence and stops at the first one that returns False, so later
        ''' sections keep whatever values they held before the call.
        ''' </summary>
        Public Function GetAdminData() As Boolean
            If GetDeviceInfoDetail_System() = False Then
                Return False
            End If
            If GetAdminPermanentSetting() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_Scan() = False Then
                Return False
            End If
            ' Fax settings are read here, between Scan and Power.
            If GetDevicePermanentSetting_Fax() = False Then
                Return False
            End If
            If GetPowerSetting() = False Then
                Return False
            End If
            If GetWeeklyTimerSetting() = False Then
                Return False
            End If
            If GetWorkingDaySetting() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_ReferLicence() = False Then
                Return False
            End If
            ' The network group is read in one step, and its own return value decides whether the
            ' sequence continues.
            If GetNetworkSetting() = False Then
                Return False
            End If
            '認証機能動作設定取得
            If GetAuthCapability() = False Then
                ' Only the last three steps set LastError here; the earlier steps rely on their
                ' callees, such as GetPowerSetting, to set it if they do.
                LastError = ESDKLIBERROR.GETAUTH_CAPA
                Return False
            End If
            '認証設定取得
            If GetDevicePermanentSetting_Authentication() = False Then
                LastError = ESDKLIBERROR.GETAUTH
                Return False
            End If
            'ボックス設定
            If GetBoxPermanentSetting() = False Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
            ' The flags are reached only after every step above has returned True.
            m_IsReadedAdminSet = True
            m_IsReadedNetWorkSet = True
            Return True
        End Function

        Public Function GetPowerSetting() As Boolean
            ' RequestItem Power follows OperatorInfo in this request, and the reply is read with
            ' the AppReqGetDevicePermanentSetting command.
            Dim request As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Power</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0

            Dim response As String
            Try
                myLogger.XmlLog("GetPowerSetting_In", request)
                response = m_Req.Request("AppReqGetDevicePermanentSetting", repCode, repSubCode, request)
                myLogger.XmlLog("GetPowerSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' When the reply is acknowledged but the setter rejects it, the method returns
                    ' False with no log entry and without setting LastError.
                    If CMessageUtility.SetPowerSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) = False Then
                        Return False
                    End If
                    ' The success is logged only after parsing has succeeded.
                    log("GetPowerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPowerSetting", False)
                    ' GET_POWER is set only for a fault reply, not for an exception or a parse
                    ' failure.
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception logs the failure but leaves LastError and m_Fault as they were.
                log("GetPowerSetting", False)
                Return False
            End Try
        End Function

        Public Function GetWeeklyTimerSetting() As Boolean
            ' Unlike the other permanent-setting requests here, this one also sends the BackUp and
            ' BackUpPassword elements along with RequestItem WeeklyTimer.
            Dim request As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><RequestItem>WeeklyTimer</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0

            Dim response As String
            Try
                myLogger.XmlLog("GetWeeklyTimerSetting_In", request)
                response = m_Req.Request("AppReqGetDevicePermanentSetting", repCode, repSubCode, request)
                myLogger.XmlLog("GetWeeklyTimerSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' Success is logged before SetWeeklyTimer runs, so a parse failure that
                    ' follows still leaves a success entry in the log.
                    log("GetWeeklyTimerSetting", True)
                    If CMessageUtility.SetWeeklyTimer(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetWeeklyTimerSetting", False)
                    ' GET_WEEKLYTIMER is set only for a fault reply, and an exception or a
                    ' rejected parse leaves LastError unchanged.
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetWeeklyTimerSetting", False)

                Return False
            End Try
        End Function

        Public Function GetWorkingDaySetting() As Boolean


            ' A fresh request string is built for each month inside the loop, so this starting
            ' value is only a placeholder for the variable.
            Dim request As String = ""
            Dim repCode As Integer = 0
            Dim repSubCode As Integer = 0
            Dim year As Integer
            ' The range covers three calendar years starting at the start year. If
            ' getWorkingDayStartYear returns Y, then yearEnd is Y + 3 - 1 = Y + 2, and 3 × 12 = 36
            ' requests are sent.
            Dim year1 As Integer = getWorkingDayStartYear()
            Dim yearEnd As Integer = year1 + 3 - 1

            Try
                ' The list is replaced with a new empty collection before any request, so entries
                ' from an earlier call do not stay in this list object.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection

                ' Years are read in ascending order and months from 1 to 12 within each year, and
                ' the first failure returns at once.
                For year = year1 To yearEnd
                    Dim month As Integer = 1
                    ' The loop tests its condition at the end, so month 1 is always requested.
                    ' After month 12 the counter becomes 13 and the loop ends.
                    Do
                        request = "" 'Creation of the request
                        ' Year and month are sent as plain decimal text, and each month is a
                        ' separate round trip to the device.
                        request = String.Format("<AppReqGetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Year>{1}</Year><Month>{2}</Month></AppReqGetWorkingDaySetting>", m_AuthKey, year.ToString, month.ToString)

                        myLogger.XmlLog("GetWorkingDaySetting_In", request)
                        'Request execution
                        Dim response As String = m_Req.Request("AppReqGetWorkingDaySetting", repCode, repSubCode, request)
                        myLogger.XmlLog("GetWorkingDaySetting_Out", response)

                        ' m_Response holds only the reply for the most recent month, and each new
                        ' month overwrites it.
                        m_Response = response

                        If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                            ' SetWorkingDaySetting gets the whole WorkingDaySetting object for
                            ' each month. If it rejects a month, the method returns False without
                            ' logging, and the months already handled stay as that setter left
                            ' them.
                            If CMessageUtility.SetWorkingDaySetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) = False Then
                                Return False
                            End If
                        Else
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            ' A fault on any one month fails the whole read, and later months and
                            ' years are never requested.
                            log("GetWorkingDaySetting", False)
                            LastError = ESDKLIBERROR.GET_WORKINGDAY
                            Return False
                        End If

                        month += 1
                    Loop While month <= 12
                Next
                ' Success is logged once, only after all 36 months have been acknowledged and
                ' parsed.
                log("GetWorkingDaySetting", True)
                Return True
            Catch ex As Exception
                log("GetWorkingDaySetting", False)
                LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End Try
        End Function

#End Region

#End Region

        Protected Function getWorkingDayStartYear() As Integer
            ' The start year comes from the local system date through Today, so the three-year
            ' window moves forward when the calendar year changes.
            Return Today.Year
        End Function

        Protected Function GetAdminDataCommon(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
            ' Queues the common administrator read steps by name, without contacting the device,
            ' and the caller supplies and owns the collection.
            appNameList.Add("GetSupportMessage")
            appNameList.Add("GetDeviceInfoDetail_FwVersion")
            appNameList.Add("GetDeviceInfo_SupportFunction")
            appNameList.Add("GetDeviceInfo_ExtensionFunction")
            ' StringCollection keeps duplicates, so every name added here is kept, including names
            ' that also appear later in this list.
            appNameList.Add("GetDevicePermanentSetting_Fax")
            appNameList.Add("GetDevicePermanentSetting_NetworkFax")
            appNameList.Add("GetDevicePermanentSetting_IFax")
            appNameList.Add("GetDeviceInfo_Option")
            appNameList.Add("GetDeviceInfoDetail_MarketArea")
            appNameList.Add("GetDeviceStatus")
            appNameList.Add("GetCounter")
            ' These names are added in the same order as the matching calls in the parameterless
            ' overload below.
            appNameList.Add("GetAdminPermanentSetting")
            appNameList.Add("GetSystemSetting")
            appNameList.Add("GetDeviceInfoDetail_System")
            appNameList.Add("GetEnableFunctionInfo")
            appNameList.Add("GetEnableFunctionInfo2")
            appNameList.Add("GetDateTimeSetting")
            appNameList.Add("GetDevicePermanentSetting_Security")
            appNameList.Add("GetOperationLevelSetting")
            appNameList.Add("GetBoxConfiguration")
            appNameList.Add("GetConsumableList")
            appNameList.Add("GetCopyConfiguration")
            appNameList.Add("GetDevicePartsStatus")
            appNameList.Add("GetPanelSetting")
            appNameList.Add("GetStorageInf")
            appNameList.Add("GetDevicePermanentSetting_Tsi")
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetDevicePermanentSetting_Fax")
            appNameList.Add("GetBoxPermanentSetting")
            appNameList.Add("GetDeviceInfoDetail_SystemConnection")
            ' Only m_IsReadedAdminSet is set here, and the network flag is left unchanged.
            m_IsReadedAdminSet = True
            Return True
        End Function

        Protected Function GetAdminDataCommon() As Boolean
            ' Each step must succeed before the next one runs, and a False result is returned as
            ' is, without setting LastError in this method.
            If GetSupportMessage() = False Then
                Return False
            End If
            If GetDeviceInfoDetail_FwVersion() = False Then
                Return False
            End If
            If GetDeviceInfo_SupportFunction() = False Then
                Return False
            End If
            If GetDeviceInfo_ExtensionFunction() = False Then
                Return False
            End If
            ' This overload calls NetworkFax but not Fax at this point, and Fax is read near the
            ' end of the sequence.
            If GetDevicePermanentSetting_NetworkFax() = False Then
                Return False
            End If
            ' IsSupportIfax is read after GetDeviceInfo_SupportFunction has run earlier in this
            ' sequence. AndAlso skips the IFax request when the flag is False, so an unsupported
            ' IFax feature can never fail the sequence.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax AndAlso GetDevicePermanentSetting_IFax() = False Then
                Return False
            End If
            If GetDeviceInfo_Option() = False Then
                Return False
            End If
            If GetDeviceInfoDetail_MarketArea() = False Then
                Return False
            End If
            If GetDeviceStatus() = False Then
                Return False
            End If
            If GetCounter() = False Then
                Return False
            End If
            ' Administrator permanent settings are read after the status and counter steps in this
            ' sequence.
            If GetAdminPermanentSetting() = False Then
                Return False
            End If
            If GetSystemSetting() = False Then
                Return False
            End If
            If GetDateTimeSetting() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_Security() = False Then
                Return False
            End If
            If GetOperationLevelSetting() = False Then
                Return False
            End If
            If GetBoxConfiguration() = False Then
                Return False
            End If
            If GetConsumableList() = False Then
                Return False
            End If
            If GetCopyConfiguration() = False Then
                Return False
            End If
            If GetDevicePartsStatus() = False Then
                Return False
            End If
            If GetPanelSetting() = False Then
                Return False
            End If
            If GetStorageInf() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_Tsi() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_ReferLicence() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_AuthDevice() = False Then
                Return False
            End If
            ' Fax settings are read last, after every other step in the sequence has succeeded.
            If GetDevicePermanentSetting_Fax() = False Then
                Return False
            End If
            ' The flag is set only after every step has succeeded, so an early return leaves it as
            ' it was before the call.
            m_IsReadedAdminSet = True
            Return True
        End Function

    End Class
End Namespace
