Imports System.Xml.XPath
Imports System.Collections.Specialized


Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Xslt
Imports DRADEVIO.bt.psa.v4.Resource
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DPInterface
Imports DRADEVIO.bt.psa.v4.PluginClass

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

#Region "メンバ"

#End Region


        ''' <summary>
        ''' Builds the list of authentication request names for the caller to run, in the order they
        ''' must execute, and always returns True. Names are appended without a duplicate check, so
        ''' calling twice lists each name twice.
        ''' </summary>
        Protected Function GetAuthData(ByRef appNameList As StringCollection) As Boolean
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetPublicUserAuthSetting")

            '追加
            'UserCollectionクリア
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            ' UserCollection was cleared above while the list is built, before any listed request
            ' has run, so the later user reads start from an empty collection. TrackCollection is
            ' handled the same way before the track names.
            appNameList.Add("GetUserAuthSetting")
            appNameList.Add("GetUserCounter")
            appNameList.Add("GetUserAuthDataSelect")

            '追加
            'TrackCollectionクリア
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            appNameList.Add("GetTrackSetting")
            appNameList.Add("GetTrackCounter")

            Return True

        End Function

        ''' <summary>
        ''' 認証設定情報一括取得
        ''' </summary>
        ''' <returns>True:成功,False:失敗</returns>
        ''' <remarks></remarks>
        Protected Function GetAuthData() As Boolean
            '認証情報取得


            If GetAuthCapability() = False Then

                ' The steps run in a fixed order and stop at the first failure. Groups fetched
                ' before it stay written in m_targetDevice, and later ones are not requested.
                Return False

            End If

            If GetDevicePermanentSetting_Authentication() = False Then

                Return False

            End If

            If GetDevicePermanentSetting_AuthDevice() = False Then

                Return False

            End If

            If GetPublicUserAuthSetting() = False Then

                Return False

            End If

            '追加
            'UserCollectionクリア
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            ' UserCollection is emptied just before this read, so a failure here or in the next
            ' two steps leaves it empty or only partly filled.
            If GetUserAuthSetting() = False Then

                Return False

            End If

            If GetUserCounter() = False Then
                ' Only the two counter steps set LastError here. The other steps leave any error
                ' code to the called method.
                LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If

            If GetUserAuthDataSelect() = False Then

                Return False

            End If

            '追加
            'TrackCollectionクリア
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            ' TrackCollection was emptied just before this read, so a failure here or in
            ' GetTrackCounter leaves it empty or partly filled.
            If GetTrackSetting() = False Then

                Return False

            End If

            If GetTrackCounter() = False Then
                LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If


            Return True

        End Function

        ''' <summary>
        ''' 宛先情報獲得関連 (機器依存個別接続)
        ''' </summary>
        Protected Function GetAddressData(ByRef appNameList As StringCollection) As Boolean

            ' GetAdminPermanentSetting below is sent to the device immediately even in this
            ' list-building form. Only the other groups are deferred as names.
            appNameList.Add("GetAbbrConfiguration")

            '------------------------------------
            '個別接続機種ではネットワーク設定を読み込む事で
            '共通設定項目から取り込まれていた項目を取得します（FTP転送設定、メール転送設定、FAX端末ID、文字列）
            '------------------------------------

            'もしすでに読み込まれていたらスキップする
            If m_IsReadedAdminSet = False Then
                ' get共通Administratorパスワード設定
                If GetAdminPermanentSetting() = False Then
                    ' Failure stops the list build with GET_OPTION. Names already added, such as
                    ' GetAbbrConfiguration, remain in appNameList.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If


            'もしすでに読み込まれていたらスキップする

            If m_IsReadedNetWorkSet = False Then
                ' The network names go in the middle of the list, so they run after
                ' GetAbbrConfiguration and before the program-key names.
                If GetNetworkSetting(appNameList) = False Then
                    ' LastError is set to GET_NETWORKSETTING after the network step returns,
                    ' replacing whatever the failing step left there.
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If


            ' The direct GetAddressData() runs GetAbbrPhoto last rather than after
            ' GetProgramKeySmime. V4.0 data keeps no program page names.
            appNameList.Add("GetProgramKeyConfiguration")

            appNameList.Add("GetDefault_Send")
            appNameList.Add("GetAbbr")
            appNameList.Add("GetGroupAbbr")
            appNameList.Add("GetProgramKey")
            appNameList.Add("GetAbbrSmime")
            appNameList.Add("GetProgramKeySmime")

            appNameList.Add("GetAbbrPhoto")
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")


            Return True

        End Function
        ''' <summary>
        ''' Direct form of the list above: each request is sent now and the sequence stops at the
        ''' first False. The order is abbreviation configuration, admin settings, network settings,
        ''' then the address, program-key and scan groups.
        ''' </summary>
        Protected Function GetAddressData() As Boolean

            If GetAbbrConfiguration() = False Then
                Return False
            End If


            '----------------------------------------
            '個別接続機種ではネットワーク設定を読み込む事で
            '共通設定項目から取り込まれていた項目を取得します（FTP転送設定、メール転送設定、FAX端末ID、文字列）
            '----------------------------------------

            '--------------------------------------------------------------------
            'もしすでに読み込まれていたらスキップする
            If Not m_IsReadedAdminSet Then
                ' get共通Administratorパスワード設定
                If GetAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If


            '------------------------------------------
            'もしすでに読み込まれていたらスキップする
            If Not m_IsReadedNetWorkSet Then
                If GetNetworkSetting() = False Then
                    ' LastError is set to GET_NETWORKSETTING after the network read returns,
                    ' overwriting any code left by the group that failed. The group is then known
                    ' only from the log or m_Fault.
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            '-------------------------------------------------------------------

            If GetProgramKeyConfiguration() = False Then
                Return False
            End If

            If GetDefault_Send() = False Then
                Return False
            End If

            If GetAbbr() = False Then
                Return False
            End If

            If GetGroupAbbr() = False Then
                Return False
            End If

            If GetProgramKey() = False Then
                Return False
            End If

            If GetAbbrSmime() = False Then
                Return False
            End If

            If GetProgramKeySmime() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_Scan() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_FileListStamp() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_HeaderFooterInf() = False Then
                Return False
            End If

            If GetAbbrPhoto() = False Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' ネットワーク設定関連 (機器依存個別接続)
        ''' </summary>

        Protected Function GetNetworkSetting(ByRef appNameList As StringCollection) As Boolean

            ' Adds one name per network group. GetNetworkSetting() fetches the same groups in the
            ' same order. Always returns True.
            appNameList.Add("GetNetworkSetting_AppleTalk")
            appNameList.Add("GetNetworkSetting_Bonjour")
            appNameList.Add("GetNetworkSetting_Filtering")
            appNameList.Add("GetNetworkSetting_FtpClient")

            appNameList.Add("GetNetworkSetting_Ftpd")
            appNameList.Add("GetNetworkSetting_Ipp")
            appNameList.Add("GetNetworkSetting_Http")
            appNameList.Add("GetNetworkSetting_Ldap")
            appNameList.Add("GetNetworkSetting_Lpr")
            appNameList.Add("GetNetworkSetting_MailReceive")
            appNameList.Add("GetNetworkSetting_MailReceiveSmtp")
            appNameList.Add("GetNetworkSetting_MailSend")
            appNameList.Add("GetNetworkSetting_NetWare")
            appNameList.Add("GetNetworkSetting_NetworkFax")
            appNameList.Add("GetNetworkSetting_Ntp")
            appNameList.Add("GetNetworkSetting_OpenApi")
            appNameList.Add("GetNetworkSetting_RawPort")
            appNameList.Add("GetNetworkSetting_Slp")
            appNameList.Add("GetNetworkSetting_Smime")
            appNameList.Add("GetNetworkSetting_Snmp")

            appNameList.Add("GetNetworkSetting_TcpipGeneral")
            appNameList.Add("GetNetworkSetting_TcpSocket")
            appNameList.Add("GetNetworkSetting_WebService")
            appNameList.Add("GetNetworkSetting_WindowsNetwork")

            '---------------------------------------------
            'GetDeviceInfoDetail_WebDavは情報を反映せず、エラー発生の可否のみ判断する為の処理になってます
            '共通処理としてまとめれるよう、ここに定義しています（追加定義）
            appNameList.Add("GetDeviceInfoDetail_WebDav")

            Return True

        End Function
        ''' <summary>
        ''' Fetches each network group in turn and stops at the first failure. Groups read before it
        ''' stay stored in NetworkSetting, and the rest are not requested.
        ''' </summary>
        Protected Function GetNetworkSetting() As Boolean

            If GetNetworkSetting_AppleTalk() = False Then
                ' Every failure is logged under the same name, so this line does not say which
                ' group failed. The per-group XmlLog entries hold the last request and reply.
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Bonjour() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Filtering() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_FtpClient() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Ftpd() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Ipp() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Http() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Ldap() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Lpr() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_MailReceive() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_MailReceiveSmtp() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_MailSend() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_NetWare() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_NetworkFax() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Ntp() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_OpenApi() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_RawPort() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Slp() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Smime() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_Snmp() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_TcpipGeneral() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_TcpSocket() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_WebService() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If GetNetworkSetting_WindowsNetwork() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If
            'GetDeviceInfoDetail_WebDavは情報を反映せず、エラー発生の可否のみ判断する為の処理になってます
            '共通処理としてまとめれるよう、ここに定義しています（追加定義）
            If GetDeviceInfoDetail_WebDav() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            ' Reached only when every group, including the WebDav check, succeeded.
            log("GetNetworkSetting", True)
            Return True

        End Function

        ''' <summary>
        ''' AppleTalk設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_AppleTalk() As Boolean
            ' Requests one network group through AppReqGetDeviceInfoDetail and stores the parsed
            ' reply in the device's NetworkSetting. Returns False on a fault reply or on any
            ' exception.
            Dim strReq As String
            Dim strResponse As String

            ' The RequestItem text selects the group and must be a name the device accepts.
            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>AppleTalk</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            ' Session and context are passed as zero on every call, and nothing here reads them
            ' after the request.
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                ' The request is logged before sending and the reply before IsAck, so fault
                ' replies appear in the log too. An exception from Request leaves only the _In
                ' entry.
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' Only an ack reply is parsed into the model. A fault leaves NetworkSetting as
                    ' it was.
                    CMessageUtility.SetDeviceNetworkSetting_Appletalk(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' m_Fault is replaced only on a fault reply, and GetOpenApiError runs after it
                    ' is set.
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                ' An exception returns False without setting m_Fault or calling GetOpenApiError,
                ' so m_Fault may still hold an earlier fault from another request.
                Return False

            End Try
        End Function

        ''' <summary>
        ''' Bonjour設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Bonjour() As Boolean
            ' Same sequence as GetNetworkSetting_AppleTalk with RequestItem Bonjour. Its parser
            ' writes into the same NetworkSetting object.
            Dim strReq As String
            Dim strResponse As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>Bonjour</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Bonjour_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                ' As in the other group reads, an exception leaves m_Fault and the model
                ' unchanged.
                Return False

            End Try
        End Function

        ''' <summary>
        ''' フィルタリング設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Filtering() As Boolean
            ' Same sequence as GetNetworkSetting_AppleTalk with RequestItem Filtering.
            Dim strReq As String
            Dim strResponse As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>Filtering</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Filtering_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_Filtering_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try
        End Function


        ''' <summary>
        ''' FTPクライアント設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_FtpClient() As Boolean
            ' Same sequence as GetNetworkSetting_AppleTalk with RequestItem FtpClient.
            Dim strReq As String
            Dim strResponse As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>FtpClient</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_FtpClient_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try
        End Function

        ''' <summary>
        ''' FTPサーバ設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ftpd() As Boolean
            ' Same sequence as GetNetworkSetting_AppleTalk with RequestItem Ftpd.
            Dim strReq As String
            Dim strResponse As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>Ftpd</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ftpd_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try
        End Function

        ''' <summary>
        ''' IPP設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ipp() As Boolean
            ' Same sequence as GetNetworkSetting_AppleTalk with RequestItem Ipp.
            Dim strReq As String
            Dim strResponse As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>Ipp</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ipp_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_Ipp_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try
        End Function

        ''' <summary>
        ''' HTTP設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Http() As Boolean
            ' Same sequence as GetNetworkSetting_AppleTalk with RequestItem Http.
            Dim strReq As String
            Dim strResponse As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>Http</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Http_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_Http_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Http(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try
        End Function

        ''' <summary>
        ''' LDAP設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ldap() As Boolean
            ' Same sequence as GetNetworkSetting_AppleTalk with RequestItem Ldap.
            Dim strReq As String
            Dim strResponse As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>Ldap</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ldap_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_Ldap_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try
        End Function

        ''' <summary>
        ''' LPR設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Lpr() As Boolean
            ' Same sequence as GetNetworkSetting_AppleTalk with RequestItem Lpr.
            Dim strReq As String
            Dim strResponse As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>Lpr</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Lpr_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_Lpr_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try
        End Function

        ''' <summary>
        ''' MFP受信設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailReceive() As Boolean
            ' Same sequence as GetNetworkSetting_AppleTalk with RequestItem MailReceive.
            Dim strReq As String
            Dim strResponse As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>MailReceive</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceive_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try
        End Function

        ''' <summary>
        ''' MFP用SMTP受信設定を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean
            ' Same sequence as GetNetworkSetting_AppleTalk with RequestItem MailReceiveSmtp.
            Dim strReq As String
            Dim strResponse As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                 + "<RequestItem>MailReceiveSmtp</RequestItem>" _
                                 + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                 + "</AppReqGetDeviceInfoDetail>", _
                                 m_AuthKey)
            Dim SessionID As Integer = 0
            Dim ContextID As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", strReq)
                strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", SessionID, ContextID, strReq)
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                ' As in the other group reads, an exception leaves m_Fault and the model
                ' unchanged.
                Return False

            End Try
        End Function

    End Class
End Namespace
