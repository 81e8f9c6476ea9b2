' Pushes changed administrator settings to a device, detects which setting sections changed, and
' runs several single-item request/response exchanges with the device. Each isModified check
' compares a section of m_BeforeDeviceData with the same section of m_AfterDeviceData, and
' WriteAdminData uses those checks to decide which section writers to call. Every exchange follows
' the same path. It builds an XML request carrying m_AuthKey (and m_LockKey for writes), logs it
' with myLogger.XmlLog, and sends it through m_Req.Request. It keeps the reply in m_Response and
' tests it with CMessageUtility.IsAck. On a non-ack reply it parses the fault into m_Fault, and
' GetOpenApiError copies that fault into the LastOapError_ fields. Read methods store what they
' receive into m_targetDevice.DeviceDataB02, while the write methods here take their source values
' from m_targetDevice.DeviceData.
Imports System.Net.Sockets
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.AdditionalInfo
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.DeviceInfo
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Network
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.AdminInfo
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Notification
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Office
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.PrintScan
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Kyocera
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Ricoh
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Xerox
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.HP
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Fuji
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports System.Management
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.Shared

Namespace SdkLibV515s.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Member"

#End Region
    ''
    '' clear tracking counter
    ''
    Public Function ClearTrackCounter(ByVal _TrackInfoCollection As DataObjectV515s.Device.UserAuth.CTrackInfoCollection) As Boolean

        ''
        ''check if support track function
        ''
        If (isSupportTrack() = False) Then
            ' When the device does not support tracking, no request is sent and True is returned,
            ' so callers treat the clear as done.
            Return True
        End If

        Dim cmd As String
        Dim res As String
        Dim result As Boolean
        Dim ret As Boolean
        Dim err As Integer = 0
        Dim iCnt As Integer

        Dim TimeOutResponse As Integer = 1000
        result = False
        ret = True

        Dim trackInfo As Device.UserAuth.CTrackInfo
        ' Progress text is built as status, 1-based index, slash, total. With five entries, the
        ' third raises executingStatus followed by "3/5". The total is the whole Count, so entries
        ' not flagged for clearing still use up numbers.
        Dim executingStatus As String = SdkLibV515s.Logger.CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
        Dim trackNumberText As String = "/" & CStr(_TrackInfoCollection.Count)
        Try
            ' Every entry is visited, but only entries whose IsExecuteCounterClear is set send a
            ' request; the others are passed over without logging.
            For iCnt = 0 To _TrackInfoCollection.Count - 1
                If (_TrackInfoCollection.Item(iCnt).IsExecuteCounterClear) Then
                    RaiseEvent NowExcutingStatus(executingStatus & CStr(iCnt + 1) & trackNumberText)
                    trackInfo = _TrackInfoCollection.Item(iCnt)
                    ' Each request clears the counters of one private track, chosen by TrackID,
                    ' with AllItem false. It carries the operator auth key and the lock key held
                    ' in m_LockKey.
                    cmd = String.Format("<AppReqClearTrackCounter>" + _
                   "<OperatorInfo>" + _
                   "<AuthKey>{0}</AuthKey>" + _
                   "</OperatorInfo>" + _
                   "<TrackType>Private</TrackType>" + _
                   "<LockKey>{1}</LockKey>" + _
                   "<AllItem>false</AllItem>" + _
                   "<TrackID>{2}</TrackID>" + _
                   "</AppReqClearTrackCounter>", Me.m_AuthKey, Me.m_LockKey, trackInfo.TrackSetting.TrackID)

                    myLogger.XmlLog("ClearTrackCounter_In", cmd)
                    res = m_Req.Request("AppReqClearTrackCounter", err, TimeOutResponse, cmd)
                    myLogger.XmlLog("ClearTrackCounter_Out", res)
                    ' m_Response keeps the raw reply of the last request, so after a failure it
                    ' holds the reply of the entry that failed.
                    Me.m_Response = res
                    If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                        ' The log label uses TrackName when it is non-null and non-empty, and
                        ' otherwise falls back to TrackInfo. The same choice is repeated on the
                        ' failure branch.
                        If _TrackInfoCollection.Item(iCnt).TrackSetting.TrackName IsNot Nothing AndAlso _TrackInfoCollection.Item(iCnt).TrackSetting.TrackName.Equals("") = False Then
                            log("ClearTrackCounter", True, _TrackInfoCollection.Item(iCnt).TrackSetting.TrackName)
                        Else
                            log("ClearTrackCounter", True, _TrackInfoCollection.Item(iCnt).TrackSetting.TrackInfo)
                        End If
                    Else
                        ''get fault
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        ' GetOpenApiError copies FaultRequest and ErrorDetails out of the fault
                        ' just parsed, so callers can read the device's error after False comes
                        ' back.
                        GetOpenApiError()
                        If _TrackInfoCollection.Item(iCnt).TrackSetting.TrackName IsNot Nothing AndAlso _TrackInfoCollection.Item(iCnt).TrackSetting.TrackName.Equals("") = False Then
                            Me.log("ClearTrackCounter", False, _TrackInfoCollection.Item(iCnt).TrackSetting.TrackName)
                        Else
                            Me.log("ClearTrackCounter", False, _TrackInfoCollection.Item(iCnt).TrackSetting.TrackInfo)
                        End If
                        ' The first rejected entry ends the loop. Entries earlier in the
                        ' collection are already cleared on the device, and later flagged entries
                        ' are not sent.
                        result = False
                        Return result
                    End If
                End If
            Next

            ' Reached when every flagged entry was acknowledged, and also when no entry was
            ' flagged, in which case True comes back without any request.
            result = True
        Catch ex As Exception
            ' Any exception, from the request or from a missing TrackSetting, is logged and turned
            ' into False; counters cleared before it stay cleared.
            Me.log("ClearTrackCounter", False, "Exception")
            result = False
        Finally
        End Try

        Return result
    End Function

