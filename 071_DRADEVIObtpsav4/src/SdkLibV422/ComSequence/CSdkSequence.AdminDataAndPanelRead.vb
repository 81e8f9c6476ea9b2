' Reads administrator, network, panel and related settings from a device by exchanging XML
' messages through m_Req, and stores the parsed results in the m_targetDevice data tree. Each Get
' method builds a request that embeds m_AuthKey and logs it with the key masked. It sends the
' request, keeps the raw reply in m_Response and, on an ack, hands the reply to a CMessageUtility
' setter; otherwise it stores m_Fault, calls GetOpenApiError and returns False. GetAdminData and
' GetAdminDataCommon each come in two forms: one only appends step names to a StringCollection,
' the other runs the steps in order and stops at the first failure. GetWsdlInf caches a WSDL zip
' per host and falls back to a bundled zip.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Error
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserSetting.Temp
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserSetting.Permanent
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV422.ComSequence
Partial Public MustInherit Class CSdkSequence

    '[START] Admin Setting Read Flag
    '[END] Admin Setting Read Flag


    '[START] Member Value

    '[START] Logger
    Protected m_LogFolder As String
    '[END] Logger

    '[END] Member Value

    Public Function GetNetworkSetting_WebService() As Boolean
        Dim appRequestXml As String
        Dim session As Integer
        Dim responseXml As String

        'Send AppReqGetDeviceInfoDetail (WebService)
        appRequestXml = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        ' session and connectionID are both passed to m_Req.Request as zero, the same as in every
        ' other request in this class.
        session = 0
        Dim connectionID = 0

        ' Any exception from the request or from parsing ends in False with nothing logged and
        ' neither m_Fault nor LastError assigned. Only the logged copy of the request has the auth
        ' key replaced by asterisks; the XML that is sent still carries the real key.
        Try
            '[START] Get Request
            myLogger.XmlLog("GetNetworkSetting_WebService_In", Replace(appRequestXml, m_AuthKey, "********"))
            ' The message name is passed separately from the body. m_Response is assigned before
            ' the ack check, so the raw reply stays available even when it is a fault.
            responseXml = m_Req.Request("AppReqGetDeviceInfoDetail", session, connectionID, appRequestXml)
            myLogger.XmlLog("GetNetworkSetting_WebService_Out", responseXml)
            '[END] Get Request

            m_Response = responseXml

            'Receive the response
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                ' The setter fills the existing NetworkSetting object. Its return value is not
                ' checked, so any acknowledged reply leads to True.
                CMessageUtility.SetDeviceNetworkSetting_WebService(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '[START] Get Fault
                m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                '[END] Get Fault
                GetOpenApiError()
                ' LastError is not assigned on this path, unlike GetPowerSetting and the other
                ' permanent-setting readers below.
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same sequence as GetNetworkSetting_WebService, but it asks for the WindowsNetwork item and
    ''' parses the reply into the same NetworkSetting object.
    ''' </summary>
    Public Function GetNetworkSetting_WindowsNetwork() As Boolean
        Dim appRequestXml As String
        Dim session As Integer
        Dim responseXml As String

        'Send AppReqGetDeviceInfoDetail (WindowsNetwork)
        appRequestXml = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        session = 0
        Dim connectionID = 0

        Try
            '[START] Get Request
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", Replace(appRequestXml, m_AuthKey, "********"))
            responseXml = m_Req.Request("AppReqGetDeviceInfoDetail", session, connectionID, appRequestXml)
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", responseXml)
            '[END] Get Request

            m_Response = responseXml

            'Receive the response
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                ' As with the WebService reader, the setter's result is ignored, so an ack alone
                ' decides success.
                CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '[START] Get Fault
                m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                '[END] Get Fault
                GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a plan rather than reading anything: it appends step names in the order they should
    ''' run, never contacts the device and always returns True. Starting from an empty list, the
    ''' first entries are GetDeviceInfoDetail_System, GetAdminPermanentSetting and
    ''' GetDevicePermanentSetting_Scan, followed by whatever GetNetworkSetting adds at its position
    ''' and ending with GetDeviceInfoDetail_Bmlinks.
    ''' </summary>
    Public Function GetAdminData(ByRef appNameList As Specialized.StringCollection) As Boolean

        appNameList.Add("GetDeviceInfoDetail_System")

        appNameList.Add("GetAdminPermanentSetting")

        appNameList.Add("GetDevicePermanentSetting_Scan")

        appNameList.Add("GetPowerSetting")

        appNameList.Add("GetWeeklyTimerSetting")

        appNameList.Add("GetWorkingDaySetting")
        appNameList.Add("GetDevicePermanentSetting_ReferLicence")

        ' The overload that takes the list is called here so that its own step names land between
        ' the licence entry and GetAuthCapability, keeping the planned order.
        GetNetworkSetting(appNameList)

        appNameList.Add("GetAuthCapability")

        appNameList.Add("GetDevicePermanentSetting_Authentication")

        appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
        appNameList.Add("GetDeviceInfoDetail_CertificateVerification")
        appNameList.Add("GetDeviceInfoDetail_Ssdp")

        appNameList.Add("GetDeviceInfoDetail_Bmlinks")

        ' Both read flags are set as soon as the step list is built, not after the listed steps
        ' have run.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True
        Return True

    End Function

    ''' <summary>
    ''' Runs the admin reads directly in a fixed order. The first failing step ends the call, and
    ''' later steps are not attempted. Data written into m_targetDevice by the steps that already
    ''' succeeded stays in place. This form also reads Fax and box settings, which the list form
    ''' does not name.
    ''' </summary>
    Public Function GetAdminData() As Boolean

        If Not GetDeviceInfoDetail_System() Then
            Return False
        End If

        If Not GetAdminPermanentSetting() Then
            Return False
        End If

        If Not GetDevicePermanentSetting_Scan() Then
            Return False
        End If

        If Not GetDevicePermanentSetting_Fax() Then
            Return False
        End If

        If Not GetPowerSetting() Then
            Return False
        End If

        If Not GetWeeklyTimerSetting() Then
            Return False
        End If

        If Not GetWorkingDaySetting() Then
            Return False
        End If

        If Not GetDevicePermanentSetting_ReferLicence() Then
            Return False
        End If

        If Not GetNetworkSetting() Then
            Return False
        End If

        ' Only the last three steps assign LastError here, and they overwrite whatever code the
        ' failing step set itself.
        If Not GetAuthCapability() Then
            LastError = ESDKLIBERROR.GETAUTH_CAPA
            Return False
        End If

        If Not GetDevicePermanentSetting_Authentication() Then
            LastError = ESDKLIBERROR.GETAUTH
            Return False
        End If

        If Not GetBoxPermanentSetting() Then
            LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If

        ' The flags are set only after every step above has returned True.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True
        Return True

    End Function

    '[START] POWER
    Public Function GetPowerSetting() As Boolean


        ' Reads the Power permanent setting into PermanentSetting.Power. A fault reply logs a
        ' failure and sets LastError to GET_POWER.
        Dim appRequestXml As String
        Dim session As Integer
        Dim responseXml As String

        'Send AppRequestGetPowerSetting 
        appRequestXml = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Power</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        session = 0
        Dim connectionID = 0


        Try
            '[START] Get Request
            myLogger.XmlLog("GetPowerSetting_In", Replace(appRequestXml, m_AuthKey, "********"))
            responseXml = m_Req.Request("AppReqGetDevicePermanentSetting", session, connectionID, appRequestXml)
            myLogger.XmlLog("GetPowerSetting_Out", responseXml)
            '[END] Get Request

            m_Response = responseXml

            'Receive ResponseGetPowerSetting
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                ' A parse failure returns False without logging and without setting m_Fault or
                ' LastError. Only the device-fault branch below sets those.
                If Not CMessageUtility.SetPowerSetting(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
                    Return False
                End If
                log("GetPowerSetting", True)
            Else
                '[START] Get Fault
                m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                '[END] Get Fault
                GetOpenApiError()
                log("GetPowerSetting", False)
                LastError = ESDKLIBERROR.GET_POWER
                Return False
            End If

            Return True

        Catch ex As Exception
            ' The exception path logs the failure but leaves LastError unchanged.
            log("GetPowerSetting", False)
            Return False
        End Try

    End Function
    '[END] POWER

    '[START] Weekly Timer
    Public Function GetWeeklyTimerSetting() As Boolean

        ' Reads the weekly timer into PermanentSetting.WeeklyTimer. Unlike the Power request, this
        ' request also carries BackUp set to true and a BackUpPassword element.
        Dim appRequestXml As String
        Dim session As Integer
        Dim responseXml As String

        'Send AppRequestGetWeeklyTimerSetting 
        appRequestXml = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword><RequestItem>WeeklyTimer</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        session = 0
        Dim connectionID = 0

        Try
            '[START] Get Request
            myLogger.XmlLog("GetWeeklyTimerSetting_In", Replace(appRequestXml, m_AuthKey, "********"))
            responseXml = m_Req.Request("AppReqGetDevicePermanentSetting", session, connectionID, appRequestXml)
            myLogger.XmlLog("GetWeeklyTimerSetting_Out", responseXml)
            '[END] Get Request

            m_Response = responseXml

            'Receive ResponseGetWeeklyTimerSetting
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                ' As in GetPowerSetting, a setter failure returns False with no log entry.
                If Not CMessageUtility.SetWeeklyTimer(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then
                    Return False
                End If
                log("GetWeeklyTimerSetting", True)
            Else
                '[START] Get Fault
                m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                '[END] Get Fault
                GetOpenApiError()
                ' A fault reply sets LastError to GET_WEEKLYTIMER. An exception sets no error
                ' code.
                log("GetWeeklyTimerSetting", False)
                LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                Return False
            End If

            Return True

        Catch ex As Exception
            log("GetWeeklyTimerSetting", False)
            Return False
        End Try

    End Function
    '[END] Weekly Timer

    '[START] Working Day
    Public Function GetWorkingDaySetting() As Boolean


        ' Requests working-day data one month at a time across three consecutive years. With start
        ' year Y, it asks for months 1 to 12 of Y, Y+1 and Y+2, which is 36 requests.
        Dim appRequestXml As String
        Dim lastMonth As Integer
        Dim session As Integer
        Dim responseXml As String
        Dim year As Integer
        Dim month As Integer
        Dim i As Integer

        appRequestXml = ""
        session = 0
        Dim connectionID = 0

        ' The range is anchored on getWorkingDayStartYear. lastMonth holds the final year of the
        ' range, not a month: start year plus 3 minus 1, so three years in total.
        year = getWorkingDayStartYear()
        lastMonth = year + 3 - 1

        Try
            ' The list is replaced by a new empty collection before any request is made, so
            ' entries from an earlier call do not carry over. Each monthly reply is parsed into
            ' the parent WorkingDaySetting object.
            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New CWorkingDaySettingCollection

            ' The outer variable i is the year and month runs 1 to 12. Both are sent as plain
            ' integers without zero padding, so March goes out as 3.
            For i = year To lastMonth
                For month = 1 To 12

                    appRequestXml = ""

                    'Send AppRequestGetWorkingDaySetting
                    appRequestXml = String.Format("<AppReqGetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Year>{1}</Year><Month>{2}</Month></AppReqGetWorkingDaySetting>", m_AuthKey, i.ToString, month.ToString)

                    '[START] Get Request
                    myLogger.XmlLog("GetWorkingDaySetting_In", Replace(appRequestXml, m_AuthKey, "********"))
                    responseXml = m_Req.Request("AppReqGetWorkingDaySetting", session, connectionID, appRequestXml)
                    myLogger.XmlLog("GetWorkingDaySetting_Out", responseXml)
                    '[END] Get Request

                    m_Response = responseXml

                    'Receive ResponseGetWorkingDaySetting
                    If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                        ' A parse failure stops the whole loop at once, without logging or setting
                        ' LastError. Months not yet requested are skipped.
                        If Not CMessageUtility.SetWorkingDaySetting(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) Then
                            Return False
                        End If
                    Else
                        '[START] Get Fault
                        m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                        '[END] Get Fault
                        GetOpenApiError()
                        ' A fault on any single month aborts the remaining requests and reports
                        ' GET_WORKINGDAY.
                        log("GetWorkingDaySetting", False)
                        LastError = ESDKLIBERROR.GET_WORKINGDAY
                        Return False
                    End If
                Next
            Next
            ' Success is logged once, after all 36 months have been read.
            log("GetWorkingDaySetting", True)

            Return True
        Catch ex As Exception
            log("GetWorkingDaySetting", False)
            LastError = ESDKLIBERROR.GET_WORKINGDAY
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The start year comes from the local clock's current date.
    ''' </summary>
    Protected Function getWorkingDayStartYear() As Integer
        Return Today.Year
    End Function

    ''' <summary>
    ''' Appends the common step names without contacting the device and always returns True. These
    ''' names do not match the direct GetAdminDataCommon exactly: this list also names
    ''' GetDeviceInfoDetail_System, GetEnableFunctionInfo, GetEnableFunctionInfo2,
    ''' GetBoxPermanentSetting and GetDeviceInfoDetail_SystemConnection. It also adds the IFax step
    ''' without any condition.
    ''' </summary>
    Protected Function GetAdminDataCommon(ByRef appNameList As Specialized.StringCollection) As Boolean


        appNameList.Add("GetSupportMessage")


        appNameList.Add("GetDeviceInfoDetail_FwVersion")


        appNameList.Add("GetDeviceInfo_SupportFunction")


        appNameList.Add("GetDeviceInfo_ExtensionFunction")

        appNameList.Add("GetDevicePermanentSetting_Fax")


        appNameList.Add("GetDevicePermanentSetting_NetworkFax")

        appNameList.Add("GetDevicePermanentSetting_IFax")
        appNameList.Add("GetDeviceInfo_Option")
        appNameList.Add("GetDeviceInfoDetail_MarketArea")
        appNameList.Add("GetDeviceStatus")
        appNameList.Add("GetCounter")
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

        ' Only the admin flag is set here. The network flag is left as it is.
        m_IsReadedAdminSet = True

        Return True
    End Function

    ''' <summary>
    ''' Runs the common reads in order and returns False at the first step that fails. No LastError
    ''' is assigned in this method, so any error code comes from the failing step.
    ''' </summary>
    Protected Function GetAdminDataCommon() As Boolean
        If Not GetSupportMessage() Then
            Return False
        End If

        If Not GetDeviceInfoDetail_FwVersion() Then
            Return False
        End If

        If Not GetDeviceInfo_SupportFunction() Then
            Return False
        End If

        If Not GetDeviceInfo_ExtensionFunction() Then
            Return False
        End If

        If Not GetDevicePermanentSetting_NetworkFax() Then
            Return False
        End If

        ' The IFax read runs only when IsSupportIfax is true in the device data. That data must
        ' already be filled in by the time this line runs, so this check has to stay after the
        ' support-function step.
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
            If Not GetDevicePermanentSetting_IFax() Then
                Return False
            End If
        End If

        If Not GetDeviceInfo_Option() Then
            Return False
        End If

        If Not GetDeviceInfoDetail_MarketArea() Then
            Return False
        End If

        If Not GetDeviceStatus() Then
            Return False
        End If

        If Not GetCounter() Then
            Return False
        End If

        If Not GetAdminPermanentSetting() Then
            Return False
        End If

        If Not GetSystemSetting() Then
            Return False
        End If

        If Not GetDateTimeSetting() Then
            Return False
        End If

        If Not GetDevicePermanentSetting_Security() Then
            Return False
        End If

        If Not GetOperationLevelSetting() Then
            Return False
        End If

        If Not GetBoxConfiguration() Then
            Return False
        End If

        If Not GetConsumableList() Then
            Return False
        End If

        If Not GetCopyConfiguration() Then
            Return False
        End If

        If Not GetDevicePartsStatus() Then
            Return False
        End If

        If Not GetPanelSetting() Then
            Return False
        End If

        If Not GetStorageInf() Then
            Return False
        End If

        If Not GetDevicePermanentSetting_Tsi() Then
            Return False
        End If

        If Not GetDevicePermanentSetting_ReferLicence() Then
            Return False
        End If

        If Not GetDevicePermanentSetting_AuthDevice() Then
            Return False
        End If

        If Not GetDevicePermanentSetting_Fax() Then
            Return False

        End If

        ' The flag is set only when every step, including the optional IFax read, has succeeded.
        m_IsReadedAdminSet = True

        Return True
    End Function

    Protected Function GetWsdlInf() As Boolean


        'Get Wsdl Infomation to Device
        Dim appRequestXml As String
        ' session and connectionID are both sent as zero, as in the other requests.
        Dim session As Integer
        Dim responseXml As String
        Dim ipString As String
        Dim zipPath As String
        ' firstReadSuccess becomes False when the device cannot supply a usable zip, which
        ' switches the method to the bundled fallback.
        Dim firstReadSuccess As Boolean = True
        Dim connectionID = 0
        Dim wsdlFolderPath As String = ""

        'Send AppRequestGetWsdl 
        appRequestXml = String.Format("<AppReqGetWsdl><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><Type>All</Type></AppReqGetWsdl>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)
        ' The request carries the Major and Minor numbers from m_OapVersion and asks for Type All.
        session = 0
        connectionID = 0

        ' Colons in the host address are turned into underscores so the address can be used as a
        ' folder name. For example, fe80::1 becomes fe80__1 under WsdlCacheFolderPath.
        ipString = m_DeviceManagementInfo.HostAddress
        If ipString.IndexOf(":") > -1 Then
            ipString = Replace(ipString, ":", "_")
        End If

        Try

            ' The cache root is created first and the per-host folder second. Both the downloaded
            ' zip and its extracted files live in the per-host folder.
            wsdlFolderPath = Me.WsdlCacheFolderPath & "\" & ipString
            If IO.Directory.Exists(Me.WsdlCacheFolderPath) = False Then
                IO.Directory.CreateDirectory(Me.WsdlCacheFolderPath)
            End If
            If IO.Directory.Exists(wsdlFolderPath) = False Then
                IO.Directory.CreateDirectory(wsdlFolderPath)
            End If

            zipPath = wsdlFolderPath + "\WSDL.zip"
            '[START] Get Request
            myLogger.XmlLog("GetWsdlInf_In", Replace(appRequestXml, m_AuthKey, "********"))
            ' Unlike the other requests, this call also receives zipPath and False as extra
            ' arguments.
            responseXml = m_Req.Request("AppReqGetWsdl", session, connectionID, appRequestXml, zipPath, False)
            myLogger.XmlLog("GetWsdlInf_Out", responseXml)
            '[END] Get Request

            m_Response = responseXml

            'Receive ResponseGetWsdl
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then

                ' An ack is not enough on its own: the zip must exist at zipPath after the
                ' request. If it is missing, the method falls back to the bundled copy without
                ' reporting a fault.
                If IO.File.Exists(zipPath) Then
                    'Extract Data
                    DRADEVIO.bt.psa.v4.Utility.CZipUtility.ExtractZip(zipPath, wsdlFolderPath)
                    log("GetWsdlInf", True)
                Else
                    firstReadSuccess = False
                End If
            Else
                '[START] Get Fault
                m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                '[END] Get Fault
                GetOpenApiError()
                log("GetWsdl", False)
                ' A fault reply sets LastError to GET_OPTION but does not return. The fallback
                ' below can still extract the bundled zip and return True, leaving that error code
                ' in place.
                LastError = ESDKLIBERROR.GET_OPTION
                firstReadSuccess = False
            End If

            If firstReadSuccess = False Then
                ' The fallback zip is read from m_DataFolder and extracted into the same per-host
                ' folder. If that file is also missing, the method fails with GET_OPTION.
                zipPath = m_DataFolder & "\Define\SymenexBkPh10Plugin\WSDL\wsdl_donaubk.zip"
                If IO.File.Exists(zipPath) Then
                    log("GetWsdlInf", True)
                Else
                    log("GetWsdl", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                'Extract Data
                DRADEVIO.bt.psa.v4.Utility.CZipUtility.ExtractZip(zipPath, wsdlFolderPath)
            End If

            ' m_LogFolder is compressed on both success paths, whether the zip came from the
            ' device or from the fallback.
            DRADEVIO.bt.psa.v4.Utility.CZipUtility.CompressZip(m_LogFolder)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the Panel permanent setting into PermanentSetting.Panel. A fault reply reports
    ''' GET_OPTION.
    ''' </summary>
    Public Function GetPanelSetting() As Boolean


        Dim appRequestXml As String
        Dim session As Integer
        Dim responseXml As String

        'Send AppReqGetDevicePermanentSetting (Panel)
        appRequestXml = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Panel</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        session = 0
        Dim connectionID = 0

        Try
            '[START] Get Request
            myLogger.XmlLog("GetPanelSetting_In", Replace(appRequestXml, m_AuthKey, "********"))
            responseXml = m_Req.Request("AppReqGetDevicePermanentSetting", session, connectionID, appRequestXml)
            myLogger.XmlLog("GetPanelSetting_Out", responseXml)
            '[END] Get Request

            m_Response = responseXml

            'Receive ResponseGetPanelSetting
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                ' A parse failure returns False without logging or setting an error code.
                If Not CMessageUtility.SetPanelSetting(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) Then
                    Return False
                End If
                log("GetPanelSetting", True)
            Else
                '[START] Get Fault
                m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                '[END] Get Fault
                GetOpenApiError()
                log("GetPanelSetting", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True

        Catch ex As Exception
            log("GetPanelSetting", False)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Reads storage information with a request that also carries the BackUp and BackUpPassword
    ''' elements. The result goes into m_targetDevice.AdminDeviceInfo.StorageInf, not into the
    ''' DeviceDataB02 tree.
    ''' </summary>
    Public Function GetStorageInf() As Boolean

        Dim appRequestXml As String
        Dim session As Integer
        Dim responseXml As String

        'Send AppReqGetDeviceInfoDetail (Storage)
        appRequestXml = String.Format("<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Storage</RequestItem><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AppReqGetDeviceInfoDetail>", m_AuthKey)
        session = 0
        Dim connectionID = 0

        Try
            '[START] Get Request
            myLogger.XmlLog("GetStorageInf_In", Replace(appRequestXml, m_AuthKey, "********"))
            responseXml = m_Req.Request("AppReqGetDeviceInfoDetail", session, connectionID, appRequestXml)
            myLogger.XmlLog("GetStorageInf_Out", responseXml)
            '[END] Get Request

            m_Response = responseXml

            'Receive ReponseGetStorageInf
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                ' The log entries for this method use the label GetStorageSetting rather than the
                ' method name, so search the logs by that label.
                If Not CMessageUtility.SetStorageInf(responseXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StorageInf) Then
                    Return False
                End If
                log("GetStorageSetting", True)
            Else
                '[START] Get Fault
                m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                '[END] Get Fault
                GetOpenApiError()
                log("GetStorageSetting", False)
                ' A fault reply reports GET_OPTION. Parse failures and exceptions leave LastError
                ' unchanged.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True

        Catch ex As Exception
            log("GetStorageSetting", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends AppReqGetCopyProgramConfiguration with only the operator info and stores the parsed
    ''' result under DeviceDataB02.Address.CopyConfiguration.
    ''' </summary>
    Public Function GetCopyConfiguration() As Boolean


        Dim appRequestXml As String
        Dim session As Integer
        Dim responseXml As String

        'Send AppReqGetCopyProgramConfiguration
        appRequestXml = String.Format("<AppReqGetCopyProgramConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetCopyProgramConfiguration>", m_AuthKey)
        session = 0
        Dim connectionID = 0

        Try
            '[START] Get Request
            myLogger.XmlLog("GetCopyConfiguration_In", Replace(appRequestXml, m_AuthKey, "********"))
            responseXml = m_Req.Request("AppReqGetCopyProgramConfiguration", session, connectionID, appRequestXml)
            myLogger.XmlLog("GetCopyConfiguration_Out", responseXml)
            '[END] Get Request

            m_Response = responseXml

            'Receive ReponseGetCopyConfiguration
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                If Not CMessageUtility.SetCopyConfiguration(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.CopyConfiguration) Then
                    Return False
                End If
                log("GetCopyConfiguration", True)
            Else
                '[START] Get Fault
                m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                '[END] Get Fault
                GetOpenApiError()
                log("GetCopyConfiguration", False)
                ' A fault reply reports GETCONFIG. Parse failures and exceptions leave LastError
                ' unchanged.
                LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If

            Return True

        Catch ex As Exception
            log("GetCopyConfiguration", False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Reads the Alert permanent setting into PermanentSetting.Alert. Neither form of GetAdminData
    ''' or GetAdminDataCommon shown here calls it or lists it.
    ''' </summary>
    Public Function GetAlertSetting() As Boolean


        Dim appRequestXml As String
        Dim session As Integer
        Dim responseXml As String

        'Send AppReqGetDevicePermanentSetting (Alert)
        appRequestXml = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Alert</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        session = 0
        Dim connectionID = 0

        Try
            '[START] Get Request
            myLogger.XmlLog("GetAlertSetting_In", Replace(appRequestXml, m_AuthKey, "********"))
            responseXml = m_Req.Request("AppReqGetDevicePermanentSetting", session, connectionID, appRequestXml)
            myLogger.XmlLog("GetAlertSetting_Out", responseXml)
            '[END] Get Request

            m_Response = responseXml

            'Receive ResponseGetAlertSetting
            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                ' A parse failure returns False without logging. A fault reply below reports
                ' GET_OPTION.
                If Not CMessageUtility.SetAlertSetting(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) Then
                    Return False
                End If
                log("GetAlertSetting", True)
            Else
                '[START] Get Fault
                m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                '[END] Get Fault
                GetOpenApiError()
                log("GetAlertSetting", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True

        Catch ex As Exception
            log("GetAlertSetting", False)
            Return False
        End Try

    End Function

End Class
End Namespace
