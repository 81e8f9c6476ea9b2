' Drives the OpenAPI conversation with one device, from HTTP discovery through login, lock and
' device queries to writing the admin permanent setting. GetOpenApiVersionByHttp must run first,
' because it sets the OpenAPI version, SSL flag, port and the message namespace that every later
' response check uses. Login then stores the auth key and EnterDeviceLock the lock key; the later
' requests send these back, and the write needs both. GetSupportMessage fills the list of
' supported request names, which GetLogStatus and GetDeviceInfo_ExtensionFunction check before
' sending anything. Each request method returns True or False, keeps the raw reply in m_Response
' and, on a negative reply, usually stores m_Fault and calls GetOpenApiError.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvertV23.DataObjectConverter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Result
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger


Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence


        ''' <summary>
        ''' Fetches the device description over plain HTTP and parses it in the
        ''' "urn:schemas-upnp-org:device-1-0" namespace. Returns True only when the
        ''' SupportVersionList contains protocol version 5.3. On that path m_OapVersion always ends
        ''' as 5.3, so m_MessageNamespace becomes ".../OpenAPI-5-3". A missing document, a missing
        ''' 5.3 entry or any parse exception returns False.
        ''' </summary>
        Public Function GetOpenApiVersionByHttp() As Boolean
            Dim devicedescription As OpenAPISDK.BaseLayer.Discovery.DeviceDescription = New OpenAPISDK.BaseLayer.Discovery.DeviceDescription

            ' Template for IPv4 addresses and host names; {0} is replaced by HostAddress.
            Dim ipUri As String = "http://{0}/OpenAPI/DeviceDescription/"

            Dim ipv6Uri As String = "http://[{0}]/OpenAPI/DeviceDescription/"

            Dim xmlDoc As New XmlDocument
            Try
                ' Records which address family was used in m_Ipv6 before the request is made.
                If IsV6Address(HostAddress) Then
                    m_Ipv6 = True
                    xmlDoc = OpenAPISDK.BaseLayer.Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(ipv6Uri, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                Else
                    m_Ipv6 = False
                    xmlDoc = OpenAPISDK.BaseLayer.Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(ipUri, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                End If

                ' A Nothing document means the device could not be reached or returned nothing
                ' usable. This is logged as a connect error, and the method returns without
                ' entering the catch block.
                If xmlDoc Is Nothing Then
                    log("ConnectError", False)

                    Return False
                End If

                ' The description uses a default namespace, so each element step in the XPath
                ' needs the "ab" prefix bound to it; without the prefix, SelectSingleNode would
                ' match nothing.
                Dim xmlNameSpaceMgr As New XmlNamespaceManager(xmlDoc.NameTable)
                xmlNameSpaceMgr.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")

                Dim xmlNode As XmlNode = Nothing
                'Majorバージョン
                xmlNode = xmlDoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", xmlNameSpaceMgr)
                ' Each of these four values is optional. A missing node leaves the field as it
                ' was. A present but non-numeric or non-boolean text throws, and the catch block
                ' turns that into False.
                If xmlNode IsNot Nothing Then m_OapVersion.Major = Convert.ToInt16(xmlNode.Value)
                'Minorバージョン
                xmlNode = xmlDoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", xmlNameSpaceMgr)
                If xmlNode IsNot Nothing Then m_OapVersion.Minor = Convert.ToInt16(xmlNode.Value)
                'Ssl設定
                xmlNode = xmlDoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", xmlNameSpaceMgr)
                If xmlNode IsNot Nothing Then m_Ssl = Convert.ToBoolean(xmlNode.Value)
                'ポート番号
                xmlNode = xmlDoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", xmlNameSpaceMgr)
                If xmlNode IsNot Nothing Then m_Port = Convert.ToInt32(xmlNode.Value)
                '2012年度シリーズ機種以降機器対応バージョン取得

                'サポートバージョン一覧取得

                Dim isSupport As Boolean = False
                ' Scans the supported protocol versions for 5.3, which is the version this library
                ' speaks.
                xmlNode = xmlDoc.SelectSingleNode("//ab:Configuration", xmlNameSpaceMgr)
                If xmlNode IsNot Nothing Then
                    Dim cnt As Integer = 0
                    Dim major As String
                    Dim minor As String

                    Dim xmlNodeLists As XmlNodeList = xmlNode.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion", xmlNameSpaceMgr)
                    For Each xmlNodeList As XmlNode In xmlNodeLists
                        ' The XPath starts with "//", so it searches the whole document, not just
                        ' the current SupportVersion node. Item(cnt) therefore picks the cnt-th
                        ' Major in document order, which lines up with the cnt-th SupportVersion.
                        ' For example, with entries 4.0 and 5.3, cnt 0 reads "4" and moves on,
                        ' then cnt 1 reads "5". If fewer matches exist, Item returns Nothing, and
                        ' reading .Value throws into the catch block.
                        major = xmlNodeList.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Major/text()", xmlNameSpaceMgr).Item(cnt).Value
                        If "5".Equals(major) Then
                            ' Minor is read by the same document-wide index, so it belongs to the
                            ' same SupportVersion entry as the Major just tested.
                            minor = xmlNodeList.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Minor/text()", xmlNameSpaceMgr).Item(cnt).Value
                            If "3".Equals(minor) Then
                                isSupport = True
                                ' Overwrites whatever Major and Minor were read above, so the
                                ' namespace and all later version fields use 5.3.
                                m_OapVersion.Major = Convert.ToInt16("5")
                                m_OapVersion.Minor = Convert.ToInt16("3")
                                Exit For
                            End If

                        End If
                        cnt += 1
                    Next
                End If
                If Not isSupport Then
                    ' Reaching the catch block through this exception makes the method log a
                    ' failure and return False.
                    Throw New Exception("OpenAPI Version Miss Much")
                End If
                'ユーザ認証型番
                xmlNode = xmlDoc.SelectSingleNode("//ab:AuthenticationDeviceList", xmlNameSpaceMgr)
                ' The AuthenticationDeviceList is optional; when it is absent, LoadAuthDeviceName
                ' is left untouched.
                If Not xmlNode Is Nothing Then
                    Dim cnt As Integer = 0
                    Dim abAuthenticationDevice As String
                    Dim xmlNodeLists As XmlNodeList
                    xmlNodeLists = xmlNode.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", xmlNameSpaceMgr)
                    For Each xmlNodeList As XmlNode In xmlNodeLists
                        ' Uses the same document-wide "//" search indexed by cnt as the support
                        ' version loop. Each non-empty Product overwrites LoadAuthDeviceName, so
                        ' the last non-empty entry in the list is the value kept.
                        xmlNode = xmlNodeList.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", xmlNameSpaceMgr).Item(cnt)
                        If Not xmlNode Is Nothing Then
                            abAuthenticationDevice = xmlNode.Value

                            If Not abAuthenticationDevice Is Nothing AndAlso abAuthenticationDevice.Length > 0 Then
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = abAuthenticationDevice
                            End If

                        End If
                        cnt += 1
                    Next
                End If
                ' Every later IsAck, GetFault and Extract call uses this namespace string, so all
                ' other methods depend on this line having run.
                m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)
                log("GetISOpenApiVersion", True)
                Return True
            Catch ex As Exception
                Try
                    ' Logging is guarded and wrapped in its own Try, so a missing or failing
                    ' logger cannot turn the False result into an exception.
                    If myLogger Is Nothing = False Then log("GetISOpenApiVersion", False)
                Catch ex2 As Exception
                End Try
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Logs in as the administrator and stores the returned auth key in m_AuthKey, which every
        ''' later request except GetSupportMessage sends. It returns True only when the reply is an
        ''' Ack and carries a non-empty key.
        ''' </summary>
        Public Function Login() As Boolean
            Dim loginRequest As String
            Dim hResult As Integer
            Dim hDetail As Integer
            loginRequest = "<AppReqLogin>" _
             & "<OperatorInfo>" _
             & "<UserType>Admin</UserType>" _
             & "<Password>{0}</Password>" _
             & "</OperatorInfo>" _
             & "<TimeOut>{1}</TimeOut>" _
             & "</AppReqLogin>"


            ' The password is XML-escaped, so characters such as '<' or '&' cannot break the
            ' request document; for example, "a&b" is sent as "a&amp;b". The fixed value 60 goes
            ' into the TimeOut element.
            loginRequest = String.Format(loginRequest, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)

            hResult = 0
            hDetail = 0
            Try
                ' Clears any earlier key first, so a failed or throwing login never leaves a stale
                ' key behind for later requests.
                m_AuthKey = ""
                Dim response As String = m_Req.Request("AppReqLogin", hResult, hDetail, loginRequest)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    Dim authKeyTemporarily As String = CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)
                    m_AuthKey = authKeyTemporarily
                Else
                    log("Login", False)
                    ' On a negative reply the fault is kept in m_Fault before GetOpenApiError is
                    ' called.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                ''Case#14 login succeeded even password is wrong
                'NULLの場合と空の時に対応
                If m_AuthKey Is Nothing OrElse m_AuthKey.Equals("") Then
                    log("Login", False)
                    Return False
                End If
                'Case#14 login succeeded even password is wrong
                log("Login", True)
                Return True
            Catch ex As Exception
                ' Exceptions from the request or from parsing are not logged here; the caller only
                ' sees False.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the current auth key back to end the session. The method returns True whenever the
        ''' request call does not throw; the reply is stored in m_Response but its Ack status is not
        ''' examined. m_AuthKey is not cleared.
        ''' </summary>
        Public Function Logout() As Boolean
            Dim logoutRequest As String
            Dim hResult As Integer
            Dim hDetail As Integer
            logoutRequest = "<AppReqLogout>" _
             & "<OperatorInfo>" _
             & "<AuthKey>{0}</AuthKey>" _
             & "</OperatorInfo>" _
             & "</AppReqLogout>"

            logoutRequest = String.Format(logoutRequest, m_AuthKey)

            hResult = 0
            hDetail = 0
            Try
                Dim response As String = m_Req.Request("AppReqLogout", hResult, hDetail, logoutRequest)

                m_Response = response

                log("Logout", True)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Asks which request names the device supports, using the version found by
        ''' GetOpenApiVersionByHttp and no auth key. On Ack, m_SupportApiList is replaced with a new
        ''' collection filled from the reply. GetLogStatus and GetDeviceInfo_ExtensionFunction read
        ''' that list, so this method has to succeed before either of them is called.
        ''' </summary>
        Public Function GetSupportMessage() As Boolean
            Dim suppotmsg As String
            Dim response As String

            Dim hResult As Integer = 0
            Dim hDetail As Integer = 0

            Try 'Request
                suppotmsg =
                    String.Format("<AppReqGetSupportMessage>" & _
                                  "<Version>" & _
                                  "<Major>{0}</Major>" & _
                                  "<Minor>{1}</Minor>" & _
                                  "</Version>" & _
                                  "</AppReqGetSupportMessage>",
                                  m_OapVersion.Major, _
                                  m_OapVersion.Minor)

                myLogger.XmlLog("GetSupportMessage_In", suppotmsg)
                response = m_Req.Request("AppReqGetSupportMessage", hResult, hDetail, suppotmsg)

                m_Response = response
                myLogger.XmlLog("GetSupportMessage_Out", response)
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("GetSupportFunction", True)
                    ' A fresh collection is created for each successful call, so names from an
                    ' earlier device or session never linger.
                    m_SupportApiList = New StringCollection()
                    CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)
                Else
                    log("GetSupportFunction", False)
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Checks the device's audit log fill state and decides whether the sequence may go on.
        ''' "Full" always stops it. "NearFull" stops it only when m_AbortWithAuditLogNearFull is
        ''' set. Any other status, or a device that lacks AppReqGetLogStatus, lets it continue with
        ''' True.
        ''' </summary>
        Public Function GetLogStatus() As Boolean
            ' This check sits outside the Try, so m_SupportApiList must already have been set by
            ' GetSupportMessage. A device without this request is treated as having no log
            ' problem.
            If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
                Return True
            End If
            Dim logStatus As String
            Dim response As String

            Dim hResult As Integer = 0
            Dim hDetail As Integer = 0

            Try
                logStatus =
                    String.Format("<AppReqGetLogStatus>" &
                                  "<OperatorInfo>" &
                                  "<AuthKey>{0}</AuthKey>" &
                                  "</OperatorInfo>" &
                                  "<Version>" & _
                                  "<Major>{1}</Major>" & _
                                  "<Minor>{2}</Minor>" & _
                                  "</Version>" & _
                                  "</AppReqGetLogStatus>",
                                  m_AuthKey,
                                  m_OapVersion.Major,
                                  m_OapVersion.Minor)

                myLogger.XmlLog("GetLogStatus_In", logStatus)
                response = m_Req.Request("AppReqGetLogStatus", hResult, hDetail, logStatus)
                myLogger.XmlLog("GetLogStatus_Out", response)
                m_Response = response
                ' The status is read and kept in m_LogStatusString before the Ack check, so
                ' callers can inspect it even after a negative reply.
                Dim status As String = CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)
                m_LogStatusString = status
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    If "Full".Equals(status) Then
                        log("GetLogStatusFull", False)
                        Return False
                    End If
                    If m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(status) Then
                        log("GetLogStatusNearFull", False)
                        Return False
                    End If
                    ' With NearFull and the abort flag off, the method returns True without
                    ' writing a success log entry. Every other Ack status logs success.
                    If "NearFull".Equals(status) Then
                    Else
                        log("GetLogStatus", True)
                    End If
                Else
                    log("GetLogStatus", False)
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Takes a download lock on the device and stores the returned lock key in m_LockKey.
        ''' WriteAdminPermanentSetting and ExitDeviceLock send that key back. Success requires an
        ''' Ack reply and a non-empty key. The fixed value 60 is sent as the TimeOut.
        ''' </summary>
        Public Function EnterDeviceLock() As Boolean
            Dim enterDeviceLockRequest As String

            Dim hResult As Integer
            Dim hDetail As Integer

            enterDeviceLockRequest = "<AppReqEnterDeviceLock>" _
             & "<OperatorInfo>" _
             & "<AuthKey>{0}</AuthKey>" _
             & "</OperatorInfo>" _
             & "<LockType>DownloadLock</LockType>" _
             & "<PackageEntryFlg>Package</PackageEntryFlg>" _
             & "<TimeOut>{1}</TimeOut>" _
             & "</AppReqEnterDeviceLock>"

            enterDeviceLockRequest = String.Format(enterDeviceLockRequest, m_AuthKey, 60)

            hResult = 0
            hDetail = 0

            Try
                myLogger.XmlLog("EnterDeviceLock_In", enterDeviceLockRequest)
                ' Cleared before the request, so a failure here never leaves an older lock key for
                ' ExitDeviceLock or the write to reuse.
                m_LockKey = ""
                Dim response As String = m_Req.Request("AppReqEnterDeviceLock", hResult, hDetail, enterDeviceLockRequest)
                myLogger.XmlLog("EnterDeviceLock_Out", response)
                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    m_LockKey = CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Unlike most methods here, a negative reply is logged with the fault's error
                    ' details, and GetOpenApiError is not called.
                    log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                    Return False
                End If
                ' As with the auth key, an Ack without a lock key counts as failure.
                If m_LockKey Is Nothing OrElse m_LockKey.Equals("") Then
                    log("EnterDeviceLock", False)
                    Return False
                End If

                log("EnterDeviceLock", True)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Releases the lock identified by m_AuthKey and m_LockKey. A negative reply stores m_Fault
        ''' and returns False without calling GetOpenApiError. m_LockKey keeps its value in both
        ''' cases.
        ''' </summary>
        Public Function ExitDeviceLock() As Boolean
            Dim exitDeviceLockRequest As String

            Dim hResult As Integer
            Dim hDetail As Integer

            exitDeviceLockRequest = "<AppReqExitDeviceLock>" _
                     & "<OperatorInfo>" _
                     & "<AuthKey>{0}</AuthKey>" _
                     & "</OperatorInfo>" _
                     & "<LockKey>{1}</LockKey>" _
                     & "</AppReqExitDeviceLock>"

            exitDeviceLockRequest = String.Format(exitDeviceLockRequest, m_AuthKey, m_LockKey)

            hResult = 0
            hDetail = 0
            Try
                Dim response As String = m_Req.Request("AppReqExitDeviceLock", hResult, hDetail, exitDeviceLockRequest)
                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("ExitDeviceLock", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    log("ExitDeviceLock", False)
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Requests the SupportFunction item, and SetSupportFunction writes the result into
        ''' DeviceDataB02's DeviceDetailInfo.SupportFunction. A False from the setter returns False
        ''' with no fault recorded, which tells a parse failure apart from a device Nak.
        ''' </summary>
        Public Function GetDeviceInfo_SupportFunction() As Boolean
            Dim supportFunctionRequest As String

            Dim hResult As Integer
            Dim hDetail As Integer

            supportFunctionRequest = "<AppReqGetDeviceInfo>" _
           & "<RequestItem>SupportFunction</RequestItem>" _
           & "<OperatorInfo>" _
           & "<AuthKey>{0}</AuthKey>" _
           & "</OperatorInfo>" _
           & "</AppReqGetDeviceInfo>"

            supportFunctionRequest = String.Format(supportFunctionRequest, m_AuthKey)
            hResult = 0
            hDetail = 0


            Try
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", supportFunctionRequest)
                Dim response As String = m_Req.Request("AppReqGetDeviceInfo", hResult, hDetail, supportFunctionRequest)
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", response)

                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    If Not CMessageUtility.SetSupportFunction(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Requests the ExtensionFunction item only when the device supports one of the two
        ''' enable-function requests. Otherwise it returns True without contacting the device, so
        ''' the sequence carries on for devices that lack the feature. Like GetLogStatus, this
        ''' depends on GetSupportMessage having filled m_SupportApiList.
        ''' </summary>
        Public Function GetDeviceInfo_ExtensionFunction() As Boolean

            '未実装機器の場合
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") AndAlso _
            Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") Then
                Return True
            End If

            Dim extensionFunctionRequest As String

            Dim hResult As Integer
            Dim hDetail As Integer

            extensionFunctionRequest = "<AppReqGetDeviceInfo>" _
                 & "<RequestItem>ExtensionFunction</RequestItem>" _
                 & "<OperatorInfo>" _
                 & "<AuthKey>{0}</AuthKey>" _
                 & "</OperatorInfo>" _
                 & "</AppReqGetDeviceInfo>"

            extensionFunctionRequest = String.Format(extensionFunctionRequest, m_AuthKey)

            hResult = 0
            hDetail = 0
            Try
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", extensionFunctionRequest)
                Dim response As String = m_Req.Request("AppReqGetDeviceInfo", hResult, hDetail, extensionFunctionRequest)
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    ' The reply is parsed into DeviceDataB02's DeviceDetailInfo.ExtensionFunction;
                    ' a setter failure returns False with m_Fault untouched.
                    If Not CMessageUtility.SetExtensionFunction(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Reads the device's default Send settings. SetDefaultSendJobSendConfiguration stores them
        ''' in the DefaultSendJob of DeviceDataB02's address default settings. It follows the same
        ''' Ack, fault and setter-failure rules as the device info queries.
        ''' </summary>
        Public Function GetDefault_Send() As Boolean
            Dim defaultSendRequest As String


            Dim hResult As Integer
            Dim hDetail As Integer

            defaultSendRequest = "<AppReqGetDefaultSetting>" & _
               "<RequestItem>Send</RequestItem>" & _
               "<OperatorInfo>" & _
               "<AuthKey>{0}</AuthKey>" & _
               "</OperatorInfo>" & _
               "</AppReqGetDefaultSetting>"

            defaultSendRequest = String.Format(defaultSendRequest, m_AuthKey)
            hResult = 0
            hDetail = 0
            Try
                myLogger.XmlLog("GetDefault_Send_In", defaultSendRequest)
                Dim response As String = m_Req.Request("AppReqGetDefaultSetting", hResult, hDetail, defaultSendRequest)
                myLogger.XmlLog("GetDefault_Send_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    If Not CMessageUtility.SetDefaultSendJobSendConfiguration(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Requests the Option item and loads the installed options into
        ''' DeviceDetailInfo.LoadingOption on DeviceDataB02. A Nak stores the fault and calls
        ''' GetOpenApiError; a setter failure only returns False.
        ''' </summary>
        Public Function GetDeviceInfo_Option() As Boolean
            Dim optionRequest As String


            Dim hResult As Integer
            Dim hDetail As Integer

            optionRequest = "<AppReqGetDeviceInfo>" _
           & "<RequestItem>Option</RequestItem>" _
           & "<OperatorInfo>" _
           & "<AuthKey>{0}</AuthKey>" _
           & "</OperatorInfo>" _
           & "</AppReqGetDeviceInfo>"

            optionRequest = String.Format(optionRequest, m_AuthKey)
            hResult = 0
            hDetail = 0
            Try
                myLogger.XmlLog("GetDeviceInfo_Option_In", optionRequest)
                Dim response As String = m_Req.Request("AppReqGetDeviceInfo", hResult, hDetail, optionRequest)
                myLogger.XmlLog("GetDeviceInfo_Option_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    If Not CMessageUtility.SetOption(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Uses the detail request, AppReqGetDeviceInfoDetail, for the MarketArea item.
        ''' SetMarketArea writes into DeviceGeneralInfo on DeviceDataB02, the same object that
        ''' GetDeviceInfoDetail_System fills with the product name.
        ''' </summary>
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean
            Dim marketAreaRequest As String


            Dim hResult As Integer
            Dim hDetail As Integer

            marketAreaRequest = "<AppReqGetDeviceInfoDetail>" & _
            "<RequestItem>MarketArea</RequestItem>" & _
            "<OperatorInfo>" & _
            "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
            "</AppReqGetDeviceInfoDetail>"

            marketAreaRequest = String.Format(marketAreaRequest, m_AuthKey)
            hResult = 0
            hDetail = 0
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", marketAreaRequest)
                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", hResult, hDetail, marketAreaRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    If Not CMessageUtility.SetMarketArea(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Requests the System detail item and stores the product name in DeviceGeneralInfo on
        ''' DeviceDataB02.
        ''' </summary>
        Public Function GetDeviceInfoDetail_System() As Boolean
            Dim systemRequest As String

            Dim hResult As Integer
            Dim hDetail As Integer

            systemRequest = "<AppReqGetDeviceInfoDetail>" _
            & "<RequestItem>System</RequestItem>" _
            & "<OperatorInfo>" _
            & "<AuthKey>{0}</AuthKey>" _
            & "</OperatorInfo>" _
            & "</AppReqGetDeviceInfoDetail>"

            systemRequest = String.Format(systemRequest, m_AuthKey)

            hResult = 0
            hDetail = 0
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", systemRequest)
                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", hResult, hDetail, systemRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    If Not CMessageUtility.SetProductName(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        Return False
                    End If
                    ' Copies the parsed product name into m_ProductName. This happens only after
                    ' SetProductName succeeds, so a failed parse leaves the earlier value in
                    ' place.
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName

                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' Writes the admin permanent setting held in DeviceData, not in DeviceDataB02 that the
        ''' read methods fill. Both m_AuthKey and m_LockKey go into the request, so it belongs
        ''' between EnterDeviceLock and ExitDeviceLock. Unlike the read methods, a thrown exception
        ''' is logged as a failure before returning False.
        ''' </summary>
        Public Function WriteAdminPermanentSetting() As Boolean
            Dim hResult As Integer = 0
            Dim hDetail As Integer = 0
            ' Nothing to write is treated as success, so the sequence can move on without sending
            ' a request.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                Return True
            End If

            Try
                ' Builds the admin setting XML from the stored setting, taking the S/MIME
                ' IsCondition value into account. The result is inserted whole as {2} inside the
                ' request, so it must already be well-formed XML in the current message namespace.
                Dim PermanentSetting As String = CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)
                Dim request As String

                request =
                String.Format("<AppReqSetDevicePermanentSetting>" & _
                "<RequestItem>Admin</RequestItem>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>{1}</LockKey>" & _
                "{2}" & _
                "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, m_LockKey, PermanentSetting)
                myLogger.XmlLog("WriteAdminPermanentSetting_In", request)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", hResult, hDetail, request)
                myLogger.XmlLog("WriteAdminPermanentSetting_Out", response)
                m_Response = response
                ' Only an Ack counts as written; a Nak stores m_Fault, calls GetOpenApiError and
                ' logs the failure before returning False.
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WriteAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try
            Return True
        End Function

    End Class
End Namespace
