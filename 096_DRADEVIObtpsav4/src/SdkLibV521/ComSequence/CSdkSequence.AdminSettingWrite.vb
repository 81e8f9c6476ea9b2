' Sends administrator permanent settings held in m_targetDevice.DeviceData to a device as XML
' requests, and reads firmware version, sensor, WebDav, Admin, Security and ReferLicence data back
' into m_targetDevice.DeviceDataB02. Every method follows one path: build an XML string with
' m_AuthKey (writes add m_LockKey), log it with myLogger.XmlLog, send it through m_Req.Request,
' log the reply, store it in m_Response, then test it with CMessageUtility.IsAck. On a rejected
' reply the method parses it into m_Fault, calls GetOpenApiError and returns False. Sections with
' nothing to send return True, so True means nothing failed, not that anything was written. The
' Tsi writer reports per-entry progress through the NowExcutingStatus event.
Imports System
Imports System.Net.Sockets
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger


Imports DRADEVIO.bt.psa.v4.SdkLibV521.Const.Log


Namespace SdkLibV521.ComSequence

    Partial Public MustInherit Class CSdkSequence


#Region "Member"

        ''' <summary>
        ''' In this file it is raised only by WriteTsiSetting, once before each changed Tsi entry is
        ''' sent, with a resource prefix followed by "index/total".
        ''' </summary>
        Public Event NowExcutingStatus As NowExcutingStatusEventHandler

#End Region

