' Reads network and administrator settings from the target device over the OpenAPI request channel
' and stores them in m_targetDevice's data objects. Each getter builds an XML AppReq that carries
' the session AuthKey. It logs the request with keys masked by MaskSessionKeys, sends it through
' m_Req.Request and keeps the raw reply in m_Response. On a non-ACK reply it stores the fault in
' m_Fault and calls GetOpenApiError before returning False; on ACK a CMessageUtility setter parses
' the reply into the matching settings object. GetAdminData() chains many such reads in a fixed
' order and marks admin and network settings as read only when every step passes.
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Job
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger

Namespace SdkLibV74.ComSequence

Partial Public MustInherit Class CSdkSequence

#Region "Private member"

#End Region

#Region "Protected member"


#End Region

#Region "Private method"

    ''' <summary>
    ''' ログ出力用に認証キー・ロックキーを伏せる
    ''' </summary>
    Private Function MaskSessionKeys(ByVal text As String) As String
        ' Null or empty text is returned as it is, so the masking never fails on a missing log
        ' payload.
        If String.IsNullOrEmpty(text) Then Return text
        ' A key is replaced only when it has content, because String.Replace throws
        ' ArgumentException on an empty search value. Every occurrence is masked, not just the
        ' first: with m_AuthKey "abc", "<AuthKey>abc</AuthKey>" becomes
        ' "<AuthKey>********</AuthKey>".
        If Not String.IsNullOrEmpty(m_AuthKey) Then text = text.Replace(m_AuthKey, "********")
        ' The lock key is searched for in text whose auth key is already masked. Of the requests
        ' built in this file, only the reboot request contains a LockKey element, but the step
        ' runs for every caller.
        If Not String.IsNullOrEmpty(m_LockKey) Then text = text.Replace(m_LockKey, "********")
        Return text
    End Function

#End Region

#Region "Public method"

    ''' <summary>
    ''' NTP設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Ntp() As Boolean

        ' Requests the Ntp item through AppReqGetDeviceInfoDetail and, on ACK, parses it into
        ' DeviceDataB02's NetworkSetting. Returns False on a fault reply or any exception, and
        ' True otherwise.
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        ' timeout and pollin are handed to m_Req.Request as zero, and this method reads neither of
        ' them afterwards.
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetNetworkSetting_Ntp_In", MaskSessionKeys(req))
            ' m_Response is assigned only after this call returns. If Request throws, m_Response
            ' keeps the reply from an earlier request and m_Fault is left untouched.
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, pollin, req)
            ' The reply is logged as received; only the outgoing request passes through
            ' MaskSessionKeys.
            myLogger.XmlLog("GetNetworkSetting_Ntp_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            ' The raw reply is saved in m_Response before this check, so it is available to
            ' callers after both ACK and fault replies.
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                Return False
            End If
            ' This line is reached only on ACK. The parser's return value is not checked, so the
            ' method reports True whenever this call completes without throwing.
            CMessageUtility.SetDeviceNetworkSetting_Ntp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

        Catch ex As Exception
            ' Any exception from logging, the request or parsing ends in False without setting
            ' m_Fault or calling GetOpenApiError.
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' OpenApi設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_OpenApi() As Boolean

        ' Follows the same request, ACK check and parse sequence as the Ntp getter, with
        ' RequestItem OpenApi and SetDeviceNetworkSetting_OpenApi as the parser.
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetNetworkSetting_OpenApi_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, pollin, req)
            myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                Return False
            End If
            ' The parser writes into the same NetworkSetting object that the other
            ' DeviceInfoDetail getters fill, and its result is ignored.
            CMessageUtility.SetDeviceNetworkSetting_OpenApi(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' RawPort設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_RawPort() As Boolean

        ' Reads the RawPort item with the shared DeviceInfoDetail pattern. A fault reply or an
        ' exception gives False.
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetNetworkSetting_RawPort_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, pollin, req)
            myLogger.XmlLog("GetNetworkSetting_RawPort_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                Return False
            End If
            ' Returns True once this parse call completes, whatever it reports.
            CMessageUtility.SetDeviceNetworkSetting_RawPort(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Slp設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Slp() As Boolean

        ' Reads the Slp item with the shared DeviceInfoDetail pattern and parses it with
        ' SetDeviceNetworkSetting_Slp.
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetNetworkSetting_Slp_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, pollin, req)
            myLogger.XmlLog("GetNetworkSetting_Slp_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                Return False
            End If
            CMessageUtility.SetDeviceNetworkSetting_Slp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Smime設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Smime() As Boolean

        'SPF2.0の場合、SKIPする
        If m_targetDevice.IsSparrow_1_2_SFP_Device() Or m_targetDevice.IsSparrow_2_AIO_Device() Then

            ' On devices matched by either model check, the method returns True without sending
            ' any request. m_Response, m_Fault and the Smime part of NetworkSetting keep their
            ' earlier values. Both checks are evaluated, because Or does not short-circuit.
            Return True

        End If

        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetNetworkSetting_Smime_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, pollin, req)
            myLogger.XmlLog("GetNetworkSetting_Smime_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                Return False
            End If
            ' Only devices that failed both model checks above reach this parse.
            CMessageUtility.SetDeviceNetworkSetting_Smime(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Snmp設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Snmp() As Boolean

        ' Reads the Snmp item with the shared DeviceInfoDetail pattern. The parse result is not
        ' checked.
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetNetworkSetting_Snmp_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, pollin, req)
            myLogger.XmlLog("GetNetworkSetting_Snmp_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                Return False
            End If
            CMessageUtility.SetDeviceNetworkSetting_Snmp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' RestartDevice設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function RestartDeviceMessage() As Boolean

        ' res is declared outside the inner Try and starts empty, so it has a value on every path
        ' after the request.
        Dim res As String = String.Empty
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqReboot><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqReboot>", m_AuthKey, m_LockKey)

        Dim timeout As Integer = 0
        Dim pollin As Integer = 0

        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("RestartDevice_In", MaskSessionKeys(req))
            ' Applies REBOOT_TIMEOUT to m_Req before the reboot request. This method does not set
            ' the value back after it returns.
            m_Req.Timeout = REBOOT_TIMEOUT
            Try
                ' The inner handler covers only the reboot request itself.
                res = m_Req.Request("AppReqReboot", timeout, pollin, req)
            Catch ex As Exception
                ' Any exception from the reboot request returns True, so a request that produces
                ' no reply is reported as success. Logging of the reply, m_Response and the ACK
                ' check are skipped on this path.
                Return True
            End Try
            myLogger.XmlLog("RestartDevice_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            ' Only a reply that arrives and is not an ACK yields False. An ACK needs no parsing
            ' because nothing is read back from a reboot.
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーは設定せず
                GetOpenApiError()
                Return False
            End If
        Catch ex As Exception
            ' This outer handler catches exceptions from the request logging, the timeout
            ' assignment and the ACK or fault handling. Exceptions from Request itself go to the
            ' inner handler.
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' TcpipGeneral設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_TcpipGeneral() As Boolean

        ' Reads the TcpipGeneral item with the shared DeviceInfoDetail pattern into
        ' DeviceDataB02's NetworkSetting.
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, pollin, req)
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                Return False
            End If
            CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' TcpSocket設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_TcpSocket() As Boolean

        ' Reads the TcpSocket item with the shared DeviceInfoDetail pattern. A fault reply or an
        ' exception gives False.
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, pollin, req)
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                Return False
            End If
            CMessageUtility.SetDeviceNetworkSetting_TcpSocket(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' SingleSignOnService設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_SingleSignOnService() As Boolean

        ' Uses AppReqGetDevicePermanentSetting instead of GetDeviceInfoDetail, places OperatorInfo
        ' before RequestItem in the XML and logs under GetDevicePermanentSetting names.
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>SingleSignOnService</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, pollin, req)
            myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)


                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()


                Return False
            End If
            ' Unlike the DeviceInfoDetail getters, this one checks the parser's Boolean result. A
            ' reply that is an ACK but fails to parse returns False and leaves m_Fault unchanged.
            If Not CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' AndroidPanel設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_AndroidPanel() As Boolean

        Dim req As String

        ' The permanent-setting item requested is Network, not AndroidPanel.
        ' SetDeviceNetworkSetting_AndroidPanel below extracts what it needs from that reply.
        req = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Network</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, pollin, req)
            myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Out", res)
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()

                Return False
            End If
            ' A parse failure returns False without a fault or log entry. Only a successful parse
            ' reaches the final True.
            If Not CMessageUtility.SetDeviceNetworkSetting_AndroidPanel(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Web Service設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_WebService() As Boolean
        ' Reads the WebService item with the shared DeviceInfoDetail pattern. The parse result is
        ' ignored.
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetNetworkSetting_WebService_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, pollin, req)
            myLogger.XmlLog("GetNetworkSetting_WebService_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                Return False
            End If
            CMessageUtility.SetDeviceNetworkSetting_WebService(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Windows Network設定
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_WindowsNetwork() As Boolean

        ' Reads the WindowsNetwork item with the shared DeviceInfoDetail pattern into
        ' NetworkSetting.
        Dim req As String

        'AppReqの生成
        req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            'AppReqの送信:AppResの受信
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, pollin, req)
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", res)
            'AppResの内容チェック＆取得
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                'エラー起動
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                Return False
            End If
            CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 設定取得
    ''' </summary>
    ''' <returns>Function executed result</returns>
    ''' <remarks></remarks>
    Public Function GetAdminData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean

        '機器情報の全てを取得する

        appNameList.Add("GetDeviceInfoDetail_System")
        ' Names are appended in the order written here, and none of these Add calls contact the
        ' device. The collection must already exist, because Add on Nothing throws
        ' NullReferenceException.
        appNameList.Add("GetAdminPermanentSetting")
        appNameList.Add("GetDevicePermanentSetting_Scan")
        appNameList.Add("GetPowerSetting")
        appNameList.Add("GetWeeklyTimerSetting")
        appNameList.Add("GetWorkingDaySetting")
        appNameList.Add("GetDevicePermanentSetting_ReferLicence")
        ' The network names come from the GetNetworkSetting overload that takes the list, so they
        ' land between ReferLicence and GetAuthCapability.
        GetNetworkSetting(appNameList)
        appNameList.Add("GetAuthCapability")
        appNameList.Add("GetDevicePermanentSetting_Authentication")
        appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
        appNameList.Add("GetDeviceInfoDetail_CertificateVerification")

        appNameList.Add("GetDeviceInfoDetail_Ssdp")
        appNameList.Add("GetDeviceInfoDetail_Bmlinks")

        ' Both read flags are set, and True is returned, on every path that reaches here, whatever
        ' the list holds.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True
        Return True

    End Function


    ''' <summary>
    ''' Runs the full read sequence in a fixed order and stops at the first step that returns False.
    ''' The later steps then do not run and the read flags stay as they were. This method sets
    ''' LastError only for the authentication capability, VLAN capability, authentication and box
    ''' steps; GetPowerSetting sets its own code on a fault reply.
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

        '製品仕様書に記載の追加漏れのため、修正
        If Not GetDevicePermanentSetting_Fax() Then
            Return False
        End If
        '製品仕様書に記載の追加漏れのため、修正

        '製品仕様書に記載の追加漏れのため、修正
        If Not GetDevicePermanentSetting_CommonPaperHandling() Then
            Return False
        End If
        '製品仕様書に記載の追加漏れのため、修正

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

        ' Me.GetNetworkSetting() is the parameterless overload, separate from the list-taking one
        ' used by the other GetAdminData.
        If Not Me.GetNetworkSetting() Then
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


        '拡張機能アイコン登録があれば取得する
        For Each group As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

            ' The group list read here sits under DeviceData, not under the DeviceDataB02 that the
            ' network getters write. Only groups flagged IsIconRegistration get an icon request,
            ' keyed by their Index, and a single failed icon read aborts the whole sequence.
            If group.IsIconRegistration Then
                If Not GetOpenapiAppIcon_Group(group.Index) Then
                    Return False
                End If

            End If

        Next

        If Not GetOpenapiAppGroupAffiliation() Then
            Return False
        End If


        If Not GetPanelTopMenu() Then
            Return False
        End If

        ' A failed capability read sets GETAUTH_CAPA before returning.
        If Not GetAuthCapability() Then
            Me.LastError = ESDKLIBERROR.GETAUTH_CAPA
            Return False
        End If

        If Not GetDevicePermanentSetting_Authentication() Then
            Me.LastError = ESDKLIBERROR.GETAUTH
            Return False
        End If

        ' SupportVLAN runs before the IsVLANEnable check below. The two VLAN steps run only when
        ' that check is True.
        If Not GetDeviceInfoDetail_SupportVLAN() Then
            Return False
        End If

        'VLAN Enable
        If m_targetDevice.IsVLANEnable Then
            'VLAN許可:Authcapabilitiy
            If Not Me.GetAuthCapabilityVLAN Then
                ' The VLAN capability failure reuses the same GETAUTH_CAPA code as the non-VLAN
                ' capability read.
                Me.LastError = ESDKLIBERROR.GETAUTH_CAPA
                Return False
            End If
            'VLAN許可:DevicePermanentSettingAuthentication
            If Not Me.GetDevicePermanentSetting_AuthenticationVLAN Then
                ' A failed VLAN authentication read returns False without setting LastError here.
                Return False
            End If
        End If

        '認証ID取得 （ローカル認証が有効な場合）
        If GetBoxPermanentSetting() = False Then
            ' The box read is the last step. A False result records GET_BOX.
            Me.LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If

        ' Reached only after every step above has passed, including the per-group icon reads and,
        ' when enabled, the VLAN reads.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True

        Return True

    End Function

    ''' <summary>
    ''' Reads the Power permanent setting into DeviceDataB02's PermanentSetting.Power and records
    ''' the outcome through log(). Unlike the network getters, it sets LastError itself on a fault
    ''' reply.
    ''' </summary>
    Public Function GetPowerSetting() As Boolean

        Dim req As String

        req = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Power</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        Dim timeout As Integer = 0
        Dim pollin As Integer = 0
        Try
            myLogger.XmlLog("GetPowerSetting_In", MaskSessionKeys(req))
            Dim res As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, pollin, req)
            myLogger.XmlLog("GetPowerSetting_Out", res)
            m_Response = res
            If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                'openAPIエラーはCSdkSequence.LastErrorに設定せず進める
                GetOpenApiError()
                log("GetPowerSetting", False)

                ' GET_POWER is set only for a fault reply. A parse failure or an exception returns
                ' False without changing LastError.
                Me.LastError = ESDKLIBERROR.GET_POWER

                Return False
            End If
            ' A parse failure returns False with no log entry. The success entry is written only
            ' when parsing succeeds.
            If Not CMessageUtility.SetPowerSetting(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
                Return False
            Else
                log("GetPowerSetting", True)
            End If

        Catch ex As Exception
            ' An exception logs a failure and returns False, without setting m_Fault or LastError.
            log("GetPowerSetting", False)
            Return False
        End Try

        Return True
    End Function
#End Region

End Class
End Namespace