#Region "Write Setting"

    ''' <summary>
    ''' Sends only the sections whose before and after snapshots compare unequal, so an unchanged
    ''' section costs no request. Each failing section sets its own LastError code before False is
    ''' returned. True comes back when all changed sections were written, or when nothing changed.
    ''' </summary>
    Protected Function WriteAdminData() As Boolean

        ' The first failed section write returns False at once and later sections are not sent.
        ' Sections already written stay changed on the device, so the order of these blocks
        ' decides which settings land before a failure.
        If Me.isModifiedDeviceGeneralSetting Then
            If Not WriteDeviceGeneralSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        End If

        If Me.isModifiedAdminPermanentSetting Then
            If Not WriteAdminPermanentSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        End If

        If Me.isModifiedScanSetting Then
            If Not WriteScanSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        End If

        If Me.isModifiedPowerSetting Then
            If Not WritePowerSetting() Then
                Me.LastError = ESDKLIBERROR.GET_POWER
                Return False
            End If
        End If

        If Me.isModifiedFaxSetting Then
            If Not WriteFaxSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        End If

        If Me.isModifiedWeeklyTimerSetting Then
            If Not WriteWeeklyTimerSetting() Then
                Me.LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                Return False
            End If
        End If

        If Me.isModifiedWorkingDaySetting Then
            If Not WriteWorkingDaySetting() Then
                Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End If
        End If

        If Me.isModifiedReferLicenceSetting Then
            If Not WriteDevicePermanentSetting_ReferLicence() Then
                Me.LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                Return False
            End If
        End If

        ' The parameterless isModifiedNetworkSetting compares the whole network setting object at
        ' once. The per-kind overload below is not consulted here.
        If Me.isModifiedNetworkSetting Then
            If Not WriteNetworkSetting() Then
                Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If
        End If

        If Me.isModifiedBoxPermanentSetting Then
            If Not WriteBoxPermanentSetting() Then
                Me.LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
        End If

        ' No section failed, which includes the case where no section was modified and nothing was
        ' sent.
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Compares the before and after snapshots of the permanent admin section with Equals; True
    ''' means they differ. The meaning of "equal" is whatever the section class's Equals defines. If
    ''' the before section is Nothing, the call throws NullReferenceException.
    ''' </summary>
    Protected Function isModifiedAdminPermanentSetting() As Boolean
        Dim beforePermanentSet As Device.AdminSetting.Permanent.CAdmin = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
        Dim afterPermanentSet As Device.AdminSetting.Permanent.CAdmin = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin

        Dim be As Boolean = Not beforePermanentSet.Equals(afterPermanentSet)
        Return be
    End Function

    ''' <summary>
    ''' Unlike the permanent sections, general device info sits under DeviceDetailInfo, so this
    ''' check covers a different branch of the admin setting tree.
    ''' </summary>
    Protected Function isModifiedDeviceGeneralSetting() As Boolean
        Dim beforePermanentSet As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = Me.m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
        Dim afterPermanentSet As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo = Me.m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
        Dim be As Boolean = Not beforePermanentSet.Equals(afterPermanentSet)
        Return be
    End Function

    ''' <summary>
    ''' The isModified checks from here to the network check follow the same pattern: before-section
    ''' Equals after-section, negated. Only the PermanentSetting property read differs.
    ''' </summary>
    Protected Function isModifiedFaxSetting() As Boolean
        Dim beforePermanentSet As Device.AdminSetting.Permanent.CPermanentFax = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
        Dim afterPermanentSet As Device.AdminSetting.Permanent.CPermanentFax = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax

        Dim be As Boolean = Not beforePermanentSet.Equals(afterPermanentSet)
        Return be
    End Function

    Protected Function isModifiedPowerSetting() As Boolean
        Dim beforePermanentSet As Device.AdminSetting.Permanent.CPower = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
        Dim afterPermanentSet As Device.AdminSetting.Permanent.CPower = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power

        Dim be As Boolean = Not beforePermanentSet.Equals(afterPermanentSet)
        Return be
    End Function

    Protected Function isModifiedScanSetting() As Boolean
        Dim beforePermanentSet As Device.AdminSetting.Permanent.CScan = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
        Dim afterPermanentSet As Device.AdminSetting.Permanent.CScan = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan

        Dim be As Boolean = Not beforePermanentSet.Equals(afterPermanentSet)
        Return be
    End Function

    Protected Function isModifiedWeeklyTimerSetting() As Boolean
        Dim beforeTimerSet As Device.AdminSetting.Permanent.CWeeklyTimer = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
        Dim afterTimerSet As Device.AdminSetting.Permanent.CWeeklyTimer = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer

        Dim be As Boolean = Not beforeTimerSet.Equals(afterTimerSet)
        Return be
    End Function

    Protected Function isModifiedWorkingDaySetting() As Boolean
        Dim beforeWorkingDaySet As Device.AdminSetting.Permanent.CWorkingDaySetting = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
        Dim afterWorkingDaySet As Device.AdminSetting.Permanent.CWorkingDaySetting = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

        Dim be As Boolean = Not beforeWorkingDaySet.Equals(afterWorkingDaySet)
        Return be
    End Function

    Protected Function isModifiedReferLicenceSetting() As Boolean
        Dim beforePermanentSet As Device.AdminSetting.Permanent.CReferLicenceSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
        Dim afterPermanentSet As Device.AdminSetting.Permanent.CReferLicenceSetting = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
        Dim be As Boolean = Not beforePermanentSet.Equals(afterPermanentSet)
        Return be
    End Function

    ''' <summary>
    ''' Treats the network setting as one object, so a difference in any part that its Equals covers
    ''' reports the whole network section as modified.
    ''' </summary>
    Protected Function isModifiedNetworkSetting() As Boolean
        Dim beforeNetworkSet As Device.AdminSetting.CDeviceNetworkSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
        Dim afterNetworkSet As Device.AdminSetting.CDeviceNetworkSetting = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

        Dim be As Boolean = Not beforeNetworkSet.Equals(afterNetworkSet)
        Return be
    End Function

    ''' <summary>
    ''' Compares only the sub-setting chosen by kind. For kind Snmp, a change made only to Http
    ''' still returns False.
    ''' </summary>
    Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean
        Dim beforeNetworkSet As Device.AdminSetting.CDeviceNetworkSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
        Dim afterNetworkSet As Device.AdminSetting.CDeviceNetworkSetting = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
        Dim be As Boolean = False
        ' be starts False, so a kind that matches no Case, including any added to ENetworkKind
        ' without a Case here, is reported unmodified.
        Select Case kind
            Case ENetworkKind.Snmp
                be = Not beforeNetworkSet.Snmp.Equals(afterNetworkSet.Snmp)
            Case ENetworkKind.TcpipGeneral
                be = Not beforeNetworkSet.TcpipGeneral.Equals(afterNetworkSet.TcpipGeneral)
            Case ENetworkKind.Lpr
                be = Not beforeNetworkSet.Lpr.Equals(afterNetworkSet.Lpr)
            Case ENetworkKind.RawPort
                be = Not beforeNetworkSet.RawPort.Equals(afterNetworkSet.RawPort)
            Case ENetworkKind.Ipp
                be = Not beforeNetworkSet.Ipp.Equals(afterNetworkSet.Ipp)
            Case ENetworkKind.Ftpd
                be = Not beforeNetworkSet.Ftpd.Equals(afterNetworkSet.Ftpd)
            Case ENetworkKind.FtpClient
                be = Not beforeNetworkSet.FtpClient.Equals(afterNetworkSet.FtpClient)
            Case ENetworkKind.Http
                be = Not beforeNetworkSet.Http.Equals(afterNetworkSet.Http)
            Case ENetworkKind.MailSend
                be = Not beforeNetworkSet.MailSend.Equals(afterNetworkSet.MailSend)
            Case ENetworkKind.MailReceive
                be = Not beforeNetworkSet.MailReceive.Equals(afterNetworkSet.MailReceive)
            Case ENetworkKind.Slp
                be = Not beforeNetworkSet.Slp.Equals(afterNetworkSet.Slp)
            Case ENetworkKind.Ldap
                be = Not beforeNetworkSet.Ldap.Equals(afterNetworkSet.Ldap)
            Case ENetworkKind.Ssl
                be = Not beforeNetworkSet.Ssl.Equals(afterNetworkSet.Ssl)
            Case ENetworkKind.OpenApi
                ' Several kinds map to differently named properties: OpenApi to OpenApiSetting,
                ' Filtering to IPFiltering, and SingleSignOn to SingleSignOnService.
                be = Not beforeNetworkSet.OpenApiSetting.Equals(afterNetworkSet.OpenApiSetting)
            Case ENetworkKind.Filtering
                be = Not beforeNetworkSet.IPFiltering.Equals(afterNetworkSet.IPFiltering)
            Case ENetworkKind.Ntp
                be = Not beforeNetworkSet.Ntp.Equals(afterNetworkSet.Ntp)
            Case ENetworkKind.NetWare
                be = Not beforeNetworkSet.NetWare.Equals(afterNetworkSet.NetWare)
            Case ENetworkKind.AppleTalk
                be = Not beforeNetworkSet.AppleTalk.Equals(afterNetworkSet.AppleTalk)
            Case ENetworkKind.WindowsNetwork
                be = Not beforeNetworkSet.WindowsNetwork.Equals(afterNetworkSet.WindowsNetwork)
            Case ENetworkKind.TcpSocket
                be = Not beforeNetworkSet.TcpSocket.Equals(afterNetworkSet.TcpSocket)
            Case ENetworkKind.Bonjour
                be = Not beforeNetworkSet.Bonjour.Equals(afterNetworkSet.Bonjour)
            Case ENetworkKind.MailReceiveSmtp
                be = Not beforeNetworkSet.MailReceiveSmtp.Equals(afterNetworkSet.MailReceiveSmtp)
            Case ENetworkKind.Smime
                be = Not beforeNetworkSet.Smime.Equals(afterNetworkSet.Smime)
            Case ENetworkKind.WebDav
                be = Not beforeNetworkSet.WebDav.Equals(afterNetworkSet.WebDav)
            Case ENetworkKind.WebService
                be = Not beforeNetworkSet.WebService.Equals(afterNetworkSet.WebService)
            Case ENetworkKind.SingleSignOn
                be = Not beforeNetworkSet.SingleSignOnService.Equals(afterNetworkSet.SingleSignOnService)
            Case Else

        End Select

        Return be
    End Function


    ''' <summary>
    ''' Same before/after Equals comparison, applied to the permanent Tsi section.
    ''' </summary>
    Protected Function isModifiedTsiSetting() As Boolean
        Dim beforeTsiSet As Device.AdminSetting.Permanent.CTsi = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
        Dim afterTsiSet As Device.AdminSetting.Permanent.CTsi = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi

        Dim be As Boolean = Not beforeTsiSet.Equals(afterTsiSet)
        Return be
    End Function

    ''' <summary>
    ''' This check looks at the address data's ProgramPageNameInf rather than the admin setting
    ''' tree, but it still compares the before and after snapshots.
    ''' </summary>
    Protected Function isModifiedProgramPageName() As Boolean
        Dim beforeSet As Device.Address.Parameter.CProgramPageNameInf = Me.m_BeforeDeviceData.Address.ProgramPageNameInf
        Dim afterSet As Device.Address.Parameter.CProgramPageNameInf = Me.m_AfterDeviceData.Address.ProgramPageNameInf

        Dim be As Boolean = Not beforeSet.Equals(afterSet)
        Return be
    End Function

#Region "Get SDKLib Error Code"
    ''' <summary>
    ''' Copies FaultRequest and ErrorDetails from m_Fault and logs the details. It returns False and
    ''' copies nothing when no fault has been parsed. Unlike GetOpenApiError, it does not log the
    ''' fault code or description.
    ''' </summary>
    Protected Function GetLastOpenApiError() As Boolean
        If (m_Fault IsNot Nothing) Then
            Me.LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
            Me.LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails
            log("GetLastOpenApiErrorWithErrorCode", True, Me.LastOapError_ErrorDetails)
        Else
            log("GetLastOpenApiError", False)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' True only when the text parses as an IP address whose family is InterNetworkV6. For example,
    ''' "::1" gives True, a dotted IPv4 address gives False, and text that does not parse gives
    ''' False. Any exception is also turned into False.
    ''' </summary>
    Private Shared Function IsV6Address(ByVal source As String) As Boolean
        Dim isV6 As Boolean = False
        Try
            Dim ipAddress As Net.IPAddress = Net.IPAddress.None
            If Net.IPAddress.TryParse(source, ipAddress) = True Then
                If ipAddress.AddressFamily = Net.Sockets.AddressFamily.InterNetworkV6 Then
                    isV6 = True
                Else
                    isV6 = False
                End If
            Else
                isV6 = False
            End If
        Catch ex As Exception
            isV6 = False
        End Try
        Return isV6
    End Function

    ''' <summary>
    ''' Called right after a non-ack reply has been parsed into m_Fault. It fills the LastOapError_
    ''' fields and logs the fault code, details and description. A missing description is logged as
    ''' an empty string. Returns False when m_Fault is Nothing.
    ''' </summary>
    Protected Function GetOpenApiError() As Boolean
        If (m_Fault IsNot Nothing) Then
            Me.LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
            Me.LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails
            Dim detailMsg As String = ""
            If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                detailMsg = m_Fault.detail.Result.ErrorDescription
            End If
            log("GetOpenApiErrorWithErrorDetails", True, m_Fault.faultcode, Me.LastOapError_ErrorDetails, detailMsg)
        Else
            log("GetLastOpenApiError", False)
            Return False
        End If
        Return True
    End Function