#Region "Set Config"

        ''' <summary>
        ''' [Permanent Setting/Abbr] - Scan
        ''' </summary>
        Public Function WriteAbbrScanSetting() As Boolean

            ' Both error values are passed into m_Req.Request but never read afterward. Success or
            ' failure is judged only from the reply XML through IsAck, and every method below does
            ' the same.
            Const lastopenapierror As Integer = 0
            Const lastopenapierrordetail As Integer = 0

            ' With no Scan section to write, the method succeeds without contacting the device.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If

            Dim permanentsettingscanmessage As String = Nothing
            Dim requestmessage As String = Nothing
            Dim responsemessage As String = Nothing

            ' Any exception while building the message, sending it or checking the reply is caught
            ' below and becomes a logged False result. The exception object itself is discarded.
            Try

                'Scan設定
                permanentsettingscanmessage = _
                    CMessageUtility.GetPermanentSettingAbbrScanMessage( _
                    m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, _
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, _
                    m_MessageNamespace)

                ' 該当する設定が存在しないときは，処理スキップ
                If permanentsettingscanmessage.Length = 0 Then
                    ' Returns True without a success log entry, so a caller cannot tell a skipped
                    ' Scan write from an acknowledged one.
                    Return True
                End If

                'メッセージ作成
                requestmessage = _
                    String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem>" + _
                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                  "<LockKey>{1}</LockKey>{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentsettingscanmessage)

                ' The request is logged with the "_In" tag before sending and the reply with
                ' "_Out" after. If the exchange fails, the outgoing XML is still in the log.
                myLogger.XmlLog("WriteAbbrScanSetting_In", requestmessage)
                'IF
                responsemessage = m_Req.Request("AppReqSetDevicePermanentSetting", lastopenapierror, _
                                                lastopenapierrordetail, requestmessage)
                myLogger.XmlLog("WriteAbbrScanSetting_Out", responsemessage)
                ' m_Response keeps the raw reply even when it is a fault, so callers can inspect
                ' the last device answer after a False return.
                m_Response = responsemessage
                ' Only an Ack counts as success. Any other reply, including a fault, takes the
                ' Else branch.
                If CMessageUtility.IsAck(responsemessage, m_MessageNamespace) Then
                    log("WriteScanSetting", True)
                Else
                    ' The fault is parsed into m_Fault first and GetOpenApiError is called after
                    ' it. Every failure branch in this file uses that order.
                    m_Fault = CMessageUtility.GetFault(responsemessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteScanSetting", False)
                    Return False
                End If

            Catch ex As Exception
                ' The log name here is "WriteScanSetting", while the XML log tags use
                ' "WriteAbbrScanSetting". Searches in the two logs need different names.
                log("WriteScanSetting", False)
                Return (False)
            End Try

            ' Reached only after an Ack.
            Return True

        End Function

        ''' <summary>
        ''' [Permanent Setting] - Fax
        ''' </summary>
        Public Function WriteFaxSetting() As Boolean

            Const lastopenapierror As Integer = 0
            Const lastopenapierrordetail As Integer = 0

            ' A missing Fax section means nothing to write and counts as success.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing Then
                Return True
            End If

            Dim requestmessage As String
            Dim responsemessage As String

            Try

                'Fax設定
                Dim permanentsettingfaxmessage As String = CMessageUtility.GetPermanentSettingFaxMessage( _
                    m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, m_MessageNamespace, _
                    m_targetDevice.IsMonoMachine)

                'メッセージ作成
                requestmessage = _
                    String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Fax</RequestItem>" + _
                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                  "<LockKey>{1}</LockKey>{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentsettingfaxmessage)

                ' Unlike WriteAbbrScanSetting, there is no empty-message check and no comparison
                ' with DeviceDataB02. Whenever a Fax section exists a request is sent, and the
                ' message builder also receives m_targetDevice.IsMonoMachine.
                myLogger.XmlLog("WriteFaxSetting_In", requestmessage)
                'IF
                responsemessage = m_Req.Request("AppReqSetDevicePermanentSetting", lastopenapierror, _
                                                lastopenapierrordetail, requestmessage)
                myLogger.XmlLog("WriteFaxSetting_Out", responsemessage)
                m_Response = responsemessage
                If CMessageUtility.IsAck(responsemessage, m_MessageNamespace) Then
                    log("WriteFaxSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responsemessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteFaxSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteFaxSetting", False)
                Return (False)
            End Try

            Return True

        End Function

        ''' <summary>
        ''' [Permanent Setting] - Power
        ''' </summary>
        Public Function WritePowerSetting() As Boolean

            Const lastopenapierror As Integer = 0
            Const lastopenapierrordetail As Integer = 0

            ' Same flow as WriteFaxSetting. The Power message depends only on the DeviceData Power
            ' section and the namespace, and is sent whenever that section exists.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing Then
                Return True
            End If

            Dim requestmessage As String
            Dim responsemessage As String

            Try

                'Power設定
                Dim permanentsettingpowermessage As String = CMessageUtility.GetPermanentSettingPowerMessage( _
                    m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)

                'メッセージ作成
                requestmessage = _
                    String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Power</RequestItem>" + _
                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                  "<LockKey>{1}</LockKey>{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentsettingpowermessage)

                ' Each write here is a single request. A False result means the device's Power
                ' settings were either left unchanged or the outcome is unknown because of an
                ' exception.
                myLogger.XmlLog("WritePowerSetting_In", requestmessage)
                'IF
                responsemessage = m_Req.Request("AppReqSetDevicePermanentSetting", lastopenapierror, _
                                                lastopenapierrordetail, requestmessage)
                myLogger.XmlLog("WritePowerSetting_Out", responsemessage)
                m_Response = responsemessage
                If CMessageUtility.IsAck(responsemessage, m_MessageNamespace) Then
                    log("WritePowerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responsemessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WritePowerSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WritePowerSetting", False)
                Return (False)
            End Try

            Return True

        End Function

        ''' <summary>
        ''' [AppReqGetDeviceInfoDetail] - Version
        ''' </summary>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean

            ' Read request: it carries only m_AuthKey, unlike the write requests, which also carry
            ' m_LockKey. Here RequestItem comes before OperatorInfo.
            Dim sendmessage As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Version</RequestItem>" + _
                              "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                              "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            ' These are locals rather than the Const pair used by the write methods, but they are
            ' equally unread after the call.
            Dim lastopenapierror As Integer = 0
            Dim lastopenapierrordetail As Integer = 0
            Dim receivemessage As String

            Try

                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", sendmessage)
                receivemessage = m_Req.Request("AppReqGetDeviceInfoDetail", lastopenapierror, _
                                                lastopenapierrordetail, sendmessage)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", receivemessage)
                m_Response = receivemessage
                If CMessageUtility.IsAck(receivemessage, m_MessageNamespace) Then

                    ' SetFwVersion fills DeviceGeneralInfo in DeviceDataB02 from the reply. Only
                    ' when it reports success is ProductName copied into m_ProductName. A failed
                    ' parse returns False and leaves m_ProductName at its earlier value.
                    If CMessageUtility.SetFwVersion(receivemessage, m_MessageNamespace, _
                                                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    Else
                        Return False
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(receivemessage, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                ' Apart from GetAdminPermanentSetting, the read methods write no log entry on any
                ' failure path. An exception simply yields False.
                Return (False)
            End Try

            Return True

        End Function

        ''' <summary>
        ''' [AppReqGetDeviceInfoDetail] - Sensor
        ''' </summary>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean
            ' Same request shape as the version read, with "Sensor" as the RequestItem.
            Dim sendmessage As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Sensor</RequestItem>" + _
                              "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                              "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim lastopenapierror As Integer = 0
            Dim lastopenapierrordetail As Integer = 0
            Dim receivemessage As String

            Try

                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", sendmessage)
                receivemessage = m_Req.Request("AppReqGetDeviceInfoDetail", lastopenapierror, _
                                                lastopenapierrordetail, sendmessage)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", receivemessage)
                m_Response = receivemessage
                If CMessageUtility.IsAck(receivemessage, m_MessageNamespace) Then
                    ' Any result of SetSensorColorSpace is ignored. An Ack alone makes the method
                    ' return True, whatever was stored into DeviceDetailInfo.
                    CMessageUtility.SetSensorColorSpace(receivemessage, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
                Else
                    m_Fault = CMessageUtility.GetFault(receivemessage, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions from the send or from parsing end here with False and no fault
                ' recorded.
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' [AppReqGetDeviceInfoDetail] - WebDav
        ''' </summary>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean

            ' Same request shape as the other device-info reads, with "WebDav" as the RequestItem.
            Dim sendmessage As String = _
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebDav</RequestItem>" + _
                              "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                              "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim lastopenapierror As Integer = 0
            Dim lastopenapierrordetail As Integer = 0
            Dim receivemessage As String

            Try

                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", sendmessage)
                receivemessage = m_Req.Request("AppReqGetDeviceInfoDetail", lastopenapierror, _
                                                lastopenapierrordetail, sendmessage)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", receivemessage)
                m_Response = receivemessage
                If CMessageUtility.IsAck(receivemessage, m_MessageNamespace) Then
                    ' Stores the WebDav enable state into NetworkSetting in DeviceDataB02. As with
                    ' the sensor read, any result of the setter is ignored once the reply is an
                    ' Ack.
                    CMessageUtility.SetWebDavSettingEnable( _
                        receivemessage, m_MessageNamespace, _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(receivemessage, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' [Permanent Setting] - Admin
        ''' </summary>
        Public Function GetAdminPermanentSetting() As Boolean

            ' In the permanent-setting reads, RequestItem follows OperatorInfo. The device-info
            ' reads above put RequestItem first.
            Dim sendmessage As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo>" + _
                              "<AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Admin</RequestItem></AppReqGetDevicePermanentSetting>", _
                              m_AuthKey)
            Dim lastopenapierror As Integer = 0
            Dim lastopenapierrordetail As Integer = 0
            Dim receivemessage As String

            Try

                myLogger.XmlLog("GetAdminPermanentSetting_In", sendmessage)

                receivemessage = m_Req.Request("AppReqGetDevicePermanentSetting", lastopenapierror, _
                                               lastopenapierrordetail, sendmessage)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", receivemessage)

                m_Response = receivemessage
                If CMessageUtility.IsAck(receivemessage, m_MessageNamespace) Then

                    ' A parse failure returns False without a log entry or a LastError value,
                    ' unlike the rejected-request branch below.
                    If CMessageUtility.SetAdminPermanentSetting(receivemessage, m_MessageNamespace, _
                                                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) = False Then
                        Return (False)
                    End If

                    ' Success is logged only after both the Ack and the parse into the Admin
                    ' section succeeded.
                    log("GetAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(receivemessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAdminPermanentSetting", False)
                    ' Only this read records ESDKLIBERROR.GETCONFIG in LastError on a rejected
                    ' request. The exception path below logs the failure but leaves LastError
                    ' untouched.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return (False)
                End If

            Catch ex As Exception
                log("GetAdminPermanentSetting", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' [Permanent Setting] - Security
        ''' </summary>
        Public Function GetDevicePermanentSetting_Security() As Boolean

            ' Same request shape as the Admin read, with "Security" as the RequestItem.
            Dim sendmessage As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo>" + _
                              "<AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Security</RequestItem></AppReqGetDevicePermanentSetting>", _
                              m_AuthKey)
            Dim lastopenapierror As Integer = 0
            Dim lastopenapierrordetail As Integer = 0
            Dim receivemessage As String

            Try

                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", sendmessage)

                receivemessage = m_Req.Request("AppReqGetDevicePermanentSetting", lastopenapierror, _
                                               lastopenapierrordetail, sendmessage)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", receivemessage)
                m_Response = receivemessage
                If CMessageUtility.IsAck(receivemessage, m_MessageNamespace) Then
                    ' SetSecuritySetting writes into the Security section of DeviceDataB02. A
                    ' False result ends the method with False, and no fault is recorded for it.
                    If CMessageUtility.SetSecuritySetting(receivemessage, m_MessageNamespace, _
                                                          m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) = False Then
                        Return (False)
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(receivemessage, m_MessageNamespace)
                    GetOpenApiError()
                    Return (False)
                End If

            Catch ex As Exception
                ' Exceptions, including any thrown while parsing a fault, give False with no log
                ' entry.
                Return (False)
            End Try

            Return True

        End Function

        ''' <summary>
        ''' [Permanent Setting] -ReferLicence
        ''' </summary>
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean

            ' When IsSupportReferLicence reports no support, the read is skipped and counts as
            ' success.
            If IsSupportReferLicence() = False Then
                Return True
            End If

            Dim sendmessage As String = _
                String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo>" + _
                              "<AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>ReferLicence</RequestItem></AppReqGetDevicePermanentSetting>", _
                              m_AuthKey)
            Dim lastopenapierror As Integer = 0
            Dim lastopenapierrordetail As Integer = 0
            Dim receivemessage As String
            Dim numberList As Integer = 0

            Try

                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", sendmessage)

                receivemessage = m_Req.Request("AppReqGetDevicePermanentSetting", lastopenapierror, lastopenapierrordetail, sendmessage)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", receivemessage)

                m_Response = receivemessage
                If CMessageUtility.IsAck(receivemessage, m_MessageNamespace) Then

                    ' On an Ack the previous ReferLicenceSetting is dropped and replaced by a new
                    ' empty object before parsing, so entries from an earlier read never mix with
                    ' this reply. After a rejected request the old object stays as it was.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New CReferLicenceSetting()

                    numberList = CMessageUtility.SetReferLicenceSetting(receivemessage, m_MessageNamespace, _
                                                                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)

                Else
                    ' Fault parsing has its own Try. If reading the fault throws, the exception
                    ' does not reach the outer Catch; it is turned into a LastError value.
                    Try
                        m_Fault = CMessageUtility.GetFault(receivemessage, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' Marks that the rejection could not be decoded. The method still returns
                        ' True below.
                        LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If

                ' Reached after both an Ack and a rejected request. A refusal therefore still
                ' returns True and shows only through m_Fault, GetOpenApiError or LastError. Only
                ' an exception escaping the outer Try returns False.
                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function


#Region "Set Writing Config"

        ''' <summary>
        ''' [Permanent Setting] - ReferLicense
        ''' </summary>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean

            ' The support check runs before any data checks, so on a device without support
            ' nothing in DeviceData is examined.
            If IsSupportReferLicence() = False Then
                Return True
            End If

            Const lastopenapierror As Integer = 0
            Const lastopenapierrordetail As Integer = 0

            ' Three guards in turn: a missing setting object, a missing group list or an empty
            ' group list each mean nothing to write, and each returns True. The order matters
            ' because each later test dereferences what the earlier one checked.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return True
            ElseIf m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return True
            ElseIf m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return True
            End If

            Dim requestmessage As String
            Dim responsemessage As String

            Try

                'ReferLicence設定
                Dim permanentsettingfaxmessage As String = _
                    CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, _
                                                                    m_MessageNamespace)

                'メッセージ作成
                requestmessage = _
                    String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                  "<LockKey>{1}</LockKey><RequestItem>ReferLicence</RequestItem>" + _
                                  "{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentsettingfaxmessage)

                ' This request puts OperatorInfo and LockKey before RequestItem, the reverse of
                ' the other write requests in this file.
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", requestmessage)
                'IF
                responsemessage = m_Req.Request("AppReqSetDevicePermanentSetting", lastopenapierror, _
                                                lastopenapierrordetail, requestmessage)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", responsemessage)
                m_Response = responsemessage
                If CMessageUtility.IsAck(responsemessage, m_MessageNamespace) Then
                    log("WriteReferLicenceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responsemessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteReferLicenceSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteReferLicenceSetting", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' [Permanent Setting] - WeeklyTimer
        ''' </summary>
        Public Function WriteWeeklyTimerSetting() As Boolean

            Const lastopenapierror As Integer = 0
            Const lastopenapierrordetail As Integer = 0

            ' With no WeeklyTimer section, nothing is sent and the result is True.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then
                Return True
            End If

            Dim requestmessage As String
            Dim responsemessage As String

            Try

                'WeeklyTimer設定
                Dim weeklytimermessage As String = _
                    CMessageUtility.GetPermanentSettingWeeklyTimerMessage( _
                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace)

                'メッセージ作成
                requestmessage = _
                    String.Format("<AppReqSetDevicePermanentSetting><RequestItem>WeeklyTimer</RequestItem>" + _
                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                  "<LockKey>{1}</LockKey>{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, weeklytimermessage)

                ' The whole weekly timer goes out in one request, built from DeviceData alone,
                ' with no comparison against DeviceDataB02.
                myLogger.XmlLog("WriteWeeklyTimerSetting_In", requestmessage)
                'IF
                responsemessage = m_Req.Request("AppReqSetDevicePermanentSetting", lastopenapierror, _
                                                lastopenapierrordetail, requestmessage)
                myLogger.XmlLog("WriteWeeklyTimerSetting_Out", responsemessage)
                m_Response = responsemessage
                If CMessageUtility.IsAck(responsemessage, m_MessageNamespace) Then
                    log("WriteWeeklyTimerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responsemessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteWeeklyTimerSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteWeeklyTimerSetting", False)
                Return (False)
            End Try

            ' Reached only after an Ack.
            Return True

        End Function

        ''' <summary>
        ''' [Permanent Setting] - Tsi
        ''' </summary>
        Public Function WriteTsiSetting() As Boolean

            Const lastopenapierror As Integer = 0
            Const lastopenapierrordetail As Integer = 0
            ' A single loop index is shared by both Tsi loops; each For resets it to 0.
            Dim I As Integer

            ' Only the Tsi section itself is checked. TsiList must also exist, because its Count
            ' is read just below, still outside the Try. An exception there reaches the caller
            ' instead of becoming False.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing Then
                Return True
            End If

            Dim messageTsi As String
            ' The resource text is fetched once and reused as the prefix of every progress message
            ' from both loops.
            Dim msgProgressTsi As String = CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
            ' This total is the TsiList count, and the second list's own count below. For example,
            ' 5 entries with the second one changed gives the resource message followed by "2/5".
            Dim msgProgressNum As String = "/" + CType(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count(), String)

            ' Each entry is compared with the entry at the same index in DeviceDataB02, and only
            ' differing entries are sent, each as its own Tsi request. The DeviceDataB02 lists
            ' must therefore exist and be at least as long as those in DeviceData. Otherwise the
            ' indexing throws and the Catch returns False.
            Try

                'Tsi(list)設定 個別に設定する
                For I = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1
                    'OpenAPIは個別設定不可
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(I).Equals( _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(I)) = False Then
                        ' The event fires before the request, so a listener sees the number of the
                        ' entry about to be written. When no entry differs, no event is raised.
                        RaiseEvent NowExcutingStatus(msgProgressTsi + CType(I + 1, String) + msgProgressNum)
                        messageTsi = CMessageUtility.GetTsiSettingMessage( _
                                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(I), m_MessageNamespace)

                        'メッセージ作成
                        Dim requestmessage As String = _
                            String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem>" + _
                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                          "<LockKey>{1}</LockKey>{2}" + _
                                          "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, messageTsi)

                        ' Every changed entry is a separate request. The first rejection returns
                        ' False at once, leaving later entries unsent and earlier ones already
                        ' acknowledged by the device.
                        myLogger.XmlLog("WriteTsiSetting_In", requestmessage)
                        'IF
                        Dim responsemessage As String = m_Req.Request("AppReqSetDevicePermanentSetting", lastopenapierror, _
                                                        lastopenapierrordetail, requestmessage)
                        myLogger.XmlLog("WriteTsiSetting_Out", responsemessage)
                        ' m_Response holds only the latest reply, that of the last entry sent.
                        m_Response = responsemessage
                        If CMessageUtility.IsAck(responsemessage, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(responsemessage, m_MessageNamespace)
                            GetOpenApiError()
                            log("WriteTsiSetting", False)
                            Return False
                        End If
                    End If


                Next


                'Tsi(list2)設定 個別に設定する
                msgProgressNum = "/" + CType(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count(), String)
                ' This second pass over the TsiList in TsiConfiguration2 runs only if every
                ' changed entry of the first list was acknowledged. Its entries are built by
                ' GetTsi2SettingMessage but sent under the same Tsi RequestItem.
                For I = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1
                    'OpenAPIは個別設定不可
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(I).Equals( _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(I)) = False Then
                        ' Numbering restarts at 1 for this list, under the same resource prefix
                        ' and with this list's own total.
                        RaiseEvent NowExcutingStatus(msgProgressTsi + CType(I + 1, String) + msgProgressNum)
                        messageTsi = CMessageUtility.GetTsi2SettingMessage( _
                                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(I), m_MessageNamespace)

                        'メッセージ作成
                        Dim requestmessage As String = _
                            String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem>" + _
                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                          "<LockKey>{1}</LockKey>{2}" + _
                                          "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, messageTsi)

                        myLogger.XmlLog("WriteTsiSetting_In", requestmessage)
                        'IF
                        Dim responsemessage As String = m_Req.Request("AppReqSetDevicePermanentSetting", lastopenapierror, _
                                                        lastopenapierrordetail, requestmessage)
                        myLogger.XmlLog("WriteTsiSetting_Out", responsemessage)
                        m_Response = responsemessage
                        If CMessageUtility.IsAck(responsemessage, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(responsemessage, m_MessageNamespace)
                            GetOpenApiError()
                            log("WriteTsiSetting", False)
                            Return False
                        End If
                    End If

                Next

            Catch ex As Exception
                log("WriteTsiSetting", False)
                Return (False)
            End Try

            ' Also returned when no entry in either list differed and no request was sent.
            Return True

        End Function

        ''' <summary>
        ''' [Permanent Setting] - WorkingDay
        ''' </summary>
        Public Function WriteWorkingDaySetting() As Boolean

            ' Unlike the other methods here, this one has no Try block. An exception from the
            ' property reads or from Request reaches the caller instead of becoming False.
            Dim endMonth As Integer
            Dim endYear As Integer
            Const lastopenapierror As Integer = 0
            Const lastopenapierrordetail As Integer = 0
            Dim permanentsettingworkingdaylistmessage As String
            Dim startMonth As Integer
            Dim startYear As Integer
            Dim sendmessage As String
            Dim revmessage As String
            ' The range bounds come from WorkingDaySettingList itself. WorkingDaySetting has no
            ' Nothing guard before this read.
            With m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                startYear = .WorkingDaySettingList.GetStartYear
                startMonth = .WorkingDaySettingList.GetStartMonth
                endYear = .WorkingDaySettingList.GetEndYear
                endMonth = .WorkingDaySettingList.GetEndMonth
            End With
            ' One request per month, from the start month to the end month inclusive. The first
            ' year begins at startMonth, the last ends at endMonth, and years in between cover
            ' months 1 to 12. For example, start year Y month 11 and end year Y+1 month 2 send
            ' Y/11, Y/12, Y+1/1 and Y+1/2, four requests. If startYear is greater than endYear,
            ' nothing is sent and True is returned.
            For y As Integer = startYear To endYear
                ' When startYear equals endYear, both If expressions apply, giving months
                ' startMonth to endMonth. A startMonth above endMonth then sends nothing for that
                ' year.
                For m As Integer = If(y = startYear, startMonth, 1) To If(y = endYear, endMonth, 12)

                    'WorkingDay設定
                    permanentsettingworkingdaylistmessage = _
                        CMessageUtility.GetWorkingDaySettingListMessage( _
                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(y, m), m_MessageNamespace)

                    'メッセージ作成
                    sendmessage = _
                        String.Format("<AppReqSetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                      "<LockKey>{1}</LockKey><Year>{2}</Year><Month>{3}</Month>" + _
                                      "{4}</AppReqSetWorkingDaySetting>", m_AuthKey, m_LockKey, _
                                      y, m, permanentsettingworkingdaylistmessage)

                    ' Working days use their own AppReqSetWorkingDaySetting request, not the
                    ' permanent-setting one. Each request carries its Year and Month as separate
                    ' elements next to the monthly list.
                    myLogger.XmlLog("WriteWorkingDaySetting_In", sendmessage)
                    'IF
                    revmessage = m_Req.Request("AppReqSetWorkingDaySetting", lastopenapierror, _
                                                    lastopenapierrordetail, sendmessage)
                    myLogger.XmlLog("WriteWorkingDaySetting_Out", revmessage)
                    m_Response = revmessage
                    If CMessageUtility.IsAck(revmessage, m_MessageNamespace) Then
                        ' Success is logged once per month, so a range of four months leaves four
                        ' success entries.
                        log("WriteWorkingDaySetting", True)
                    Else
                        m_Fault = CMessageUtility.GetFault(revmessage, m_MessageNamespace)
                        GetOpenApiError()
                        log("WriteWorkingDaySetting", False)
                        ' A rejected month stops both loops. Earlier months stay acknowledged on
                        ' the device, and later months are not sent.
                        Return False
                    End If
                Next
            Next

            ' Reached only when every month in the range was acknowledged, or when the range was
            ' empty.
            Return True
        End Function
#End Region

#End Region


    End Class

End Namespace
