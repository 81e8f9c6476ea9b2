' Sends device settings to the device and reads device details back, as XML request strings passed
' through m_Req, one request per setting item. Writers take values from m_targetDevice.DeviceData
' and send them with both m_AuthKey and m_LockKey; readers send only m_AuthKey and parse the reply
' into m_targetDevice.DeviceDataB02. Each request follows the same path: build the XML, log it,
' call m_Req.Request with zero timeout and retry arguments, log the reply, store it in m_Response,
' then test IsAck; on a non-ack most methods fill m_Fault, call GetOpenApiError and return False.
' The per-item writers compare each DeviceData entry with the DeviceDataB02 entry at the same
' index, so DeviceDataB02 must be read first, and they raise NowExcutingStatus for progress.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.AuthFilter
Imports DRADEVIO.OpenAPISDK.BaseLayer.AuthMng
Imports DRADEVIO.OpenAPISDK.BaseLayer.HttpEngine
Imports DRADEVIO.OpenAPISDK.Util.Log
Imports DRADEVIO.OpenAPISDK.Util.Netlib
Imports DRADEVIO.OpenAPISDK.Util.Retry
Imports DRADEVIO.OpenAPISDK.WebApiUtil
Imports DRADEVIO.bt.psa.v4.DataConvertV50
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Raised by WriteTsiSetting and WriteProgramPageName before each changed entry is sent,
        ''' with text of the form resource message, then the one-based index, then "/" and the list
        ''' count.
        ''' </summary>
        Public Event NowExcutingStatus As NowExcutingStatusEventHandler

        ''' <summary>
        ''' Sends the Power part of the permanent setting; returns True when there is nothing to
        ''' send or the device acknowledges, False on a fault reply or any exception.
        ''' </summary>
        Public Function WritePowerSetting() As Boolean
            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            ' A missing Power object means no change was requested, so no request is sent and the
            ' result is success.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing) Then
                Return True
            End If

            Try
                ' The setting body is built by CMessageUtility in the device's message namespace
                ' and is placed after the LockKey element in the request.
                Dim body As String = CMessageUtility.GetPermanentSettingPowerMessage _
                    (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)
                Dim _request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Power</RequestItem>" & _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                                       m_AuthKey, m_LockKey, body)
                myLogger.XmlLog("WritePowerSetting_In", _request)

                ' Both arguments are passed as zero here, as in every request in these methods.
                Dim _response As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, retryCount, _request)
                myLogger.XmlLog("WritePowerSetting_Out", _response)
                ' m_Response always holds the raw reply of the most recent request, so after a
                ' failed sequence it shows the reply that stopped it.
                m_Response = _response

                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                    log("WritePowerSetting", True)
                Else
                    ' The fault is parsed from the same namespaced reply and kept in m_Fault
                    ' before GetOpenApiError runs, so GetOpenApiError can read it.
                    m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                    GetOpenApiError()

                    log("WritePowerSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Any exception, including one thrown while building the body, is reported as a
                ' failed write and is not rethrown.
                log("WritePowerSetting", False)

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the version details and writes them into DeviceDataB02's general device info; it
        ''' also caches the product name from that object in m_ProductName.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean

            Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Version</RequestItem>" +
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
                                    m_AuthKey)

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0


            Try
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", _request)
                Dim _response As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retryCount, _request)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", _response)
                m_Response = _response

                If (CMessageUtility.IsAck(_response, m_MessageNamespace)) Then
                    ' A parse failure returns False without filling m_Fault, so m_Fault then still
                    ' holds whatever an earlier call left there.
                    If (Not CMessageUtility.SetFwVersion(_response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo)) Then
                        Return False
                    End If

                    '製品名を保持
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName

                Else
                    m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                    GetOpenApiError()

                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the sensor details and passes them to SetSensorColorSpace on DeviceDataB02's
        ''' detail info.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean

            Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Sensor</RequestItem>" +
                                                   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
                                                   m_AuthKey)

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", _request)
                Dim _response As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retryCount, _request)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", _response)
                m_Response = _response

                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                    ' The return value of SetSensorColorSpace is not checked, so an acknowledged
                    ' reply alone makes the method return True.
                    CMessageUtility.SetSensorColorSpace(_response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
                Else
                    m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                    GetOpenApiError()

                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Reads the WebDav details and passes them to SetWebDavSettingEnable on DeviceDataB02's
        ''' network setting; as with the sensor read, only the ack decides the result.
        ''' </summary>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean
            Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebDav</RequestItem>" +
                                                   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
                                                   m_AuthKey)

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", _request)
                Dim _response As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retryCount, _request)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", _response)
                m_Response = _response

                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                    CMessageUtility.SetWebDavSettingEnable(_response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                    GetOpenApiError()

                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Admin permanent setting into DeviceDataB02; this is the only reader here that
        ''' also writes a success or failure log entry and sets LastError.
        ''' </summary>
        Public Function GetAdminPermanentSetting() As Boolean

            Dim _request As String = String.Format("<AppReqGetDevicePermanentSetting>" + _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Admin</RequestItem>" + _
                    "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            Try
                myLogger.XmlLog("GetAdminPermanentSetting_In", _request)
                Dim _response As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, retryCount, _request)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", _response)
                m_Response = _response

                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                    ' If the reply is acknowledged but cannot be applied, the method returns False
                    ' without a log entry and without setting LastError.
                    If (Not CMessageUtility.SetAdminPermanentSetting(_response, m_MessageNamespace, _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin)) Then
                        Return False
                    End If
                    log("GetAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                    GetOpenApiError()

                    log("GetAdminPermanentSetting", False)
                    ' LastError is set to GETCONFIG only on a fault reply, after GetOpenApiError
                    ' has run.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetAdminPermanentSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the Security permanent setting into DeviceDataB02; acknowledged but unparseable
        ''' replies and fault replies both return False, and only the fault path fills m_Fault.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Security() As Boolean

            Dim _request As String = String.Format("<AppReqGetDevicePermanentSetting>" + _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Security</RequestItem>" + _
                    "</AppReqGetDevicePermanentSetting>",
                    m_AuthKey)

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", _request)
                Dim _response As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, retryCount, _request)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", _response)
                m_Response = _response

                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                    If (Not CMessageUtility.SetSecuritySetting(_response, m_MessageNamespace, _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security)) Then
                        Return False
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                    GetOpenApiError()

                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the ReferLicence permanent setting into DeviceDataB02 when the device supports it.
        ''' </summary>
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean

            ' When the device lacks ReferLicence support no request is sent and True is returned,
            ' so a sequence calling this keeps going.
            If (Me.IsSupportReferLicence() = False) Then
                Return True
            End If

            Dim _request As String = String.Format("<AppReqGetDevicePermanentSetting>" + _
               "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>ReferLicence</RequestItem>" + _
                   "</AppReqGetDevicePermanentSetting>",
                   m_AuthKey)

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", _request)
                Dim _response As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, retryCount, _request)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", _response)
                m_Response = _response

                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then

                    ' The setting object is replaced by a fresh instance before parsing, so
                    ' entries from an earlier read cannot mix with the new reply.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New DataObjectV515s.Device.AdminSetting.Permanent.CReferLicenceSetting

                    ' The value returned by SetReferLicenceSetting is stored but not used to
                    ' decide the result.
                    Dim retVal As Integer = CMessageUtility.SetReferLicenceSetting(_response, m_MessageNamespace, _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                Else
                    ' On a fault reply the method still returns True; LastError becomes
                    ' GET_REFERLICENCESETTING only when parsing the fault or GetOpenApiError
                    ' throws.
                    Try
                        m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                        LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Writes the ReferLicence setting from DeviceData in a single request when the device
        ''' supports it and there is at least one group to send.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean

            If (Me.IsSupportReferLicence() = False) Then
                Return True
            End If

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            ' The three checks make a missing setting, a missing group list and an empty group
            ' list all count as nothing to send, returning True without a request.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing) Then
                Return True
            End If
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing) Then
                Return True
            End If
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0) Then
                Return True
            End If

            Try
                ' The whole ReferLicence setting, with all its groups, goes in one body, unlike
                ' the Tsi and page-name writers, which send one request per changed entry.
                Dim body As String = CMessageUtility.GetReferLicenceSettingMessage _
                    (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)

                Dim _request As String = String.Format("<AppReqSetDevicePermanentSetting>" + _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>ReferLicence</RequestItem>" + _
                    "{2}</AppReqSetDevicePermanentSetting>",
                    m_AuthKey, m_LockKey, body)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", _request)

                Dim _response As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, retryCount, _request)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", _response)
                m_Response = _response

                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                    ' The log uses the name WriteReferLicenceSetting, not the method name, on
                    ' every outcome.
                    log("WriteReferLicenceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                    GetOpenApiError()

                    log("WriteReferLicenceSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("WriteReferLicenceSetting", False)

                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes the WeeklyTimer part of the permanent setting in one request; a missing
        ''' WeeklyTimer object returns True without contacting the device.
        ''' </summary>
        Public Function WriteWeeklyTimerSetting() As Boolean
            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing) Then
                Return True
            End If
            Try
                Dim body As String = CMessageUtility.GetPermanentSettingWeeklyTimerMessage _
                    (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace)
                Dim _request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>WeeklyTimer</RequestItem>" & _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                                       m_AuthKey, m_LockKey, body)
                myLogger.XmlLog("WriteWeeklyTimerSetting_In", _request)

                Dim _response As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, retryCount, _request)
                myLogger.XmlLog("WriteWeeklyTimerSetting_Out", _response)
                m_Response = _response

                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                    log("WriteWeeklyTimerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                    GetOpenApiError()

                    log("WriteWeeklyTimerSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("WriteWeeklyTimerSetting", False)

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Writes Tsi entries one request at a time, first from TsiList and then from
        ''' TsiConfiguration2.TsiList, sending only entries that differ from DeviceDataB02 at the
        ''' same index.
        ''' </summary>
        Public Function WriteTsiSetting() As Boolean
            Dim i As Integer

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            ' Only the Tsi object itself is checked for Nothing; TsiList and TsiConfiguration2 are
            ' used directly below.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing) Then
                Return True
            End If
            Dim strMsg As String
            Dim strBody As String
            'STEP1 登録処理開始メッセージ送信
            strMsg = CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
            ' Holds "/" plus the list count for the progress text; with three entries where only
            ' the second differs, a single event carries the message followed by "2/3".
            strBody = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count

            Try
                For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1
                    ' Entries that Equals reports as unchanged are skipped without a request or
                    ' event, so progress numbers can jump. This relies on DeviceDataB02 holding an
                    ' entry at every index of the DeviceData list.
                    If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Item(i).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Item(i)) = False) Then
                        RaiseEvent NowExcutingStatus(strMsg & CStr(i + 1) & strBody)

                        Dim body As String = CMessageUtility.GetTsiSettingMessage _
                                                (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Item(i), m_MessageNamespace)
                        Dim _request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem>" & _
                                                               "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                                               m_AuthKey, m_LockKey, body)
                        myLogger.XmlLog("WriteTsiSetting_In", _request)

                        Dim _response As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, retryCount, _request)
                        myLogger.XmlLog("WriteTsiSetting_Out", _response)
                        m_Response = _response

                        If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                            GetOpenApiError()

                            log("WriteTsiSetting", False)
                            ' The first rejected entry ends the method; later entries, including
                            ' the whole second list, are not sent.
                            Return False
                        End If
                    End If
                Next
                ' The progress counter restarts for the second list with its own count, while the
                ' message text stays the one loaded for the first list.
                strBody = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count
                For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1
                    If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Item(i).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Item(i)) = False) Then
                        RaiseEvent NowExcutingStatus(strMsg & CStr(i + 1) & strBody)

                        ' Second-list entries use GetTsi2SettingMessage but the same request name
                        ' and RequestItem Tsi as the first list.
                        Dim body As String = CMessageUtility.GetTsi2SettingMessage _
                                                (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Item(i), m_MessageNamespace)
                        Dim _request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem>" & _
                                                               "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                                               m_AuthKey, m_LockKey, body)
                        myLogger.XmlLog("WriteTsiSetting_In", _request)

                        Dim _response As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, retryCount, _request)
                        myLogger.XmlLog("WriteTsiSetting_Out", _response)
                        m_Response = _response

                        If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                            GetOpenApiError()

                            log("WriteTsiSetting", False)
                            Return False
                        End If
                    End If
                Next

                Return True

            Catch ex As Exception
                log("WriteTsiSetting", False)

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Writes the working-day calendar one month per request, across the range between the
        ''' list's start and end year and month.
        ''' </summary>
        Public Function WriteWorkingDaySetting() As Boolean

            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            Dim body As String
            Dim _request As String
            Dim _response As String

            ' This method has no Try block, so an exception from the list, message building or
            ' m_Req propagates to the caller instead of becoming False.
            With m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                Dim iStartYear As Integer = .WorkingDaySettingList.GetStartYear
                ' iEndMonth holds the start month and iStartMonth holds the end month; the loop
                ' below uses them in that sense.
                Dim iEndMonth As Integer = .WorkingDaySettingList.GetStartMonth
                Dim iEndYear As Integer = .WorkingDaySettingList.GetEndYear
                Dim iStartMonth As Integer = .WorkingDaySettingList.GetEndMonth

                ' If the start year is after the end year the loop does not run and True is
                ' returned without a request.
                For yearLoop As Integer = iStartYear To iEndYear
                    ' The first year starts at the start month and the last year ends at the end
                    ' month, while middle years run 1 to 12. From year Y month 11 to year Y+1
                    ' month 2 this sends four requests: Y/11, Y/12, Y+1/1 and Y+1/2. Within a
                    ' single year it runs from the start month to the end month.
                    For monthLoop As Integer = If(yearLoop = iStartYear, iEndMonth, 1) To If(yearLoop = iEndYear, iStartMonth, 12)

                        ' Each request carries only the settings of its own year and month, taken
                        ' from GetMonthlySetting.
                        body = CMessageUtility.GetWorkingDaySettingListMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(yearLoop, monthLoop), m_MessageNamespace)
                        _request = String.Format("<AppReqSetWorkingDaySetting>" +
                                                 "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                                 "<LockKey>{1}</LockKey><Year>{2}</Year><Month>{3}</Month>{4}" +
                                                 "</AppReqSetWorkingDaySetting>", m_AuthKey, m_LockKey, yearLoop, monthLoop, body)

                        myLogger.XmlLog("WriteWorkingDaySetting_In", _request)
                        _response = m_Req.Request("AppReqSetWorkingDaySetting", timeout, retryCount, _request)
                        myLogger.XmlLog("WriteWorkingDaySetting_Out", _response)
                        m_Response = _response

                        If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                            log("WriteWorkingDaySetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                            GetOpenApiError()
                            log("WriteWorkingDaySetting", False)
                            ' Months already sent stay written on the device when a later month is
                            ' rejected; the method stops at the first fault.
                            Return False
                        End If
                    Next
                Next
            End With

            Return True
        End Function

        ''' <summary>
        ''' Writes changed program page names one request at a time, only when the device lists
        ''' AppReqSetProgramPageName among its supported APIs.
        ''' </summary>
        Public Function WriteProgramPageName() As Boolean


            ' An unsupported API is treated as success so the calling sequence is not stopped.
            If (m_SupportApiList.Contains("AppReqSetProgramPageName") = False) Then
                Return True
            End If

            Dim i As Integer
            Dim timeout As Integer = 0
            Dim retryCount As Integer = 0

            ' A missing DeviceData name list means nothing to send; the DeviceDataB02 list is used
            ' by index below without its own check.
            If (m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing) Then
                Return True
            End If

            Dim strMsg As String
            Dim strBody As String
            'STEP1 登録処理開始メッセージ送信
            strMsg = CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            strBody = "/" & m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count

            Try
                For i = 0 To m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                    ' As with Tsi, an entry equal to the DeviceDataB02 entry at the same index is
                    ' skipped, and the progress text uses the index, not the number of requests
                    ' sent.
                    If (m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).Equals(m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Item(i)) = False) Then
                        RaiseEvent NowExcutingStatus(strMsg & CStr(i + 1) & strBody)

                        Dim _item As DataObjectV515s.Device.Address.Parameter.CProgramPageName = m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i)
                        ' Unlike the other writers, the fields are written directly into the
                        ' request rather than from a CMessageUtility body, and LockKey comes after
                        ' Name.
                        Dim _request As String = String.Format("<AppReqSetProgramPageName>" + _
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                "<Index>{1}</Index>" + _
                                "<Name>{2}</Name>" + _
                                "<LockKey>{3}</LockKey>" + _
                                "</AppReqSetProgramPageName>",
                                m_AuthKey, _item.Index, CMessageUtility.ToSafeHtml(_item.Name), m_LockKey)
                        myLogger.XmlLog("WriteProgramPageName_In", _request)

                        Dim _response As String = m_Req.Request("AppReqSetProgramPageName", timeout, retryCount, _request)
                        myLogger.XmlLog("WriteProgramPageName_Out", _response)
                        m_Response = _response

                        If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                            log("WriteProgramPageName", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)

                            GetOpenApiError()

                            log("WriteProgramPageName", False)
                            ' The first rejected name ends the method, so names at later indexes
                            ' are not sent.
                            Return False
                        End If
                        _item = Nothing
                    End If
                Next

                Return True

            Catch ex As Exception
                log("WriteProgramPageName", False)

                Return False
            End Try
        End Function

    End Class

End Namespace
