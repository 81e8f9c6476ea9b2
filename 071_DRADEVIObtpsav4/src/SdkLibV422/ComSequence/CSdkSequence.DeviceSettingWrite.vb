' Partial class members that read device information and permanent settings into
' m_targetDevice.DeviceDataB02 and write edited settings from m_targetDevice.DeviceData back to
' the device. Every method builds an XML request string carrying m_AuthKey (write requests also
' carry m_LockKey), logs it, sends it through m_Req.Request under a command name, logs the reply
' and keeps it in m_Response. An acknowledged reply is parsed into the data objects by
' CMessageUtility. Any other reply is turned into m_Fault and passed to GetOpenApiError, and most
' methods then return False. The Tsi and program page name writers compare each DeviceData entry
' with the DeviceDataB02 entry at the same index, send only the entries that differ, and report
' progress through the NowExcutingStatus event.
Imports System.Threading


Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.AbbreviatedDialling
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility


Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV422.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Declaration"

        ''' <summary>
        ''' Raised with a progress string made of a resource message, the 1-based position of the
        ''' entry being written, a slash and the list count. In this code only WriteTsiSetting and
        ''' WriteProgramPageName raise it.
        ''' </summary>
        Public Event NowExcutingStatus As NowExcutingStatusEventHandler
#End Region


#Region "WritePowerSetting"
        ''' <summary>
        ''' Sends the Power permanent setting from DeviceData as one AppReqSetDevicePermanentSetting
        ''' request. Returns True when the device acknowledges it or when Power is Nothing. Returns
        ''' False on a non-ack reply or any exception, and logs the outcome under its own name
        ''' either way.
        ''' </summary>
        Public Function WritePowerSetting() As Boolean

            ' Both ids are passed unchanged to m_Req.Request; every request in this code uses zero
            ' for each.
            Const BUS_FUN_ID As Integer = 0
            Const UNIT_ID As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing Then
                Return True
            End If

            Try
                ' The Power object is serialized into XML by CMessageUtility and goes into
                ' placeholder {2}. String.Format inserts it verbatim, so it must already be
                ' well-formed markup.
                Dim reqStrMessage As String = CMessageUtility.GetPermanentSettingPowerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)

                Dim request As String = _
                    String.Format( _
                        "<AppReqSetDevicePermanentSetting>" & _
                        "<RequestItem>Power</RequestItem>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "{2}" & _
                        "</AppReqSetDevicePermanentSetting>" _
                    , m_AuthKey, m_LockKey, reqStrMessage)


                myLogger.XmlLog("WritePowerSetting_In", request)
                ' The command name passed first is the same as the outer element of the request
                ' string.
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", BUS_FUN_ID, UNIT_ID, request)
                myLogger.XmlLog("WritePowerSetting_Out", response)

                ' The raw reply is stored before it is checked, so callers can still inspect it
                ' after a failure.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WritePowerSetting", True)
                Else
                    ' m_Fault is set before GetOpenApiError is called, and this order is kept in
                    ' every failure branch of this code.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WritePowerSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' An exception from message building, the request or reply checking is logged as a
                ' failure and reported only as False; m_Fault is left as it was.
                log("WritePowerSetting", False)
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "GetDeviceInfoDetail"
        ''' <summary>
        ''' Reads the Version item and lets CMessageUtility.SetFwVersion fill DeviceGeneralInfo in
        ''' DeviceDataB02. m_ProductName is then copied from that same object, so it reflects the
        ''' value just parsed. Returns False on a non-ack, on a False from SetFwVersion, or on an
        ''' exception. Unlike the write methods, nothing here is reported through log.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean
            Dim request As String = _
                            String.Format( _
                        "<AppReqGetDeviceInfoDetail>" & _
                        "<RequestItem>Version</RequestItem>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim BUS_FUN_ID As Integer = 0
            Dim UNIT_ID As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", request)
                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", BUS_FUN_ID, UNIT_ID, request)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' SetFwVersion's Boolean result decides success. When it is False the method
                    ' returns False with m_Fault untouched, because this path is only reached
                    ' after an ack.
                    If CMessageUtility.SetFwVersion(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    Else
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Reads the Sensor item. On an ack, SetSensorColorSpace fills DeviceDetailInfo of
        ''' DeviceDataB02; nothing it returns is checked, so an ack alone yields True.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean
            Dim request As String = _
                            String.Format( _
                        "<AppReqGetDeviceInfoDetail>" & _
                        "<RequestItem>Sensor</RequestItem>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim BUS_FUN_ID As Integer = 0
            Dim UNIT_ID As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", request)
                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", BUS_FUN_ID, UNIT_ID, request)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetSensorColorSpace(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Same flow for the WebDav item: an ack is parsed into the NetworkSetting of
        ''' DeviceDataB02, and the parser does not affect the return value.
        ''' </summary>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean
            Dim request As String = _
                            String.Format( _
                        "<AppReqGetDeviceInfoDetail>" & _
                        "<RequestItem>WebDav</RequestItem>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim BUS_FUN_ID As Integer = 0
            Dim UNIT_ID As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", request)
                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", BUS_FUN_ID, UNIT_ID, request)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetWebDavSettingEnable(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function

#End Region


#Region "GetAdminPermanentSetting"

        ''' <summary>
        ''' Reads the Admin permanent setting into DeviceDataB02.PermanentSetting.Admin. The failure
        ''' paths differ. A parser failure returns False with no log call and no LastError. A
        ''' non-ack logs the failure and sets LastError to GETCONFIG. An exception only logs the
        ''' failure.
        ''' </summary>
        Public Function GetAdminPermanentSetting() As Boolean
            Dim request As String = _
                            String.Format( _
                        "<AppReqGetDevicePermanentSetting>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<RequestItem>Admin</RequestItem>" & _
                        "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim BUS_FUN_ID As Integer = 0
            Dim UNIT_ID As Integer = 0

            Try
                myLogger.XmlLog("GetAdminPermanentSetting_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", BUS_FUN_ID, UNIT_ID, request)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetAdminPermanentSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                        Return False
                    End If
                    log("GetAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAdminPermanentSetting", False)
                    ' Because this assignment comes after GetOpenApiError, GETCONFIG is what
                    ' LastError holds when this method returns False on a non-ack.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If
            Catch ex As Exception
                log("GetAdminPermanentSetting", False)
                Return False
            End Try

            Return True

        End Function

#End Region
#Region "GetDevicePermanentSetting Security"
        ''' <summary>
        ''' Reads the Security item into the Security setting of DeviceDataB02. If
        ''' SetSecuritySetting returns False, the whole call fails even though the device
        ''' acknowledged.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Security() As Boolean
            Dim request As String = _
                            String.Format( _
                        "<AppReqGetDevicePermanentSetting>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<RequestItem>Security</RequestItem>" & _
                        "</AppReqGetDevicePermanentSetting>" _
                    , m_AuthKey)
            Dim BUS_FUN_ID As Integer = 0
            Dim UNIT_ID As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", BUS_FUN_ID, UNIT_ID, request)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetSecuritySetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function
#End Region

#Region "ReferLicence"

        ''' <summary>
        ''' Reads ReferLicence into a fresh CReferLicenceSetting on DeviceDataB02. When
        ''' IsSupportReferLicence is False the method returns True without sending a request, so
        ''' callers see success for a device without the feature.
        ''' </summary>
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean

            If Not IsSupportReferLicence() Then
                Return True
            End If

            Dim request As String = _
                 String.Format( _
                  "<AppReqGetDevicePermanentSetting>" & _
                   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                   "<RequestItem>ReferLicence</RequestItem>" & _
                   "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim BUS_FUN_ID As Integer = 0
            Dim UNIT_ID As Integer = 0
            Dim iResult As Integer

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", BUS_FUN_ID, UNIT_ID, request)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The old object is dropped and a new one is created before parsing, so values
                    ' from an earlier read cannot carry over into this one.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New CReferLicenceSetting()
                    iResult = CMessageUtility.SetReferLicenceSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                Else
                    ' A non-ack does not return False here. The fault is recorded, and if reading
                    ' it throws, LastError becomes GET_REFERLICENCESETTING instead. Either way
                    ' control falls through to Return True. Only an exception outside this inner
                    ' block, such as one from the request, returns False.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Sends the ReferLicence setting from DeviceData in one request. It is skipped with True
        ''' when the device does not support it or when there are no groups to send.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean

            If Not IsSupportReferLicence() Then
                Return True
            End If

#Region "Init"
            Const BUS_FUN_ID As Integer = 0
            Const UNIT_ID As Integer = 0
#End Region

#Region "Expcetion and Cancel case"
            ' These checks run in order, so each property is read only after its parent is known
            ' not to be Nothing. An empty group list is treated the same as a missing one.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return True
            End If

#End Region

#Region "logic"
            Try
                ' The whole setting is handed to the serializer at once and goes out as one
                ' request, not one request per group.
                Dim strRefertLicense As String = CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)

                Dim request As String = _
                   String.Format( _
                       "<AppReqSetDevicePermanentSetting>" & _
                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                       "<LockKey>{1}</LockKey>" & _
                       "<RequestItem>ReferLicence</RequestItem>" & _
                       "{2}" & _
                       "</AppReqSetDevicePermanentSetting>" _
                        , m_AuthKey, m_LockKey, strRefertLicense)


                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", request)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", BUS_FUN_ID, UNIT_ID, request)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The log name differs from the method name, so entries for this call appear
                    ' under WriteReferLicenceSetting.
                    log("WriteReferLicenceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteReferLicenceSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("WriteReferLicenceSetting", False)
                Return False
            End Try

            Return True
#End Region
        End Function
#End Region

#Region "WriteWeeklyTimerSetting"
        ''' <summary>
        ''' Sends the WeeklyTimer setting in one request, with the same Nothing check, ack handling
        ''' and logging as WritePowerSetting.
        ''' </summary>
        Public Function WriteWeeklyTimerSetting() As Boolean

            Const BUS_FUN_ID As Integer = 0
            Const UNIT_ID As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then
                Return True
            End If

            Try
                Dim strWeeklyTimerMessage As String = CMessageUtility.GetPermanentSettingWeeklyTimerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace)

                Dim request As String = _
                    String.Format( _
                        "<AppReqSetDevicePermanentSetting>" & _
                        "<RequestItem>WeeklyTimer</RequestItem>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "{2}" & _
                        "</AppReqSetDevicePermanentSetting>" _
                    , m_AuthKey, m_LockKey, strWeeklyTimerMessage)


                myLogger.XmlLog("WriteWeeklyTimerSetting_In", request)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", BUS_FUN_ID, UNIT_ID, request)
                myLogger.XmlLog("WriteWeeklyTimerSetting_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteWeeklyTimerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteWeeklyTimerSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("WriteWeeklyTimerSetting", False)
                Return False
            End Try

            Return True

        End Function

#End Region


#Region "Tsi 2"
        ''' <summary>
        ''' Writes Tsi entries from two lists, TsiList first and then TsiConfiguration2.TsiList.
        ''' Each entry is compared by index with the matching DeviceDataB02 list, and only entries
        ''' whose Equals returns False are sent, one request per entry. The first non-ack stops the
        ''' method with False, so later entries are not written. For example, if TsiList holds
        ''' entries 0 to 4 and only entry 2 differs, one request is sent, preceded by a progress
        ''' event ending in 3/5.
        ''' </summary>
        Public Function WriteTsiSetting() As Boolean

            Const UNIT_ID As Integer = 0
            Const BUS_FUN_ID As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing Then
                Return True
            End If

            Dim Index As Integer

            'notify state change
            Dim NowExcutingStatus As String = CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
            ' The suffix is built once from the count of TsiList and is reused by the first loop
            ' only.
            Dim NowExcutingStaticSuffix As String = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count
            Try
                'write permanet
                For Index = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1
                    ' Each index is read from both lists, so the DeviceDataB02 list must hold at
                    ' least as many entries as the DeviceData list.
                    If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Item(Index).Equals( _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Item(Index)) Then 'notify state change
                        ' Progress is raised before the request is sent, so the event names the
                        ' entry being attempted, not one already written.
                        RaiseEvent NowExcutingStatus(NowExcutingStatus & CStr(Index + 1) & NowExcutingStaticSuffix)

                        ' Only this one entry is serialized; apart from that, the request has the
                        ' same shape as the other permanent-setting writes.
                        Dim strTsi As String = CMessageUtility.GetTsiSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Item(Index), m_MessageNamespace)
                        Dim request As String = _
                            String.Format( _
                                "<AppReqSetDevicePermanentSetting>" & _
                                "<RequestItem>Tsi</RequestItem>" & _
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                "<LockKey>{1}</LockKey>" & _
                                "{2}" & _
                                "</AppReqSetDevicePermanentSetting>" _
                            , m_AuthKey, m_LockKey, strTsi)


                        myLogger.XmlLog("WriteTsiSetting_In", request)
                        Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", BUS_FUN_ID, UNIT_ID, request)
                        myLogger.XmlLog("WriteTsiSetting_Out", response)

                        m_Response = response

                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            log("WriteTsiSetting", False)
                            Return False
                        End If
                    End If

                Next
                ' The second list is serialized with GetTsi2SettingMessage but uses the same
                ' command and the RequestItem Tsi. It runs only after every entry of the first
                ' list has been acknowledged or skipped.
                For Index = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1
                    If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Item(Index).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Item(Index)) Then
                        ' The progress text uses the second list's own count as its total.
                        RaiseEvent NowExcutingStatus(NowExcutingStatus & CStr(Index + 1) & "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count)
                        Dim strTsi As String = CMessageUtility.GetTsi2SettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Item(Index), m_MessageNamespace)
                        Dim request As String = _
                        String.Format( _
                            "<AppReqSetDevicePermanentSetting>" & _
                            "<RequestItem>Tsi</RequestItem>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "{2}" & _
                            "</AppReqSetDevicePermanentSetting>" _
                        , m_AuthKey, m_LockKey, strTsi)


                        myLogger.XmlLog("WriteTsiSetting_In", request)
                        Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", BUS_FUN_ID, UNIT_ID, request)
                        myLogger.XmlLog("WriteTsiSetting_Out", response)

                        m_Response = response

                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            log("WriteTsiSetting", False)
                            Return False
                        End If
                    End If
                Next

            Catch ex As Exception
                log("WriteTsiSetting", False)
                Return False
            End Try

            Return True
        End Function
#End Region


#Region "WriteWorkingDaySetting"
        ''' <summary>
        ''' Writes working-day data with AppReqSetWorkingDaySetting, one month per request, taking
        ''' the range from WorkingDaySettingList. With no Try in this method, an exception while
        ''' building or sending a month propagates to the caller. A non-ack stops at that month with
        ''' False, and the earlier months stay written.
        ''' </summary>
        Public Function WriteWorkingDaySetting() As Boolean

            Const UNIT_ID As Integer = 0
            Const BUS_FUN_ID As Integer = 0
            Dim message As String

            With m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                Dim numYearStart As Integer = .WorkingDaySettingList.GetStartYear
                Dim numMonthStart As Integer = .WorkingDaySettingList.GetStartMonth
                Dim numYearEnd As Integer = .WorkingDaySettingList.GetEndYear
                Dim numMonthEnd As Integer = .WorkingDaySettingList.GetEndMonth
                Dim numCurrentYear As Integer
                Dim numCurrentMonth As Integer
                ' Every month from the start year and month to the end year and month is sent.
                ' For example, a range of 2024/4 to 2024/6 sends three requests: 2024/4,
                ' 2024/5 and 2024/6.
                For numCurrentYear = numYearStart To numYearEnd
                    ' The inner bounds depend on the year: the start year begins at the start
                    ' month, the end year stops at the end month, and any year in between covers 1
                    ' to 12. For 2023/11 to 2024/2 that gives months 11, 12, 1 and 2, so four
                    ' requests. If the start comes after the end, no request is sent and True is
                    ' returned.
                    For numCurrentMonth = If(numCurrentYear = numYearStart, numMonthStart, 1) To If(numCurrentYear = numYearEnd, numMonthEnd, 12)
                        ' GetMonthlySetting supplies the data for the current year and month. The
                        ' year and month numbers are also sent as their own elements.
                        message = CMessageUtility.GetWorkingDaySettingListMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(numCurrentYear, numCurrentMonth), m_MessageNamespace)
                        Dim request As String = String.Format( _
                                "<AppReqSetWorkingDaySetting>" & _
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                "<LockKey>{1}</LockKey>" & _
                                "<Year>{2}</Year>" & _
                                "<Month>{3}</Month>" & _
                                "{4}" & _
                                "</AppReqSetWorkingDaySetting>" _
                                , m_AuthKey, m_LockKey, numCurrentYear, numCurrentMonth, message)
                        myLogger.XmlLog("WriteWorkingDaySetting_In", request)
                        Dim response As String = m_Req.Request("AppReqSetWorkingDaySetting", BUS_FUN_ID, UNIT_ID, request)
                        myLogger.XmlLog("WriteWorkingDaySetting_Out", response)
                        m_Response = response
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            log("WriteWorkingDaySetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            log("WriteWorkingDaySetting", False)
                            Return False
                        End If
                    Next
                Next
            End With
            Return True
        End Function
#End Region

#Region "WriteProgramPageName"

        ''' <summary>
        ''' Writes program page names that differ from DeviceDataB02, one request per name. The call
        ''' is skipped with True when AppReqSetProgramPageName is not in m_SupportApiList or the
        ''' DeviceData list is Nothing.
        ''' </summary>
        Public Function WriteProgramPageName() As Boolean
            'If CHECK Api is Support
            If Not m_SupportApiList.Contains("AppReqSetProgramPageName") Then
                Return True
            End If


            Const BUS_FUN_ID As Integer = 0
            Const UNIT_ID As Integer = 0
            Dim index As Integer
            If m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
                Return True
            End If
            'notify state change
            Dim NowExcutingStatus As String = CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            ' The progress total is the full list count, including unchanged entries that are
            ' skipped.
            Dim NowExcutingStaticSuffix As String = "/" & m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count

            Try
                For index = 0 To m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1

                    If Not m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(index).Equals(m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Item(index)) Then

                        RaiseEvent NowExcutingStatus(NowExcutingStatus & CStr(index + 1) & NowExcutingStaticSuffix)
                        ' The Index element comes from the CProgramPageName object, not from the
                        ' loop position, so the slot written follows the object's own Index.
                        Dim pname As CProgramPageName = m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(index)
                        ' Only the name passes through CMessageUtility.ToSafeHtml before it goes
                        ' into the Name element; the index and keys are inserted as they are.
                        Dim request As String = String.Format( _
                            "<AppReqSetProgramPageName>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<Index>{1}</Index>" & _
                            "<Name>{2}</Name>" & _
                            "<LockKey>{3}</LockKey>" & _
                            "</AppReqSetProgramPageName>" _
                            , m_AuthKey, pname.Index, CMessageUtility.ToSafeHtml(pname.Name), m_LockKey)
                        myLogger.XmlLog("WriteProgramPageName_In", request)
                        Dim response As String = m_Req.Request("AppReqSetProgramPageName", BUS_FUN_ID, UNIT_ID, request)
                        myLogger.XmlLog("WriteProgramPageName_Out", response)
                        m_Response = response
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            log("WriteProgramPageName", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            log("WriteProgramPageName", False)
                            Return False
                        End If
                        pname = Nothing
                    End If
                Next
            Catch ex As Exception
                ' A failure on any entry, whether a non-ack or an exception, ends the loop, so the
                ' names after it are not sent.
                log("WriteProgramPageName", False)
                Return False
            End Try

            Return True
        End Function
#End Region


    End Class

End Namespace
