' Reads a device's address-book data and its network settings through a chain of request and reply
' exchanges, where each step returns False and stops the chain at the first failure.
' GetAddressData runs a fixed series of fetches. It fetches the admin and network settings up
' front only when flags show they were not read yet, and it adds a second series of VLAN fetches
' when the target device reports VLAN enabled. The parameterless GetNetworkSetting walks 26
' per-item fetches in a fixed order and logs one overall result, and its overload lists the same
' method names in the same order. Each per-item fetch sends an AppReqGetDeviceInfoDetail XML
' message that names one RequestItem along with m_AuthKey, logs both directions and keeps the raw
' reply in m_Response. On an ack it parses the reply into the target device's NetworkSetting
' object, and otherwise it records m_Fault and calls GetOpenApiError.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV71.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "フィールド"


#End Region

#Region "機能"
#Region "アドレス帳取得"

        ''' <summary>
        ''' アドレス帳関連情報の一括取得シーケンス
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetAddressData() As Boolean
            ' This is the first step. When it fails, this method returns without assigning
            ' LastError, because only the admin-setting and network-setting failures below get a
            ' code here.
            If (Me.GetAbbrConfiguration() = False) Then
                Return False
            End If

            ' This fetch is skipped when m_IsReadedAdminSet is already True, so a caller that read
            ' the admin settings earlier avoids a round trip here. Nothing in this method sets the
            ' flag.
            If (m_IsReadedAdminSet = False) Then
                If (Me.GetAdminPermanentSetting() = False) Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            '認証方式種類を判断するため事前値取得する必要がある。
            If (m_IsReadedNetWorkSet = False) Then
                ' GetNetworkSetting stops at its first failed item, so a False here can leave
                ' NetworkSetting only partly filled. The code reported is GET_NETWORKSETTING
                ' whichever item failed.
                If (Me.GetNetworkSetting() = False) Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' From here on, each fetch returns False at once on failure. Later fetches are then
            ' not attempted, and this method assigns no LastError code.
            If (Me.GetProgramPageName() = False) Then
                Return False
            End If

            If (Me.GetProgramKeyConfiguration() = False) Then
                Return False
            End If

            If (Me.GetDefault_Send() = False) Then
                Return False
            End If

            If (Me.GetAbbr() = False) Then
                Return False
            End If

            If (Me.GetGroupAbbr() = False) Then
                Return False
            End If

            If (Me.GetProgramKey() = False) Then
                Return False
            End If

            If (Me.GetAbbrSmime() = False) Then
                Return False
            End If

            If (Me.GetProgramKeySmime() = False) Then
                Return False
            End If

            If (Me.GetDevicePermanentSetting_Scan() = False) Then
                Return False
            End If

            If (Me.GetDevicePermanentSetting_FileListStamp() = False) Then
                Return False
            End If

            If (Me.GetDevicePermanentSetting_HeaderFooterInf() = False) Then
                Return False
            End If

            If (Me.GetAbbrPhoto() = False) Then
                Return False
            End If

            ' This runs again regardless of m_IsReadedAdminSet, even when it already ran at the
            ' top of this method, and its failure is returned without a LastError code.
            If (Me.GetAdminPermanentSetting() = False) Then
                Return False
            End If

            ' This runs before the VLAN check below, so IsVLANEnable is only read after this fetch
            ' has succeeded.
            If (Me.GetDeviceInfoDetail_SupportVLAN() = False) Then
                Return False
            End If


            ' The nine VLAN fetches mirror the configuration, page name, program key, default
            ' send, address, group and S/MIME fetches above, with no scan, stamp, header/footer,
            ' photo or admin counterpart. ProgramKeyConfigurationVLAN runs before
            ' ProgramPageNameVLAN, the reverse of the non-VLAN order. When IsVLANEnable is False
            ' none of them run.
            If (m_targetDevice.IsVLANEnable) Then
                If Me.GetAbbrConfigurationVLAN() = False Then
                    Return False
                End If

                If Me.GetProgramKeyConfigurationVLAN() = False Then
                    Return False
                End If

                If Me.GetProgramPageNameVLAN() = False Then
                    Return False
                End If

                If Me.GetDefault_SendVLAN() = False Then
                    Return False
                End If

                If Me.GetAbbrVLAN() = False Then
                    Return False
                End If

                If Me.GetGroupAbbrVLAN() = False Then
                    Return False
                End If

                If Me.GetProgramKeyVLAN() = False Then
                    Return False
                End If

                If Me.GetAbbrSmimeVLAN() = False Then
                    Return False
                End If

                If Me.GetProgramKeySmimeVLAN() = False Then
                    Return False
                End If
            End If

            ' This is reached only when every fetch that applies has run and succeeded.
            Return True
        End Function
