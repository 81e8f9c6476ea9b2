' Reads network, administrator and permanent settings from the target device using XML request and
' reply strings. Each getter builds a request around m_AuthKey, sends it through m_Req.Request,
' logs both sides and keeps the raw reply in m_Response. On an ack it parses the reply into the
' DeviceDataB02 admin setting of m_targetDevice; on any other reply it stores the fault in m_Fault
' and calls GetOpenApiError. The parameterless GetAdminData runs many such reads in a fixed order
' and stops at the first failure. It sets m_IsReadedAdminSet and m_IsReadedNetWorkSet only when
' every step has passed; the other overload only collects read names in a list.
Option Explicit On
Option Strict On

Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.XmlParse

Namespace SdkLibV521.ComSequence

    Partial Public MustInherit Class CSdkSequence


        '2011.04.28 414404 チェック強化 ADD(S)
        '2011.04.28 414404 チェック強化 ADD(E)

#Region "ローカル変数"


#End Region

        ''' <summary>
        ''' Reads the Ntp item of the device info detail into the shared NetworkSetting object.
        ''' Returns True only for an ack reply, and False for a fault reply or any thrown exception.
        ''' </summary>
        Public Function GetNetworkSetting_Ntp() As Boolean
            Dim reqParam As String

            ' The auth key is inserted between the AuthKey tags by String.Format. The outer
            ' element name must match the request name given as the first argument to
            ' m_Req.Request.
            reqParam = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>Ntp</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey _
                                     )
            ' Each request in this file passes zero for both of these values at the call.
            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ntp_In", reqParam)
                ' Any exception from the request or the parse is caught below and becomes False.
                ' It is logged, but no fault or LastError is recorded for it.
                Dim rtn As String = m_Req.Request("AppReqGetDeviceInfoDetail", appId, version, reqParam)
                myLogger.XmlLog("GetNetworkSetting_Ntp_Out", rtn)
                ' The reply is stored before the ack check, so a fault reply is still in
                ' m_Response when the fault is handled. If Request throws, m_Response keeps the
                ' reply from the previous call.
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    ' The setter's return value is ignored here. A reply that acks but does not
                    ' parse fully still makes the method return True.
                    Call CMessageUtility.SetDeviceNetworkSetting_Ntp(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' m_Fault is set first, so it holds this reply's fault when GetOpenApiError is
                    ' called.
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Only the log records the exception. The caller sees just False.
                myLogger.XmlLog("GetNetworkSetting_Ntp_Error", ex.ToString())
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the OpenApi item with the same flow as the Ntp read. It writes into the same
        ''' NetworkSetting object that the other network reads fill.
        ''' </summary>
        Public Function GetNetworkSetting_OpenApi() As Boolean

            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>OpenApi</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey _
                                     )

            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_OpenApi_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDeviceInfoDetail", appId, version, reqParam)
                myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    ' As with Ntp, a False from this setter is not checked, so parsing problems do
                    ' not change the result.
                    Call CMessageUtility.SetDeviceNetworkSetting_OpenApi(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetNetworkSetting_OpenApi_Error", ex.ToString())
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Reads the RawPort item of the device info detail into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_RawPort() As Boolean

            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>RawPort</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey _
                                     )

            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_RawPort_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDeviceInfoDetail", appId, version, reqParam)
                myLogger.XmlLog("GetNetworkSetting_RawPort_Out", rtn)
                ' Each read overwrites m_Response. After a sequence of reads, only the last reply
                ' stays available.
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    ' The setter's result is ignored, as in the other info detail reads.
                    Call CMessageUtility.SetDeviceNetworkSetting_RawPort(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetNetworkSetting_RawPort_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Slp item of the device info detail into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_Slp() As Boolean
            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>Slp</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey _
                                     )
            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Slp_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDeviceInfoDetail", appId, version, reqParam)
                myLogger.XmlLog("GetNetworkSetting_Slp_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    Call CMessageUtility.SetDeviceNetworkSetting_Slp(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' A non-ack reply returns False after the fault is recorded. LastError is not
                    ' set by this method.
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetNetworkSetting_Slp_Error", ex.ToString())
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the Smime item of the device info detail into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_Smime() As Boolean
            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>Smime</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey _
                                     )
            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Smime_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDeviceInfoDetail", appId, version, reqParam)
                myLogger.XmlLog("GetNetworkSetting_Smime_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    Call CMessageUtility.SetDeviceNetworkSetting_Smime(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetNetworkSetting_Smime_Error", ex.ToString())
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the Snmp item of the device info detail into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_Snmp() As Boolean

            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>Snmp</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey _
                                     )
            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Snmp_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDeviceInfoDetail", appId, version, reqParam)
                myLogger.XmlLog("GetNetworkSetting_Snmp_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    Call CMessageUtility.SetDeviceNetworkSetting_Snmp(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetNetworkSetting_Snmp_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the TcpipGeneral item of the device info detail into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_TcpipGeneral() As Boolean


            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>TcpipGeneral</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey _
                                     )
            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDeviceInfoDetail", appId, version, reqParam)
                myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    Call CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Error", ex.ToString())
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Reads the TcpSocket item of the device info detail into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_TcpSocket() As Boolean


            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>TcpSocket</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey _
                                     )
            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDeviceInfoDetail", appId, version, reqParam)
                myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    Call CMessageUtility.SetDeviceNetworkSetting_TcpSocket(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetNetworkSetting_TcpSocket_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uses the permanent setting request instead of the device info detail request, with
        ''' OperatorInfo placed before RequestItem. Its log tags use the GetDevicePermanentSetting
        ''' prefix, not the method name.
        ''' </summary>
        Public Function GetNetworkSetting_SingleSignOnService() As Boolean

            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "<RequestItem>SingleSignOnService</RequestItem>" & _
                                     "</AppReqGetDevicePermanentSetting>", _
                                     m_AuthKey _
                                     )
            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDevicePermanentSetting", appId, version, reqParam)
                myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    '0.1.5.26 MODIFY Change method name (S)
                    If CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) = False Then
                        Return False
                    End If
                    '0.1.5.26 MODIFY Change method name (E)
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the permanent setting request for the Network item and parses the reply with the
        ''' AndroidPanel setter into NetworkSetting. The item name sent differs from the method
        ''' name.
        ''' </summary>
        Public Function GetNetworkSetting_AndroidPanel() As Boolean

            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "<RequestItem>Network</RequestItem>" & _
                                     "</AppReqGetDevicePermanentSetting>", _
                                     m_AuthKey _
                                     )
            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try

                myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDevicePermanentSetting", appId, version, reqParam)
                myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    ' A False from parsing returns False without recording a fault, as in the
                    ' SingleSignOnService read.
                    If CMessageUtility.SetDeviceNetworkSetting_AndroidPanel(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the WebService item of the device info detail into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_WebService() As Boolean

            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>WebService</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey _
                                     )
            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_WebService_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDeviceInfoDetail", appId, version, reqParam)
                myLogger.XmlLog("GetNetworkSetting_WebService_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    Call CMessageUtility.SetDeviceNetworkSetting_WebService(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetNetworkSetting_WebService_Error", ex.ToString())
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the WindowsNetwork item of the device info detail into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_WindowsNetwork() As Boolean

            Dim reqParam As String

            reqParam = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                     "<RequestItem>WindowsNetwork</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey _
                                     )
            Dim appId As Integer = 0
            Dim version As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDeviceInfoDetail", appId, version, reqParam)
                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    Call CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Error", ex.ToString())
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Records the names of the admin reads in the order they are listed and sends no request
        ''' to the device. Names are appended to whatever the list already holds, so calling it
        ''' twice with one list gives duplicates. A list passed as Nothing throws on the first Add.
        ''' </summary>
        Public Function GetAdminData(ByRef appNameList As StringCollection) As Boolean

            'AdminPermanentは固定で

            appNameList.Add("GetDeviceInfoDetail_System")
            appNameList.Add("GetAdminPermanentSetting")
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetPowerSetting")
            appNameList.Add("GetWeeklyTimerSetting")
            appNameList.Add("GetWorkingDaySetting")
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")

            ' GetNetworkSetting is handed the same list here. This places its call between the
            ' licence entry and the authentication entries.
            GetNetworkSetting(appNameList)

            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")


            appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
            appNameList.Add("GetDeviceInfoDetail_CertificateVerification")
            appNameList.Add("GetDeviceInfoDetail_Ssdp")
            appNameList.Add("GetDeviceInfoDetail_Bmlinks")
            '2011.04.28 414404 チェック強化 ADD(S)
            m_IsReadedAdminSet = True
            ' Both read flags are set before True is returned, even though this overload sends no
            ' request.
            m_IsReadedNetWorkSet = True

            Return True
        End Function

        ''' <summary>
        ''' Runs every admin read in sequence and returns False at the first one that fails. Later
        ''' reads are not attempted, and data from earlier reads stays in the device object. Unlike
        ''' the list overload, this one also reads the Fax, panel, OpenAPI app and group, top menu
        ''' and box settings. It does not itself call the Ieee8021x, CertificateVerification, Ssdp
        ''' or Bmlinks reads.
        ''' </summary>
        Public Function GetAdminData() As Boolean

            ' This method sets LastError only after the auth capability, authentication and box
            ' steps fail. For the other steps, any error code comes from the called method; power
            ' and weekly timer set one on a fault reply.
            If GetDeviceInfoDetail_System() = False Then
                Return False
            End If
            If GetAdminPermanentSetting() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_Scan() = False Then
                Return False
            End If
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
            ' Me. is used here only for style; this is the same instance call as the other steps.
            If Me.GetDevicePermanentSetting_ReferLicence = False Then
                Return False
            End If
            ' The parameterless GetNetworkSetting is the one used in this sequence.
            If GetNetworkSetting() = False Then
                Return False
            End If
            If GetPanelSetting() = False Then
                Return False
            End If
            If GetOpenapiAppSetting_App() = False Then
                Return False
            End If
            If GetOpenapiAppIcon_App() = False Then
                Return False
            End If
            If GetOpenapiAppSetting_Group() = False Then
                Return False
            End If

            ' The group list is read from DeviceData, not DeviceDataB02, after
            ' GetOpenapiAppSetting_Group has run. For groups with Index 0, 1 and 2 where only
            ' group 1 has IsIconRegistration set, just one icon request,
            ' GetOpenapiAppIcon_Group(1), is sent.
            For Each group As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                If group.IsIconRegistration = True Then
                    ' A failed icon read for any registered group ends the whole sequence with
                    ' False. Icons of later groups are not read.
                    If GetOpenapiAppIcon_Group(group.Index) = False Then
                        Return False
                    End If
                End If
            Next


            ' This runs only after every registered group icon has been read.
            If GetOpenapiAppGroupAffiliation() = False Then
                Return False
            End If

            If GetPanelTopMenu() = False Then
                Return False
            End If
            ' LastError is assigned after the called method returns. Any code that method set is
            ' replaced by GETAUTH_CAPA.
            If GetAuthCapability() = False Then
                '2011.04.28 414404 チェック強化 ADD(S)
                LastError = ESDKLIBERROR.GETAUTH_CAPA
                '2011.04.28 414404 チェック強化 ADD(E)
                Return False
            End If
            ' A failure here sets GETAUTH, which replaces any code the called method set.
            If GetDevicePermanentSetting_Authentication() = False Then
                '2011.04.28 414404 チェック強化 ADD(S)
                LastError = ESDKLIBERROR.GETAUTH
                '2011.04.28 414404 チェック強化 ADD(E)
                Return False
            End If
            '2011.06.21 SDK対応 ADD(S)
            If GetBoxPermanentSetting() = False Then
                '2011.04.28 414404 チェック強化 ADD(S)
                LastError = ESDKLIBERROR.GET_BOX
                '2011.04.28 414404 チェック強化 ADD(E)
                Return False
            End If

            '2011.04.28 414404 チェック強化 ADD(S)
            m_IsReadedAdminSet = True
            ' The flags are set only when every step above has succeeded. A failure leaves them at
            ' their previous values instead of setting them to False.
            m_IsReadedNetWorkSet = True
            '2011.04.28 414404 チェック強化 ADD(E)

            Return True
        End Function
        ''' <summary>
        ''' Reads the Power item of the device permanent settings into the PermanentSetting.Power
        ''' object of DeviceDataB02. Success and failure are also recorded through Me.log.
        ''' </summary>
        Public Function GetPowerSetting() As Boolean
            '電源設定を取得

            Dim reqParam As String
            Dim appId As Integer = 0
            Dim version As Integer = 0

            ' OperatorInfo comes before RequestItem, which matches the other permanent setting
            ' requests in this file.
            reqParam = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                     "<RequestItem>Power</RequestItem>" & _
                                     "</AppReqGetDevicePermanentSetting>", _
                                     m_AuthKey _
                                     )

            Try
                myLogger.XmlLog("GetPowerSetting_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDevicePermanentSetting", appId, version, reqParam)
                myLogger.XmlLog("GetPowerSetting_Out", rtn)
                m_Response = rtn
                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    ' A parse failure returns False with no Me.log entry and no LastError. Only
                    ' the fault reply path sets GET_POWER.
                    If CMessageUtility.SetPowerSetting(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) = False Then
                        Return False
                    End If
                    ' Success is logged only after parsing has succeeded.
                    Me.log("GetPowerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' On a fault reply, Me.log records the failure and LastError is set to
                    ' GET_POWER before False is returned.
                    Me.log("GetPowerSetting", False)
                    '2011.04.28 414404 チェック強化 ADD(S)
                    LastError = ESDKLIBERROR.GET_POWER
                    '2011.04.28 414404 チェック強化 ADD(E)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Unlike the network reads, the exception text is not written to XmlLog here. Only
                ' the failure flag is logged, and LastError is left unchanged.
                Me.log("GetPowerSetting", False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Reads the WeeklyTimer item of the device permanent settings into
        ''' PermanentSetting.WeeklyTimer of DeviceDataB02.
        ''' </summary>
        Public Function GetWeeklyTimerSetting() As Boolean
            '======================================================================================
            '機能:週間タイマー設定を取得
            '======================================================================================

            Dim reqParam As String


            Dim appId As Integer = 0
            Dim version As Integer = 0

            '2011.03.28 414404 チェック強化 ADD(S)
            reqParam = String.Format("<AppReqGetDevicePermanentSetting>" & _
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                     "<BackUp>true</BackUp>" & _
                     "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" & _
                     "<RequestItem>WeeklyTimer</RequestItem>" & _
                     "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            '2011.03.28 414404 チェック強化 ADD(E)

            Try
                ' The request built above also carries the BackUp and BackUpPassword elements. No
                ' other request in this file has them.
                myLogger.XmlLog("GetWeeklyTimerSetting_In", reqParam)
                Dim rtn As String = m_Req.Request("AppReqGetDevicePermanentSetting", appId, version, reqParam)
                myLogger.XmlLog("GetWeeklyTimerSetting_Out", rtn)
                m_Response = rtn

                If CMessageUtility.IsAck(rtn, m_MessageNamespace) = True Then
                    ' Success is logged before parsing. If SetWeeklyTimer then returns False, the
                    ' log shows success while the method returns False without setting LastError.
                    Me.log("GetWeeklyTimerSetting", True)
                    '2011.03.28 414404 チェック強化 ADD(S)
                    If CMessageUtility.SetWeeklyTimer(rtn, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False Then
                        Return False
                    End If
                    '2011.03.28 414404 チェック強化 ADD(E)

                Else
                    m_Fault = CMessageUtility.GetFault(rtn, m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' Only a fault reply sets GET_WEEKLYTIMER, after the fault is recorded and the
                    ' failure is logged.
                    Me.log("GetWeeklyTimerSetting", False)
                    '2011.04.28 414404 チェック強化 ADD(S)
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    '2011.04.28 414404 チェック強化 ADD(E)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' As in GetPowerSetting, an exception is logged only as a failure. The exception
                ' text is not kept and LastError is not set.
                Me.log("GetWeeklyTimerSetting", False)
                Return False
            End Try

        End Function

    End Class 'CSdkSequence

End Namespace
