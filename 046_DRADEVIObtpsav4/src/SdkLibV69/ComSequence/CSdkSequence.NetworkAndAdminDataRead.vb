' Reads administrator and network settings from a device over OpenAPI and copies each reply into
' the target device's data object. Each read method builds an XML request carrying m_AuthKey,
' sends it through m_Req.Request with target and class version 0, logs both the request and the
' reply, and keeps the raw reply in m_Response. An Ack reply goes to a CMessageUtility parser that
' fills m_targetDevice's settings. Any other reply is turned into m_Fault and passed to
' GetOpenApiError before the method returns False. GetAdminData runs many such reads in a fixed
' order, stops at the first failure, and sets the admin and network read flags only at the end;
' its list overload records a similar sequence as step names.
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.common.SDK.Devices
Imports DRADEVIO.bt.common.SDK.Logger
Imports DRADEVIO.bt.psa.v4.ApiAnswerUtility.Event
Imports DRADEVIO.bt.psa.v4.SdkLibV69.FileNoSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV69.OpenAPI.Helper
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Administrator"
#Region "For Administrator Data"
        ''' <summary>
        ''' Asks the device for the RawPort item of AppReqGetDeviceInfoDetail and parses an Ack
        ''' reply into DeviceDataB02's NetworkSetting. It returns True for any Ack reply, False for
        ''' a non-Ack reply and False when an exception is thrown.
        ''' </summary>
        Public Function GetNetworkSetting_RawPort() As Boolean
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                  "<RequestItem>RawPort</RequestItem>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            ' Every request in this file is sent with target 0 and class version 0, and both are
            ' declared fresh in each method.
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_RawPort_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", target, classVersion, request)
                myLogger.XmlLog("GetNetworkSetting_RawPort_Out", response)
                ' The raw reply is kept in m_Response before the Ack check, so callers can read it
                ' after either outcome.
                m_Response = response
                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' m_Fault is assigned before GetOpenApiError runs, so that call sees this
                    ' reply's fault and not one left by an earlier request.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                Else
                    ' The parser's return value is not checked, so once the reply is an Ack the
                    ' method reaches Return True whatever the parser reports.
                    CMessageUtility.SetDeviceNetworkSetting_RawPort(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                End If

                Return True

            Catch ex As Exception
                ' When the request, logging or parsing throws, m_Fault is cleared, so no device
                ' fault is attached to this failure. The exception text appears only in the XmlLog
                ' entry tagged _Error.
                m_Fault = Nothing
                Me.myLogger.XmlLog("GetNetworkSetting_RawPort_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same flow as GetNetworkSetting_RawPort with RequestItem Slp. The Ack reply goes to
        ''' SetDeviceNetworkSetting_Slp, which writes into the same NetworkSetting object.
        ''' </summary>
        Public Function GetNetworkSetting_Slp() As Boolean
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                  "<RequestItem>Slp</RequestItem>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Slp_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", target, classVersion, request)
                myLogger.XmlLog("GetNetworkSetting_Slp_Out", response)
                m_Response = response
                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                Else
                    ' As with RawPort, the parser result is ignored, so an Ack reply leads to
                    ' True.
                    CMessageUtility.SetDeviceNetworkSetting_Slp(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                End If

                Return True

            Catch ex As Exception
                m_Fault = Nothing
                Me.myLogger.XmlLog("GetNetworkSetting_Slp_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same flow with RequestItem Smime. Log tags use the GetNetworkSetting_Smime prefix for
        ''' the request, reply and error entries.
        ''' </summary>
        Public Function GetNetworkSetting_Smime() As Boolean
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                  "<RequestItem>Smime</RequestItem>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Smime_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", target, classVersion, request)
                myLogger.XmlLog("GetNetworkSetting_Smime_Out", response)
                m_Response = response
                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                Else
                    CMessageUtility.SetDeviceNetworkSetting_Smime(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                End If

                Return True

            Catch ex As Exception
                m_Fault = Nothing
                Me.myLogger.XmlLog("GetNetworkSetting_Smime_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same flow with RequestItem Snmp. The Ack reply is parsed by SetDeviceNetworkSetting_Snmp
        ''' into DeviceDataB02's NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_Snmp() As Boolean
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                  "<RequestItem>Snmp</RequestItem>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Snmp_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", target, classVersion, request)
                myLogger.XmlLog("GetNetworkSetting_Snmp_Out", response)
                m_Response = response
                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                Else
                    CMessageUtility.SetDeviceNetworkSetting_Snmp(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                End If

                Return True

            Catch ex As Exception
                m_Fault = Nothing
                Me.myLogger.XmlLog("GetNetworkSetting_Snmp_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends AppReqReboot with both m_AuthKey and m_LockKey, unlike the read methods, which
        ''' send only the auth key. A failure to receive any reply counts as success here.
        ''' </summary>
        Public Function RestartDeviceMessage() As Boolean
            ' response starts as String.Empty, but the inner Catch returns before that value is
            ' ever logged or checked.
            Dim response As String = String.Empty
            Dim request As String = String.Format("<AppReqReboot>" _
                                                  & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                  & "<LockKey>{1}</LockKey>" _
                                                  & "</AppReqReboot>", m_AuthKey, m_LockKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Try
                myLogger.XmlLog("RestartDevice_In", request)
                ' The timeout on the shared m_Req object is changed here and is not reset in this
                ' method, so later requests through m_Req run with whatever timeout is then set.
                m_Req.Timeout = REBOOT_TIMEOUT 'REBOOT再起動中に結果が返ってこないため
                Try
                    ' Any exception from the request itself is swallowed and reported as True,
                    ' with no log entry and no change to m_Fault. A device that drops the
                    ' connection while rebooting therefore reads as a successful restart.
                    response = m_Req.Request("AppReqReboot", target, classVersion, request)
                Catch ex As Exception
                    Return True  'Rebootの場合は正常終了としとく
                End Try
                myLogger.XmlLog("RestartDevice_Out", response)
                m_Response = response
                ' A reply that does arrive is still checked, so an explicit non-Ack from the
                ' device returns False with m_Fault set.
                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' This outer Catch only covers failures outside the request call, such as logging
                ' or parsing the fault. It returns False without logging and without clearing
                ' m_Fault.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same flow as the other AppReqGetDeviceInfoDetail reads, with RequestItem TcpipGeneral.
        ''' An Ack reply is parsed into NetworkSetting and the parser's result is not checked.
        ''' </summary>
        Public Function GetNetworkSetting_TcpipGeneral() As Boolean
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                  "<RequestItem>TcpipGeneral</RequestItem>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", target, classVersion, request)
                myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", response)
                m_Response = response
                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                Else
                    CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                End If

                Return True

            Catch ex As Exception
                m_Fault = Nothing
                Me.myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same flow with RequestItem TcpSocket. Failure handling matches RawPort: on a non-Ack
        ''' reply m_Fault comes from the reply, and on an exception it is cleared.
        ''' </summary>
        Public Function GetNetworkSetting_TcpSocket() As Boolean
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                  "<RequestItem>TcpSocket</RequestItem>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", target, classVersion, request)
                myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", response)
                m_Response = response
                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                Else
                    CMessageUtility.SetDeviceNetworkSetting_TcpSocket(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                End If

                Return True

            Catch ex As Exception
                m_Fault = Nothing
                Me.myLogger.XmlLog("GetNetworkSetting_TcpSocket_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the SingleSignOnService item through AppReqGetDevicePermanentSetting rather than
        ''' AppReqGetDeviceInfoDetail. The AuthKey element comes before RequestItem in this request,
        ''' the reverse of the DeviceInfoDetail requests.
        ''' </summary>
        Public Function GetNetworkSetting_SingleSignOnService() As Boolean
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" &
                                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                    "<RequestItem>SingleSignOnService</RequestItem>" &
                                                    "</AppReqGetDevicePermanentSetting>",
                                                    m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String

            Try
                ' The request and reply log tags use the GetDevicePermanentSetting prefix, while
                ' the exception tag uses GetNetworkSetting, so entries for one call appear under
                ' two prefixes.
                myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", request)
                response = m_Req.Request("AppReqGetDevicePermanentSetting", target, classVersion, request)
                myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' Unlike the DeviceInfoDetail reads, the parser's Boolean result is checked
                    ' here. When it reports failure the method returns False but leaves m_Fault as
                    ' it was and does not call GetOpenApiError, so the fault seen by callers may
                    ' belong to an earlier request.
                    If Not CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                m_Fault = Nothing
                Me.myLogger.XmlLog("GetNetworkSetting_SingleSignOnService_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends RequestItem Network through AppReqGetDevicePermanentSetting and parses the Ack
        ''' reply with SetDeviceNetworkSetting_AndroidPanel. The request and reply logs are tagged
        ''' AndroidPanel under the GetDevicePermanentSetting prefix.
        ''' </summary>
        Public Function GetNetworkSetting_AndroidPanel() As Boolean
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" &
                                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                  "<RequestItem>Network</RequestItem>" &
                                                  "</AppReqGetDevicePermanentSetting>",
                                                  m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_In", request)
                response = m_Req.Request("AppReqGetDevicePermanentSetting", target, classVersion, request)
                myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' A parser failure returns False with m_Fault untouched, the same as in the
                    ' SingleSignOnService read.
                    If Not CMessageUtility.SetDeviceNetworkSetting_AndroidPanel(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                m_Fault = Nothing
                Me.myLogger.XmlLog("GetNetworkSetting_AndroidPanel_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same DeviceInfoDetail flow with RequestItem WebService. An Ack reply returns True
        ''' whether or not SetDeviceNetworkSetting_WebService succeeds.
        ''' </summary>
        Public Function GetNetworkSetting_WebService() As Boolean
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                  "<RequestItem>WebService</RequestItem>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_WebService_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", target, classVersion, request)
                myLogger.XmlLog("GetNetworkSetting_WebService_Out", response)
                m_Response = response
                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                Else
                    CMessageUtility.SetDeviceNetworkSetting_WebService(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                End If

                Return True

            Catch ex As Exception
                m_Fault = Nothing
                Me.myLogger.XmlLog("GetNetworkSetting_WebService_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same DeviceInfoDetail flow with RequestItem WindowsNetwork. This is the last single
        ''' network item read in this file.
        ''' </summary>
        Public Function GetNetworkSetting_WindowsNetwork() As Boolean
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                  "<RequestItem>WindowsNetwork</RequestItem>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String
            Try
                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", request)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", target, classVersion, request)
                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", response)
                m_Response = response
                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                Else
                    CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                End If

                Return True

            Catch ex As Exception
                m_Fault = Nothing
                Me.myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Error", ex.ToString())
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Makes no device request itself. It appends step names in execution order to the caller's
        ''' collection, and the collection must not be Nothing or the first Add throws. The network
        ''' steps are appended by the GetNetworkSetting overload between the licence step and
        ''' GetAuthCapability.
        ''' </summary>
        Public Function GetAdminData(ByRef appNameList As Collections.Specialized.StringCollection) As Boolean
            ' This list differs from the steps that the parameterless GetAdminData runs. It has no
            ' Fax, CommonPaperHandling, panel, OpenAPI app or box entries, and it adds Ieee8021x,
            ' CertificateVerification, Ssdp and Bmlinks after authentication.
            appNameList.Add("GetDeviceInfoDetail_System")
            appNameList.Add("GetAdminPermanentSetting")
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetPowerSetting")
            appNameList.Add("GetWeeklyTimerSetting")
            appNameList.Add("GetWorkingDaySetting")
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            GetNetworkSetting(appNameList)
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
            appNameList.Add("GetDeviceInfoDetail_CertificateVerification")
            appNameList.Add("GetDeviceInfoDetail_Ssdp")
            appNameList.Add("GetDeviceInfoDetail_Bmlinks")
            ' Security code added (Fixed falsification) 2014.04.25
            m_IsReadedAdminSet = True
            ' Both read flags are set as soon as the names are queued, before any of the named
            ' steps has run, and the method returns True whenever it gets this far.
            m_IsReadedNetWorkSet = True
            ' End

            Return True
        End Function
        ''' <summary>
        ''' Runs every admin read in sequence and returns False at the first step that fails, so
        ''' later steps are skipped. For example, if GetPowerSetting fails, the weekly timer,
        ''' working day and network reads never run and both read flags keep their previous values.
        ''' </summary>
        Public Function GetAdminData() As Boolean
            ' The LastError value for the steps up to GetPanelTopMenu comes only from the step
            ' itself. GetPowerSetting, for example, sets GET_POWER on a non-Ack reply, but its
            ' exception path sets no LastError.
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

            If Not GetDevicePermanentSetting_CommonPaperHandling() Then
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

            If Not GetNetworkSetting() Then '全ての設定内容を取得する
                Return False
            End If

            If Not GetPanelSetting() Then
                Return False
            End If

            If Not GetOpenapiAppSetting_App() Then
                Return False
            End If

            If Not GetOpenapiAppIcon_App() Then
                Return False
            End If

            If Not GetOpenapiAppSetting_Group() Then
                Return False
            End If
            ' グループごとのアイコンを取得する
            For Each appGroup As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                ' The loop reads the group list through DeviceData, not DeviceDataB02, after the
                ' group settings request has run. AndAlso means a group with IsIconRegistration
                ' False never triggers an icon request, and an empty list goes straight to the
                ' affiliation request.
                If appGroup.IsIconRegistration AndAlso Not GetOpenapiAppIcon_Group(appGroup.Index) Then
                    Return False
                End If
            Next

            If Not GetOpenapiAppGroupAffiliation() Then
                Return False
            End If

            If Not GetPanelTopMenu() Then
                Return False
            End If

            If Not GetAuthCapability() Then
                ' Only the last three steps set LastError here, and they overwrite any code the
                ' failing step may have set itself.
                LastError = CSdkSequence.ESDKLIBERROR.GETAUTH_CAPA
                Return False
            End If

            If Not GetDevicePermanentSetting_Authentication() Then
                LastError = CSdkSequence.ESDKLIBERROR.GETAUTH
                Return False
            End If

            If Not GetBoxPermanentSetting() Then                                                        'ボックス情報設定を取得する
                LastError = CSdkSequence.ESDKLIBERROR.GET_BOX
                Return False
            End If

            ' Security code added (Fixed falsification) 2014.04.25
            m_IsReadedAdminSet = True
            ' The flags are reached only when every step above returned True, so a partial read
            ' never marks the settings as read.
            m_IsReadedNetWorkSet = True
            ' End

            Return True
        End Function

        '20111222 電源設定取得、設定を追加
        ''' <summary>
        ''' 電源設定を取得する（OpenApi版)
        ''' </summary>
        Public Function GetPowerSetting() As Boolean
            ' Reads the Power item through AppReqGetDevicePermanentSetting and parses an Ack reply
            ' into PermanentSetting.Power on DeviceDataB02. The success log is written only after
            ' the parser succeeds.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" &
                                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                  "<RequestItem>Power</RequestItem>" &
                                                  "</AppReqGetDevicePermanentSetting>",
                                                  m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String

            Try
                myLogger.XmlLog("GetPowerSetting_In", request)
                response = m_Req.Request("AppReqGetDevicePermanentSetting", target, classVersion, request)
                myLogger.XmlLog("GetPowerSetting_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' A parser failure returns False with no log call, no LastError and no change
                    ' to m_Fault, unlike the non-Ack branch below.
                    If Not CMessageUtility.SetPowerSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
                        Return False
                    End If
                    log("GetPowerSetting", True)
                Else
                    ' 失敗時
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' On a non-Ack reply the order is: set m_Fault from the reply, call
                    ' GetOpenApiError, log the failure, then set LastError to GET_POWER. A caller
                    ' such as GetAdminData sees that code after the False return.
                    GetOpenApiError()
                    ' log
                    log("GetPowerSetting", False)
                    ' error
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' log
                log("GetPowerSetting", False)
                ' On an exception only the failure log is written. m_Fault is not cleared, no
                ' exception text is logged and LastError is not set, so these may still hold
                ' values from an earlier call.
                Return False
            End Try
        End Function

        ''週間タイマー設定取得
        Public Function GetWeeklyTimerSetting() As Boolean
            ' The WeeklyTimer request adds BackUp and BackUpPassword elements between OperatorInfo
            ' and RequestItem, which no other request in this file sends. The Ack reply is parsed
            ' into PermanentSetting.WeeklyTimer.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" &
                                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                  "<BackUp>true</BackUp>" &
                                                  "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" &
                                                  "<RequestItem>WeeklyTimer</RequestItem>" &
                                                  "</AppReqGetDevicePermanentSetting>",
                                                  m_AuthKey)
            Dim target As Integer = 0
            Dim classVersion As Integer = 0
            Dim response As String

            Try
                myLogger.XmlLog("GetWeeklyTimerSetting_In", request)
                response = m_Req.Request("AppReqGetDevicePermanentSetting", target, classVersion, request)
                myLogger.XmlLog("GetWeeklyTimerSetting_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' As in GetPowerSetting, a parser failure returns False silently, and the
                    ' success log is written only after parsing succeeds.
                    If Not CMessageUtility.SetWeeklyTimer(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then
                        Return False
                    End If
                    ' log
                    log("GetWeeklyTimerSetting", True)
                Else
                    ' 失敗時
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()

                    ' log
                    log("GetWeeklyTimerSetting", False)
                    ' error
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    ' A non-Ack reply leaves LastError as GET_WEEKLYTIMER, with m_Fault and
                    ' GetOpenApiError handled the same way as in the power read.
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' log
                log("GetWeeklyTimerSetting", False)
                ' The exception path matches GetPowerSetting: it logs the failure and returns
                ' False without touching m_Fault or LastError.
                Return False
            End Try
        End Function
#End Region '"For Administrator Data"
#End Region
    End Class
End Namespace