#End Region


    ''' <summary>
    ''' Same before/after Equals comparison, applied to the permanent OperationLevel section.
    ''' </summary>
    Protected Function isModifiedOperationLevel() As Boolean
        Dim beforeOpeSet As Device.AdminSetting.Permanent.COperationLevel = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
        Dim afterOpeSet As Device.AdminSetting.Permanent.COperationLevel = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel

        Dim be As Boolean = Not beforeOpeSet.Equals(afterOpeSet)
        Return be
    End Function

    ''
    '' write Operationlevel permanent setting to device
    ''
    Public Function WriteOperationLevelSetting() As Boolean
        Dim num As Integer = 0
        Dim err As Integer = 0


        ' With no operation level data there is nothing to send, and the method counts this as
        ' success.
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing) Then
            Return True
        End If

        Try
            ''
            ''make request xml
            ''
            Dim request As String
            Dim cmd As String
            Dim res As String
            ' The message depends on both the OperationLevel data and the Security section's
            ' high-level flag. A missing Security section throws here and ends in the catch,
            ' returning False.
            request = CMessageUtility.GetPermanentSettingOperationLevelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh)
            ' The request names OperationLevel as its RequestItem and needs both the auth key and
            ' the lock key.
            cmd = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>OperationLevel</RequestItem>" + _
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                Me.m_AuthKey, Me.m_LockKey, request)

            myLogger.XmlLog("WriteOperationLevelSetting_In", cmd)
            res = m_Req.Request("AppReqSetDevicePermanentSetting", num, err, cmd)
            myLogger.XmlLog("WriteOperationLevelSetting_Out", res)

            Me.m_Response = res
            If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                Me.log("WriteOperationLevelSetting", True)
            Else
                ''get fault
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                ' The fault is recorded before returning False, so LastOapError_ fields describe
                ' this rejection.
                GetOpenApiError()
                Me.log("WriteOperationLevelSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Me.log("WriteSystemSetting", False)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Get option info
    ''' </summary>
    ''' <returns></returns>
    Public Function GetEnableFunctionInfo2() As Boolean
        'check if support option function
        If m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") = False Then
            ' If the device's supported API list lacks this request, True comes back without any
            ' request and EnableFunctionInfo2 is left unchanged.
            Return True
        End If

        ' The serial number is read, and the request built, outside the Try. A missing
        ' DeviceDataB02 or detail section therefore throws to the caller instead of returning
        ' False.
        Dim serialNumber As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

        'make request xml
        Dim cmd As String = String.Format("<AppReqGetEnableFunctionInfo2>" +
                                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                            "<DeviceSerialNumber>{1}</DeviceSerialNumber>" +
                                          "</AppReqGetEnableFunctionInfo2>", Me.m_AuthKey, serialNumber)
        Dim err As Integer = 0
        Dim num As Integer = 0
        'run command
        Try
            myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", cmd)
            Dim res As String = m_Req.Request("AppReqGetEnableFunctionInfo2", err, num, cmd)
            myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", res)
            m_Response = res
            If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                'get information and set
                If Not CMessageUtility.SetEnableFunctionInfo2(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) Then
                    Return False
                End If
            Else
                'get fault
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch
            ' The bare Catch returns False without logging and without touching m_Fault, so the
            ' LastOapError_ fields may still describe an earlier call.
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads the Ieee8021x detail item. Being a read, the request carries only the auth key. An
    ''' acknowledged reply is applied to DeviceDataB02's network setting, and True comes back once
    ''' the reply is acknowledged.
    ''' </summary>
    Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean
        Dim cmd As String = String.Format("<AppReqGetDeviceInfoDetail>" +
                                            "<RequestItem>Ieee8021x</RequestItem>" +
                                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                          "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim err, num As Integer
        err = 0
        num = 0

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", cmd)
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", err, num, cmd)
            myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", res)

            m_Response = res
            If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                'get information and set
                CMessageUtility.SetIeee8021xSettingEnable(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                'get fault
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same read pattern as the Ieee8021x read, for the CertificateVerification item. An
    ''' acknowledged reply is applied to DeviceDataB02's network setting, and any exception gives
    ''' False without logging.
    ''' </summary>
    Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean
        Dim cmd As String = String.Format("<AppReqGetDeviceInfoDetail>" +
                                            "<RequestItem>CertificateVerification</RequestItem>" +
                                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                          "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim err, num As Integer
        err = 0
        num = 0

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", cmd)
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", err, num, cmd)
            myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", res)

            m_Response = res
            If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                'get information and set
                CMessageUtility.SetCertificateVerificationSettingEnable(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                'get fault
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Writes the Ieee8021x detail item from DeviceData's network setting, which is a different
    ''' object from the DeviceDataB02 setting that the Ieee8021x read fills. The request needs both
    ''' the auth key and the lock key.
    ''' </summary>
    Public Function WriteNetworkIeee8021x() As Boolean
        Dim num As Integer = 0
        Dim err As Integer = 0

        'write
        Try
            ''
            ''make request xml
            ''
            Dim request As String
            Dim cmd As String
            Dim res As String = ""
            request = CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            cmd = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem>" + _
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                Me.m_AuthKey, Me.m_LockKey, request)

            myLogger.XmlLog("WriteNetworkIeee8021x_In", cmd)
            res = m_Req.Request("AppReqSetDeviceInfoDetail", num, err, cmd)
            myLogger.XmlLog("WriteNetworkIeee8021x_Out", res)

            Me.m_Response = res
            If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                Me.log("WriteNetworkWindowsNetwork", True)
            Else
                ''get fault
                Try
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex3 As Exception

                End Try
                Me.log("WriteNetworkWindowsNetwork", False)
                Return False
            End If

            Return True
        Catch ex2 As Exception
            ' An exception while building or sending the request is logged and returned as False.
            Me.log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try
    End Function

End Class
End Namespace
