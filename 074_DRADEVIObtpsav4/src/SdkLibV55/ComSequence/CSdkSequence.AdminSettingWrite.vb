' Pushes permanent admin settings to a device and reads device details and permanent settings
' back, one XML request per setting area or list entry. Each method builds an XML request around
' m_AuthKey, and around m_LockKey as well for writes. It logs the request, sends it through
' m_Req.Request, logs the reply, keeps the reply in m_Response and tests it with
' CMessageUtility.IsAck; on a refusal it stores the parsed fault in m_Fault and then calls
' GetOpenApiError. Write methods take the values to send from DeviceData, while read methods store
' what they parse into DeviceDataB02; the Tsi write compares the two entry by entry, and the Scan
' write hands both to its message builder. Failure is reported by returning False, except in
' WriteWorkingDaySetting, which has no Try block.
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Com
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence


#Region "#Frield"

#End Region

#Region "#Event"
    'ステータス通知
#End Region

#Region "Public Method(RequestItem=Scan)"
    ''' <summary>
    ''' Writes the Scan permanent setting held in DeviceData. It returns True when there is no Scan
    ''' object or nothing to send, and False on a refused reply or any exception.
    ''' </summary>
    Public Function WriteAbbrScanSetting() As Boolean
        ' InstanceID and ServiceID stay 0 and are passed unchanged to m_Req.Request, as in every
        ' method of this class part.
        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        ' Only the DeviceData side is checked here; the DeviceDataB02 Scan object is passed to the
        ' builder without a check.
        If IsNothing(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan) Then
            '永続設定にScanが無ければTrue
            Return True
        End If

        Try
            ' The builder receives both the DeviceData and the DeviceDataB02 Scan objects. An
            ' empty result ends the method with True before any request reaches the device.
            Dim requestMessage As String = Utility.CMessageUtility.GetPermanentSettingAbbrScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
            'requestMessageが空の場合は、メッセージを送信せずTrueを返す
            If requestMessage.Length <= 0 Then Return True

            ' The built fragment is inserted into the request as raw XML after the lock key, so it
            ' must already be well-formed and use the element names the device expects.
            Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, requestMessage)

            myLogger.XmlLog("WriteAbbrScanSetting_In", request)
            Dim Response As String = m_Req.Request("AppReqSetDevicePermanentSetting", InstanceID, ServiceID, request)
            myLogger.XmlLog("WriteAbbrScanSetting_Out", Response)

            ' m_Response keeps the raw reply whether it is an ACK or not, so a caller can still
            ' inspect the last reply after a False return.
            m_Response = Response

            ' The log entries for this method use the label WriteScanSetting rather than the
            ' method's own name.
            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                log("WriteScanSetting", True)
            Else
                ' m_Fault is filled before GetOpenApiError runs; every refusal path in this part
                ' keeps that order.
                m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                log("WriteScanSetting", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            ' An exception gives False without touching m_Fault. m_Response holds the new reply
            ' only if the exception came after the request returned.
            log("WriteScanSetting", False)
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Writes the Fax permanent setting from DeviceData. Unlike the Scan write, there is no
    ''' empty-message check, so a request is sent whenever a Fax object exists.
    ''' </summary>
    Public Function WriteFaxSetting() As Boolean
        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        If IsNothing(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax) Then
            '永続設定にFaxが無ければTrue
            Return True
        End If

        Try
            ' IsMonoMachine goes to the builder, so the fragment sent can depend on the device
            ' type.
            Dim requestMessage As String = Utility.CMessageUtility.GetPermanentSettingFaxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, m_MessageNamespace, m_targetDevice.IsMonoMachine)
            Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, requestMessage)
            myLogger.XmlLog("WriteFaxSetting_In", request)
            Dim Response As String = m_Req.Request("AppReqSetDevicePermanentSetting", InstanceID, ServiceID, request)
            myLogger.XmlLog("WriteFaxSetting_Out", Response)

            m_Response = Response

            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                log("WriteFaxSetting", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                log("WriteFaxSetting", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            log("WriteFaxSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the Power permanent setting from DeviceData in the same send, check and log sequence
    ''' as the Fax write. It returns True when there is no Power object.
    ''' </summary>
    Public Function WritePowerSetting() As Boolean
        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        If IsNothing(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power) Then
            '永続設定にPowerが無ければTrue
            Return True
        End If

        Try
            Dim requestMessage As String = Utility.CMessageUtility.GetPermanentSettingPowerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)
            Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Power</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, requestMessage)
            myLogger.XmlLog("WritePowerSetting_In", request)
            Dim Response As String = m_Req.Request("AppReqSetDevicePermanentSetting", InstanceID, ServiceID, request)
            myLogger.XmlLog("WritePowerSetting_Out", Response)

            m_Response = Response

            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                log("WritePowerSetting", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                log("WritePowerSetting", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            log("WritePowerSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the Version detail, using only the auth key and no lock key. It returns True only when
    ''' the device ACKs and SetFwVersion succeeds. On success, m_ProductName is copied from the
    ''' general info that SetFwVersion has just filled in DeviceDataB02. This method writes no log
    ''' entries.
    ''' </summary>
    Public Function GetDeviceInfoDetail_FwVersion() As Boolean
        Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Version</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", request)
            Dim Response As String = m_Req.Request("AppReqGetDeviceInfoDetail", InstanceID, ServiceID, request)
            myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", Response)

            m_Response = Response

            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                If Utility.CMessageUtility.SetFwVersion(Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                    'GetDeviceInfoDetailは、可能な限りB02に取得すること
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    ' A parse failure returns False without setting m_Fault, while m_Response
                    ' still holds the ACK reply.
                    Return False
                End If
            Else
                m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the Sensor detail into the DeviceDataB02 detail info. Any ACK gives True, because the
    ''' result of SetSensorColorSpace is not part of the decision.
    ''' </summary>
    Public Function GetDeviceInfoDetail_Sensor() As Boolean
        Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Sensor</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", request)
            Dim Response As String = m_Req.Request("AppReqGetDeviceInfoDetail", InstanceID, ServiceID, request)
            myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", Response)

            m_Response = Response

            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                Utility.CMessageUtility.SetSensorColorSpace(Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the WebDav detail into the DeviceDataB02 network setting. As with the Sensor read, any
    ''' ACK gives True whatever the setter does with the reply.
    ''' </summary>
    Public Function GetDeviceInfoDetail_WebDav() As Boolean
        Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", request)
            Dim Response As String = m_Req.Request("AppReqGetDeviceInfoDetail", InstanceID, ServiceID, request)
            myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", Response)

            m_Response = Response

            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                Utility.CMessageUtility.SetWebDavSettingEnable(Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the Admin permanent setting into DeviceDataB02. In this request RequestItem follows
    ''' OperatorInfo, whereas the write requests put it first.
    ''' </summary>
    Public Function GetAdminPermanentSetting() As Boolean
        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        Dim request As String
        request = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Admin</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

        Try
            myLogger.XmlLog("GetAdminPermanentSetting_In", request)
            Dim Response As String = m_Req.Request("AppReqGetDevicePermanentSetting", InstanceID, ServiceID, request)
            myLogger.XmlLog("GetAdminPermanentSetting_Out", Response)

            m_Response = Response

            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                'デバイス情報取得
                If Utility.CMessageUtility.SetAdminPermanentSetting(Response, m_MessageNamespace, _
                      m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                    ' Success is logged only when the ACK has also been parsed into the Admin
                    ' object.
                    log("GetAdminPermanentSetting", True)
                Else
                    ' A reply that is ACKed but cannot be parsed returns False with no log entry,
                    ' no m_Fault and no LastError.
                    Return False
                End If
            Else
                'エラー情報取得
                m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                log("GetAdminPermanentSetting", False)
                'エラーコードセット
                LastError = ESDKLIBERROR.GETCONFIG
                ' LastError is set to GETCONFIG only on this refused-reply path. An exception
                ' leaves LastError as it was.
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetAdminPermanentSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the Security permanent setting into DeviceDataB02. It returns False on a refusal, on a
    ''' parse failure or on an exception, and it writes no success or failure log entries.
    ''' </summary>
    Public Function GetDevicePermanentSetting_Security() As Boolean
        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        Dim request As String
        request = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Security</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

        Try
            'Securityを取得する
            myLogger.XmlLog("GetDevicePermanentSetting_Security_In", request)

            Dim Response As String = m_Req.Request("AppReqGetDevicePermanentSetting", InstanceID, ServiceID, request)

            myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", Response)

            m_Response = Response

            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                'デバイス情報取得
                If Utility.CMessageUtility.SetSecuritySetting(Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) = False Then
                    Return False
                End If
            Else
                'エラー情報取得
                m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    Public Function GetDevicePermanentSetting_ReferLicence() As Boolean
        ' On devices without ReferLicence support, the method returns True at once and sends no
        ' request.
        If Not Me.IsSupportReferLicence Then Return True

        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0
        Dim returnCode As Integer
        Dim request As String
        request = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>ReferLicence</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

        Try
            'ReferLicenceを取得する
            myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", request)

            Dim Response As String = m_Req.Request("AppReqGetDevicePermanentSetting", InstanceID, ServiceID, request)

            myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", Response)

            m_Response = Response

            ' Both an ACK and a refusal fall through to the final Return True below.
            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                'ReferLicenceSettingを取得する前に初期化
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                ' The B02 setting is replaced with a new object before parsing, so nothing left
                ' from an earlier read can mix with the new data.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New DataObjectV55.Device.AdminSetting.Permanent.CReferLicenceSetting()

                'デバイス情報取得
                returnCode = Utility.CMessageUtility.SetReferLicenceSetting(Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)


            Else
                'エラー情報取得
                Try
                    ' A refusal is recorded in m_Fault, but the method still ends with True.
                    m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                    ' If the fault itself cannot be parsed, LastError is set to
                    ' GET_REFERLICENCESETTING instead of letting the exception reach the outer
                    ' Catch.
                    LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                End Try
            End If

            ' A True here only means that no exception escaped; callers cannot tell from the
            ' return value alone whether the device refused.
            Return True

        Catch ex As Exception

            ' Only an exception thrown outside the inner Try, such as one from the request or from
            ' SetReferLicenceSetting, gives False.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Writes the ReferLicence setting from DeviceData when the device supports it.
    ''' </summary>
    Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
        If Not Me.IsSupportReferLicence Then Return True


        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        ' The three guards below each return True without a request: no setting object, no group
        ' list, or an empty group list.
        If IsNothing(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting) Then
            '永続設定にReferLicenceが無ければTrue
            Return True
        End If

        If IsNothing(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList) Then
            '永続設定にReferLicenceGroupListが無ければTrue
            Return True
        End If

        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
            '永続設定にReferLicenceGroup項目が無ければTrue
            Return True
        End If
        Try
            Dim requestMessage As String = Utility.CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)
            ' In this request RequestItem comes after LockKey, unlike the other write requests in
            ' this part.
            Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>ReferLicence</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, requestMessage)
            myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", request)
            Dim Response As String = m_Req.Request("AppReqSetDevicePermanentSetting", InstanceID, ServiceID, request)
            myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", Response)

            m_Response = Response

            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                ' The log label is WriteReferLicenceSetting rather than the method name.
                log("WriteReferLicenceSetting", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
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
    ''' Writes the WeeklyTimer permanent setting from DeviceData, or returns True when there is
    ''' none, using the same send, check and log sequence as the Fax write.
    ''' </summary>
    Public Function WriteWeeklyTimerSetting() As Boolean
        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        If IsNothing(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then
            '永続設定にWeeklyTimerが無ければTrue
            Return True
        End If

        Try
            Dim requestMessage As String = Utility.CMessageUtility.GetPermanentSettingWeeklyTimerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace)
            Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>WeeklyTimer</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, requestMessage)
            myLogger.XmlLog("WriteWeeklyTimerSetting_In", request)
            Dim Response As String = m_Req.Request("AppReqSetDevicePermanentSetting", InstanceID, ServiceID, request)
            myLogger.XmlLog("WriteWeeklyTimerSetting_Out", Response)

            m_Response = Response

            If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                log("WriteWeeklyTimerSetting", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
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
    ''' Writes the Tsi entries from DeviceData that differ from those at the same index in
    ''' DeviceDataB02. It sends one request per changed entry, first from TsiList and then from
    ''' TsiConfiguration2.TsiList.
    ''' </summary>
    Public Function WriteTsiSetting() As Boolean
        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        If IsNothing(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi) Then
            '永続設定にTsiが無ければTrue
            Return True
        End If

        ' The resource text is the prefix of every status event; the entry number and total are
        ' appended to it.
        Dim strStatusMessage As String = Logger.CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
        ' The total comes from the first TsiList count. The TsiConfiguration2 loop uses its own
        ' count.
        Dim strTotal As String = "/" & CStr(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count)

        Try
            ' TSIリスト1件目から、設定直前のTSIリスト件数-1回ループ
            Dim i As Integer
            ' The DeviceDataB02 list is indexed with the same i, so it must have at least as many
            ' entries as the DeviceData list. Otherwise the exception is caught and the method
            ' returns False.
            For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1

                ' Entries that compare equal are skipped with no request and no status event. For
                ' example, with five entries where only index 2 differs, exactly one request is
                ' sent and the status ends in 3/5.
                If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i)) Then
                    'ステータスメッセージ発生（例:TSI情報の書込み 2/5）
                    RaiseEvent NowExcutingStatus(strStatusMessage & CStr(i + 1) & strTotal)

                    Dim requestMessage As String = Utility.CMessageUtility.GetTsiSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i), m_MessageNamespace)
                    Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, requestMessage)
                    myLogger.XmlLog("WriteTsiSetting_In", request)
                    Dim Response As String = m_Req.Request("AppReqSetDevicePermanentSetting", InstanceID, ServiceID, request)
                    myLogger.XmlLog("WriteTsiSetting_Out", Response)

                    m_Response = Response

                    If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                        log("WriteTsiSetting", True)
                    Else
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                        log("WriteTsiSetting", False)
                        ' A refused entry stops the whole write: earlier entries are already on
                        ' the device, later entries are not sent, and the TsiConfiguration2 loop
                        ' is never reached.
                        Return False
                    End If
                End If
            Next

            ' TsiConfiguration2List
            For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1

                ' This loop needs TsiConfiguration2 on both sides and a B02 list at least as long
                ' as the DeviceData list, in the same way as the first loop.
                If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i)) Then
                    'ステータスメッセージ発生（例:TSI情報の書込み 2/5）
                    RaiseEvent NowExcutingStatus(strStatusMessage & CStr(i + 1) & "/" & CStr(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count))

                    ' These entries use GetTsi2SettingMessage, but the request still names the Tsi
                    ' item.
                    Dim requestMessage As String = Utility.CMessageUtility.GetTsi2SettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i), m_MessageNamespace)
                    Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, requestMessage)
                    myLogger.XmlLog("WriteTsiSetting_In", request)
                    Dim Response As String = m_Req.Request("AppReqSetDevicePermanentSetting", InstanceID, ServiceID, request)
                    myLogger.XmlLog("WriteTsiSetting_Out", Response)

                    m_Response = Response

                    If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                        log("WriteTsiSetting", True)
                    Else
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                        log("WriteTsiSetting", False)
                        ' As in the first loop, a refused entry returns False and leaves the
                        ' remaining entries unsent.
                        Return False
                    End If
                End If
            Next

            ' True also results when both lists are empty or no entry differs, in which case no
            ' request is made.
            Return True
        Catch ex As Exception
            log("WriteTsiSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the working-day calendar month by month, with one AppReqSetWorkingDaySetting request
    ''' per month between the list's start and end. With no Try block, an exception from building,
    ''' sending or parsing reaches the caller instead of becoming False.
    ''' </summary>
    Public Function WriteWorkingDaySetting() As Boolean

        Dim InstanceID As Integer = 0
        Dim ServiceID As Integer = 0

        With m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

            ' The range comes from the list itself, so only months between its reported start and
            ' end are sent.
            Dim starty As Integer = .WorkingDaySettingList.GetStartYear
            Dim startm As Integer = .WorkingDaySettingList.GetStartMonth
            Dim endy As Integer = .WorkingDaySettingList.GetEndYear
            Dim endm As Integer = .WorkingDaySettingList.GetEndMonth

            ' Only the first year starts at startm and only the last year stops at endm. For
            ' example, a start year Y at month 11 and an end year Y+1 at month 2 gives Y/11, Y/12,
            ' Y+1/1 and Y+1/2, which is four requests.
            For y As Integer = starty To endy
                For m As Integer = If(y = starty, startm, 1) To If(y = endy, endm, 12)
                    ' Each request carries only the settings for the single month (y, m).
                    Dim requestMessage As String = Utility.CMessageUtility.GetWorkingDaySettingListMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(y, m), m_MessageNamespace)
                    ' The year and month go into the request as plain numbers from the loop
                    ' variables.
                    Dim request As String = String.Format("<AppReqSetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Year>{2}</Year><Month>{3}</Month>{4}</AppReqSetWorkingDaySetting>", m_AuthKey, m_LockKey, y, m, requestMessage)
                    myLogger.XmlLog("WriteWorkingDaySetting_In", request)
                    Dim Response As String = m_Req.Request("AppReqSetWorkingDaySetting", InstanceID, ServiceID, request)
                    myLogger.XmlLog("WriteWorkingDaySetting_Out", Response)

                    m_Response = Response

                    If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                        log("WriteWorkingDaySetting", True)
                    Else
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                        log("WriteWorkingDaySetting", False)
                        ' A refused month stops the write: earlier months are already sent and
                        ' later months are not.
                        Return False
                    End If
                Next
            Next

        End With

        ' Reached after every month is ACKed, or with no request at all when the start year is
        ' later than the end year.
        Return True

    End Function

End Class

End Namespace
