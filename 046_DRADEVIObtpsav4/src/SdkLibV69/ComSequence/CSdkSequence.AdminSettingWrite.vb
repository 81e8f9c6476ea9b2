' Sends administrator permanent settings to a device and reads chosen device details and permanent
' settings back, each method making one XML request through m_Req and returning success as a
' Boolean. Write methods take one settings section from m_targetDevice.DeviceData and turn it into
' a message body with CMessageUtility. They wrap it with m_AuthKey and m_LockKey and send
' AppReqSetDevicePermanentSetting. Read methods send only m_AuthKey and parse an acknowledged
' reply into m_targetDevice.DeviceDataB02. Every request stores the raw reply in m_Response, and a
' reply that IsAck rejects fills m_Fault before GetOpenApiError is called, while caught exceptions
' become a plain False.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Utility.Code
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence.Device

Namespace SdkLibV69.ComSequence

    Partial Public MustInherit Class CSdkSequence


#Region "Scan"

        ''' <summary>
        ''' Scan
        ''' </summary>
        ''' <returns>True:Success False:Fail</returns>
        ''' <remarks></remarks>
        Public Function WriteScanSetting() As Boolean

            ' Both values go to m_Req.Request unchanged, and every request method in this class
            ' passes 0 for each, so changing them here affects only the Scan write.
            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            ' A missing Scan section counts as success: nothing is sent and m_Response, m_Fault
            ' and the log stay as they were, so callers can run all the writes in a row without
            ' checking for absent sections first.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                'スキャン情報が存在しなくても正常終了
                Return True
            End If

            Try
                'Scan
                Dim sScanMessage As String
                ' The body is built from the whole Scan object and dropped in unescaped as the {2}
                ' part of the request, so it has to be ready-made XML in the namespace held by
                ' m_MessageNamespace.
                sScanMessage = CMessageUtility.GetPermanentSettingScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
                ' In this template RequestItem comes first, then OperatorInfo with the
                ' authentication key, then LockKey, then the body; the ReferLicence write below
                ' uses a different element order.
                Dim reqXml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sScanMessage)
                myLogger.XmlLog("WriteScanSetting_In", reqXml)
                ' If this call or anything before it throws, control jumps to the Catch, so
                ' m_Response then still holds the reply from whatever request ran earlier.
                Dim sResXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("WriteScanSetting_Out", sResXml)
                ' m_Response is overwritten before the reply is judged, so after a rejected write
                ' it holds the rejecting reply for the caller to inspect.
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                ' Success is decided from the reply alone; nothing in an acknowledged reply is
                ' parsed back into the device data.
                If ret Then
                    ' log records only a tag and the outcome; the full request and reply were
                    ' already written by the XmlLog calls above.
                    log("WriteScanSetting", True)
                Else
                    ' m_Fault is filled from this same reply before GetOpenApiError runs, and
                    ' every method in this class keeps that order.
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WriteScanSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Any exception from building, sending or parsing ends here with only a log line;
                ' m_Fault is not updated, so it may still describe an earlier request.
                log("WriteScanSetting", False)
                Return False
            End Try

        End Function
#End Region

#Region "AbbrScan"

        ''' <summary>
        ''' AbbrScan
        ''' </summary>
        ''' <returns>True:Success False:Fail</returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrScanSetting() As Boolean

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            ' Uses the same Scan null guard and the same RequestItem as WriteScanSetting, so the
            ' two methods differ mainly in how the body is built.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                'スキャン情報が存在しなくても正常終了
                Return True
            End If

            Try
                'Scan
                Dim sMessage As String
                ' Unlike WriteScanSetting, the body is built from two Scan objects: the one in
                ' DeviceData and the one in DeviceDataB02, the object that the read methods of
                ' this class fill from device replies.
                sMessage = CMessageUtility.GetPermanentSettingAbbrScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, _
                                                                          m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, _
                                                                          m_MessageNamespace)

                '変更ポイントがない場合
                If sMessage.Length = 0 Then
                    ' An empty body means no request goes out and success is reported, so
                    ' m_Response, m_Fault and the log are left untouched.
                    Return True
                End If

                Dim reqXml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sMessage)
                myLogger.XmlLog("WriteAbbrScanSetting_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("WriteAbbrScanSetting_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                If ret Then
                    log("WriteScanSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WriteScanSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteScanSetting", False)
                Return False
            End Try

        End Function
#End Region

#Region "Fax"

        ''' <summary>
        ''' Fax
        ''' </summary>
        ''' <returns>True:Success False:Fail</returns>
        ''' <remarks></remarks>
        Public Function WriteFaxSetting() As Boolean

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            ' As with the other writes, an absent Fax section returns success with no request, no
            ' log entry and no change to m_Response.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing Then
                Return True
            End If

            Try
                'Fax
                Dim sMessage As String
                ' This builder also takes m_targetDevice.IsMonoMachine, so the same Fax object can
                ' give a different body depending on that flag; the Scan, CommonPaperHandling,
                ' Power and WeeklyTimer builders take only the section and the namespace.
                sMessage = CMessageUtility.GetPermanentSettingFaxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, m_MessageNamespace, m_targetDevice.IsMonoMachine)
                Dim reqXml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sMessage)
                myLogger.XmlLog("WriteFaxSetting_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("WriteFaxSetting_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                ' On success the Fax section stays in DeviceData as it was; nothing marks it as
                ' sent, so calling again sends the same body again.
                If ret Then
                    log("WriteFaxSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WriteFaxSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteFaxSetting", False)
                Return False
            End Try

        End Function
#End Region

#Region "CPH"

        ''' <summary>
        ''' CPH
        ''' </summary>
        ''' <returns>True:Success False:Fail</returns>
        ''' <remarks></remarks>
        Public Function WriteCommonPaperHandlingSetting() As Boolean

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling Is Nothing Then
                Return True
            End If

            Try
                'CommonPaperHandling
                Dim sMessage As String
                sMessage = CMessageUtility.GetPermanentSettingCommonPaperHandlingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling, m_MessageNamespace)
                ' RequestItem names the settings group the body belongs to and has to match the
                ' section the body was built from, here CommonPaperHandling.
                Dim reqXml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>CommonPaperHandling</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sMessage)
                myLogger.XmlLog("WriteCommonPaperHandlingSetting_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("WriteCommonPaperHandlingSetting_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                If ret Then
                    log("WriteCommonPaperHandlingSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WriteCommonPaperHandlingSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteCommonPaperHandlingSetting", False)
                Return False
            End Try

        End Function
#End Region

#Region "Power"

        ''' <summary>
        ''' Power
        ''' </summary>
        ''' <returns>True:Success False:Fail</returns>
        ''' <remarks></remarks>
        Public Function WritePowerSetting() As Boolean

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing Then
                Return True
            End If

            Try
                'Power
                Dim sMessage As String
                ' Power follows the single-section pattern of the Fax and CommonPaperHandling
                ' writes; only the section, RequestItem and log tags differ.
                sMessage = CMessageUtility.GetPermanentSettingPowerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)
                Dim reqXml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Power</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sMessage)
                myLogger.XmlLog("WritePowerSetting_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("WritePowerSetting_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                If ret Then
                    log("WritePowerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WritePowerSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WritePowerSetting", False)
                Return False
            End Try

        End Function
#End Region


        ''' <summary>
        ''' Reads the device's version details into DeviceDataB02's DeviceGeneralInfo and then
        ''' caches ProductName in m_ProductName; it sends no lock key, and apart from the XML in and
        ''' out it writes no log line.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean
            '認証キー
            Dim reqXml As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Version</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                              m_AuthKey)

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                If ret Then
                    'v2v3Compatibility
                    If Not CMessageUtility.SetFwVersion(sResXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then

                        ' An acknowledged reply that SetFwVersion cannot apply also gives False,
                        ' but in that case m_Fault and m_ProductName keep their earlier values.
                        Return False
                    End If
                    ' m_ProductName is read back from the object SetFwVersion just filled, so it
                    ' changes only after an acknowledged reply has been applied.
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Exceptions give False without a log line and without touching LastError or
                ' m_Fault.
                Return False
            End Try

        End Function

#Region "Sensor"
        ''' <summary>
        ''' Works like the version read, but the reply goes into DeviceDetailInfo through
        ''' SetSensorColorSpace, and after an acknowledged reply the method returns True once that
        ''' call returns without throwing.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean
            '認証キー
            Dim reqXml As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Sensor</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                              m_AuthKey)

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                If ret Then
                    'v2v3Compatibility
                    CMessageUtility.SetSensorColorSpace(sResXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#Region "WebDav"
        ''' <summary>
        ''' Reads the WebDav item and passes the reply to SetWebDavSettingEnable, which receives
        ''' DeviceDataB02's NetworkSetting; as with the Sensor read, an acknowledged reply gives
        ''' True once that call returns without throwing.
        ''' </summary>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean
            'MFPのネットワーク設定を取得
            '認証キー
            Dim reqXml As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                              m_AuthKey)

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                If ret Then
                    'v2v3Compatibility
                    CMessageUtility.SetWebDavSettingEnable(sResXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#Region "GetDevicePermanentSetting_Admin"

        ''' <summary>
        ''' Reads the Admin permanent settings into DeviceDataB02; this request puts OperatorInfo
        ''' before RequestItem, the reverse of most of the set requests above.
        ''' </summary>
        Public Function GetAdminPermanentSetting() As Boolean

            '認証キー
            Dim reqXml As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Admin</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0
            Try
                myLogger.XmlLog("GetAdminPermanentSetting_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                If ret Then
                    ' A reply that is acknowledged but fails to parse returns False with no log
                    ' line and without setting LastError.
                    If Not CMessageUtility.SetAdminPermanentSetting(sResXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                        Return False
                    End If
                    log("GetAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetAdminPermanentSetting", False)

                    ' LastError is set only for a rejected reply; exceptions and parse failures
                    ' leave it unchanged, so GETCONFIG here always means the device answered with
                    ' a fault.
                    Me.LastError = ESDKLIBERROR.GETCONFIG

                    Return False
                End If
                Return True

            Catch ex As Exception
                log("GetAdminPermanentSetting", False)
                Return False
            End Try

        End Function

#End Region

#Region "GetDevicePermanentSetting_Security"

        ''' <summary>
        ''' Reads the Security permanent settings into DeviceDataB02's Security object; only the XML
        ''' is logged, and a failed SetSecuritySetting also returns False.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Security() As Boolean

            '認証キー
            Dim reqXml As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Security</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                If ret Then
                    'v2v3Compatibility
                    If Not CMessageUtility.SetSecuritySetting(sResXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region

#Region "GetDevicePermanentSetting_ReferLicence"
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean

            ' On a device without ReferLicence support the read counts as successful, with no
            ' request and no change to m_Response or the stored settings.
            If Not IsSupportReferLicence() Then
                Return True
            End If


            '認証キー
            Dim reqXml As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>ReferLicence</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                Dim referLicenceRet As Integer
                If ret Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    ' The setting is replaced with a new empty object before parsing, so
                    ' afterwards it holds only what SetReferLicenceSetting fills in from this
                    ' reply and nothing left over from an earlier read; on a rejected reply the
                    ' old object stays.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New DataObjectV69.Device.AdminSetting.Permanent.CReferLicenceSetting()
                    'v2v3Compatibility
                    referLicenceRet = CMessageUtility.SetReferLicenceSetting(sResXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                Else
                    ' Reading the fault has its own Try, so if that throws, LastError becomes
                    ' GET_REFERLICENCESETTING and execution carries on to the Return True below
                    ' instead of reaching the outer Catch.
                    Try
                        m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                        Me.LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function


#End Region

#Region "WriteReferLicence"

        ''' <summary>
        ''' Writes the ReferLicence setting from DeviceData; an unsupported device and a setting
        ''' that is Nothing, has no group list or has an empty group list all count as success with
        ''' no request.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
            If Not IsSupportReferLicence() Then
                Return True
            End If

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return True
            End If

            Try
                Dim sMessage As String
                sMessage = CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)
                ' Here OperatorInfo and LockKey come before RequestItem, unlike the other set
                ' requests in this class, which put RequestItem first.
                Dim reqXml As String = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>ReferLicence</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sMessage)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", sResXml)
                ' As in the other writes, the reply is stored before IsAck judges it, so a
                ' rejection can be inspected through m_Response as well as m_Fault.
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                If ret Then
                    log("WriteReferLicenceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WriteReferLicenceSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteReferLicenceSetting", False)
                Return False
            End Try

        End Function
#End Region

#Region "WeeklyTimer"

        ''' <summary>
        ''' WeeklyTimer
        ''' </summary>
        ''' <returns>True:Success False:Fail</returns>
        ''' <remarks></remarks>
        Public Function WriteWeeklyTimerSetting() As Boolean

            Dim retentionMs As Integer = 0
            Dim timeoutMs As Integer = 0

            ' An absent WeeklyTimer section returns success with no request, as in the other
            ' single-section writes.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then
                Return True
            End If

            Try
                'WeeklyTimer
                Dim sMessage As String
                ' Only the DeviceData section is passed to the builder, so the whole WeeklyTimer
                ' setting is sent each time, unlike the AbbrScan write, which also passes the
                ' DeviceDataB02 copy.
                sMessage = CMessageUtility.GetPermanentSettingWeeklyTimerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace)
                Dim reqXml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>WeeklyTimer</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sMessage)
                myLogger.XmlLog("WriteWeeklyTimerSetting_In", reqXml)
                Dim sResXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeoutMs, retentionMs, reqXml)
                myLogger.XmlLog("WriteWeeklyTimerSetting_Out", sResXml)
                m_Response = sResXml
                'Response
                Dim ret As Boolean = CMessageUtility.IsAck(sResXml, m_MessageNamespace)
                ' Each write is independent, so a caller running several of them in sequence has
                ' to check each Boolean itself; a failure here does not undo writes that were
                ' already acknowledged.
                If ret Then
                    log("WriteWeeklyTimerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sResXml, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WriteWeeklyTimerSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteWeeklyTimerSetting", False)
                Return False
            End Try

        End Function
#End Region


    End Class

End Namespace