#End Region

#Region "OperatePanel関連"
#Region "ネットワーク"

        ''' <summary>
        ''' ネットワーク設定をGETする機能
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetNetworkSetting(ByRef appNameList As Specialized.StringCollection) As Boolean

            ' This overload only appends names; it makes no request and never returns False. The
            ' 26 names match, in order, the calls made by the parameterless GetNetworkSetting, so
            ' an item added to or removed from one sequence belongs in the other too. Existing
            ' entries in appNameList are kept, and duplicates are not filtered.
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
            ' These two names carry the GetDeviceInfoDetail_ prefix but sit at the same position
            ' as their calls in the network-setting sequence.
            appNameList.Add("GetDeviceInfoDetail_WebDav")
            appNameList.Add("GetDeviceInfoDetail_FaxSetting")

            appNameList.Add("GetNetworkSetting_SingleSignOnService")

            appNameList.Add("GetNetworkSetting_AndroidPanel")

            ' The result is always True, since nothing above can report failure.
            Return True
        End Function

        ''' <summary>
        ''' Runs each per-item fetch in turn and stops at the first one that returns False, writing
        ''' a single failure entry under the name GetNetworkSetting. Items after the failing one are
        ''' not requested, and values stored by earlier items stay in NetworkSetting. Example: if
        ''' Ldap fails, Bonjour through Http are stored, Lpr onward are skipped, and the result is
        ''' False.
        ''' </summary>
        Protected Function GetNetworkSetting() As Boolean

            If GetNetworkSetting_Bonjour() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Filtering() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_FtpClient() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Ftpd() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Ipp() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Http() = False Then Me.log("GetNetworkSetting", False) : Return False

            If GetNetworkSetting_Ldap() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Lpr() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_MailReceive() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_MailReceiveSmtp() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_MailSend() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_NetworkFax() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Ntp() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_OpenApi() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_RawPort() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Slp() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Smime() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Snmp() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_TcpipGeneral() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_TcpSocket() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_WebService() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_WindowsNetwork() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetDeviceInfoDetail_WebDav() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetDeviceInfoDetail_FaxSetting() = False Then Me.log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_SingleSignOnService() = False Then Me.log("GetNetworkSetting", False) : Return False

            ' AndroidPanel is the 26th and last fetch, and the success entry below is written only
            ' after it succeeds.
            If GetNetworkSetting_AndroidPanel() = False Then Me.log("GetNetworkSetting", False) : Return False


            ' One success entry covers the whole sequence, while per-item detail is in the XmlLog
            ' entries each fetch writes.
            Me.log("GetNetworkSetting", True)
            Return True
        End Function

        ''' <summary>
        ''' Fetches the Bonjour item and stores it. The other per-item fetches in this file follow
        ''' the same steps with a different RequestItem, log tags and parser.
        ''' </summary>
        Public Function GetNetworkSetting_Bonjour() As Boolean

            ' This application name goes to m_Req.Request, and the item to read is chosen by the
            ' RequestItem element, not by this name.
            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String
            ' String.Format fills the single {0} placeholder in the AuthKey element with
            ' m_AuthKey, so the key held at the moment of the call is the one sent.
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' Device type and spec are both passed as 0 for every network-setting request in this
            ' file.
            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                ' The _In and _Out tags pair each request with its reply in the XML log.
                myLogger.XmlLog("GetNetworkSetting_Bonjour_In", reqest)

                ' Any exception from the request, the logging or the parsing below is caught at
                ' the end and becomes False.
                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", response)

                ' The raw reply is kept in m_Response before the ack check, so it stays available
                ' even when the reply is a fault.
                m_Response = response

                ns = m_MessageNamespace
                ' IsAck chooses the branch using m_MessageNamespace, and only an ack reply is
                ' parsed into the device's NetworkSetting.
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    ' m_Fault is filled from this reply first and GetOpenApiError is then called,
                    ' and the method returns False whatever GetOpenApiError does.
                    Me.GetOpenApiError()
                    Return False
                End If


                Return True
            Catch ex As Exception
                ' The exception is dropped without logging and without touching m_Fault. After a
                ' thrown error, m_Fault keeps its earlier value, and m_Response holds this reply
                ' only if the request itself completed.
                Return False
            End Try
        End Function


        ''' <summary>
        ''' GetNetworkSetting_Filtering
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Filtering() As Boolean

            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String
            ' This is the same exchange as the Bonjour fetch with RequestItem Filtering. An ack is
            ' parsed by SetDeviceNetworkSetting_Filtering into the same NetworkSetting object the
            ' other items fill.
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Filtering_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_Filtering_Out", response)

                m_Response = response

                ns = m_MessageNamespace
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    ' A fault here stops GetNetworkSetting before FtpClient and every later item
                    ' are requested.
                    Me.GetOpenApiError()
                    Return False
                End If


                Return True
            Catch ex As Exception
                ' As with Bonjour, an exception yields False with no fault recorded.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the FtpClient item, which is the third call in GetNetworkSetting after Bonjour and
        ''' Filtering.
        ''' </summary>
        Public Function GetNetworkSetting_FtpClient() As Boolean

            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String

            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_FtpClient_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", response)

                ' The reply is stored before the ack check here too, so a fault reply remains in
                ' m_Response after False is returned.
                m_Response = response

                ns = m_MessageNamespace

                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    Me.GetOpenApiError()
                    Return False
                End If

                ' Success means the reply was an ack and SetDeviceNetworkSetting_FtpClient
                ' returned without throwing.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' GetNetworkSetting_Ftpd
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ftpd() As Boolean

            Try
                myLogger.UserLog(m_DeviceManagementInfo.HostAddress,
                                        m_DeviceManagementInfo.ModelName,
                                        "sysOID: " & m_targetDevice.SysObjectId, "I")
            Catch ex As Exception

            End Try


            'Sparrow1.2WSFPの場合、3.0からFTPD_Groupの情報が返らない。
            'Sparrow2.0 AIOの場合、2.x以前では情報が返らなかった。
            If (m_targetDevice.IsSparrow_1_2_SFP_Device Or m_targetDevice.IsSparrow_2_AIO_Device) Then
                ' Returning True without a request leaves the Ftpd part of NetworkSetting as it
                ' was and lets GetNetworkSetting go on to Ipp. The Or evaluates both device checks
                ' every time.
                Return True
            End If

            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String
            ' From here the Ftpd fetch follows the same steps as the Bonjour fetch.
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ftpd_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", response)

                m_Response = response

                ns = m_MessageNamespace
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    ' GetOpenApiError is reached only for a non-ack reply, not for the device
                    ' types skipped above.
                    Me.GetOpenApiError()
                    Return False
                End If


                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Reads the Ipp item, which is the fifth call in GetNetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_Ipp() As Boolean

            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String

            ' RequestItem Ipp selects the item, and the reply is parsed by
            ' SetDeviceNetworkSetting_Ipp on an ack.
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ipp_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_Ipp_Out", response)

                m_Response = response

                ns = m_MessageNamespace
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    Me.GetOpenApiError()
                    Return False
                End If


                Return True
            Catch ex As Exception
                ' An exception, including one from the parser, returns False and stops the
                ' sequence before Http.
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Reads the Http item with the same request shape, and an ack updates the shared
        ''' NetworkSetting object.
        ''' </summary>
        Public Function GetNetworkSetting_Http() As Boolean

            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String
            ' Only the RequestItem value differs from the other fetches' request strings.
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Http_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_Http_Out", response)

                m_Response = response

                ns = m_MessageNamespace
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_Http(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    Me.GetOpenApiError()
                    Return False
                End If


                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Ldap item, the first call after the Http fetch in GetNetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_Ldap() As Boolean

            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ldap_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_Ldap_Out", response)

                ' m_Response is overwritten on every fetch, so after GetNetworkSetting finishes it
                ' holds the reply of the last item that got a reply.
                m_Response = response

                ns = m_MessageNamespace
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    Me.GetOpenApiError()
                    Return False
                End If


                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Reads the Lpr item, which follows the same pattern as the fetches above.
        ''' </summary>
        Public Function GetNetworkSetting_Lpr() As Boolean

            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Lpr_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_Lpr_Out", response)

                m_Response = response

                ns = m_MessageNamespace
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    Me.GetOpenApiError()
                    ' A non-ack here leaves Bonjour through Ldap stored and skips MailReceive
                    ' onward.
                    Return False
                End If


                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' メール受信タイプを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailReceive() As Boolean

            ' Reads the MailReceive item, and an ack is parsed by
            ' SetDeviceNetworkSetting_MailReceive.
            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceive_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", response)

                m_Response = response

                ns = m_MessageNamespace
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    ' m_Fault reflects this item's reply only, because each fetch overwrites it on
                    ' a non-ack.
                    Me.GetOpenApiError()
                    Return False
                End If


                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' GetNetworkSetting_MailReceiveSmtp メール受信(SMTP設定をGETする機能)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean

            ' Reads the MailReceiveSmtp item, a separate request from MailReceive, so each has its
            ' own RequestItem and parser.
            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", response)

                m_Response = response

                ns = m_MessageNamespace
                ' Only an ack reply is parsed, and a fault leaves the SMTP receive values in
                ' NetworkSetting unchanged.
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    Me.GetOpenApiError()
                    Return False
                End If


                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' GetNetworkSetting_MailSend
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailSend() As Boolean

            ' Reads the MailSend item with RequestItem MailSend and the MailSend parser.
            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_MailSend_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_MailSend_Out", response)

                m_Response = response

                ns = m_MessageNamespace
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_MailSend(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    Me.GetOpenApiError()
                    Return False
                End If


                ' Success here lets GetNetworkSetting go on to NetworkFax.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the NetworkFax item unless the target is the device type checked below.
        ''' </summary>
        Public Function GetNetworkSetting_NetworkFax() As Boolean


            'Sparrow1.2WSFPの場合、fax未対応のためGetDeviceInfoDetailしなくてよい。
            If (m_targetDevice.IsSparrow_1_2_SFP_Device) Then
                ' Returning True without a request leaves the NetworkFax values in NetworkSetting
                ' unchanged and lets GetNetworkSetting go on to Ntp.
                Return True
            End If


            Const strAppName As String = "AppReqGetDeviceInfoDetail"
            Dim ns As String
            Dim response As String
            ' For all other devices the exchange is the same as the Bonjour fetch, with
            ' RequestItem NetworkFax.
            Dim reqest As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim intDeviceType As Integer = 0
            Dim intDeviceSpec As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", reqest)

                response = m_Req.Request(strAppName, intDeviceType, intDeviceSpec, reqest)

                myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", response)

                m_Response = response

                ns = m_MessageNamespace
                If CMessageUtility.IsAck(response, ns) Then

                    'レスポンス内容をセットする
                    CMessageUtility.SetDeviceNetworkSetting_NetworkFax(response, ns, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    'NGの場合は中断
                    m_Fault = CMessageUtility.GetFault(response, ns)
                    ' A fault reply for this item stops the sequence before Ntp and records
                    ' m_Fault first.
                    Me.GetOpenApiError()
                    Return False
                End If


                Return True
            Catch ex As Exception
                ' An exception here is treated like a fault, returning False, but leaves m_Fault
                ' as it was.
                Return False
            End Try
        End Function


#End Region


#End Region
#End Region

    End Class

End Namespace
