' Runs the setup and query steps of an Open API session with a device over HTTP, each as a method
' that returns True or False. GetOpenApiVersionByHttp reads the device description, requires a 5.5
' entry in its support list and builds m_MessageNamespace. Login then stores m_AuthKey,
' GetSupportMessage fills m_SupportApiList and EnterDeviceLock stores m_LockKey, and later
' requests embed these values. Most requests build an XML string, send it through m_Req.Request,
' keep the raw reply in m_Response and test it with IsAck against m_MessageNamespace. Acknowledged
' replies are parsed by CMessageUtility helpers into m_targetDevice or member fields, negative
' replies fill m_Fault, and exceptions inside each Try become False.
Option Strict On
Option Explicit On
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Property Member"

#End Region


#Region "Member Method"


        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' Get the Open API version of a device of which IP address is specified and register it to the member variable.
        ''' </summary>
        ''' <returns>
        ''' True       The acquisition succeeds.<br/>
        ''' False      The acquisition fails.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function GetOpenApiVersionByHttp() As Boolean
            Dim devDescript As New OpenAPISDK.BaseLayer.Discovery.DeviceDescription
            Dim devDescription As System.Xml.XmlDocument
            ' The two URL templates differ only in that the IPv6 one wraps the host in square
            ' brackets, which URI syntax requires for an IPv6 literal so that its colons are not
            ' read as a port separator.
            Dim devCapabilityUrl As String = "http://{0}/OpenAPI/DeviceDescription/"
            Dim devCapabilityUrlV6 As String = "http://[{0}]/OpenAPI/DeviceDescription/"

            devDescription = New Xml.XmlDocument
            Try
                ' m_Ipv6 records which form was used for the host, so it reflects the most recent
                ' call and stays set for the rest of the class. Both branches pass m_TimeOut and
                ' the same fixed user-agent string.
                If IsV6Address(Me.HostAddress) Then
                    'IPV6
                    m_Ipv6 = True
                    devDescription = OpenAPISDK.BaseLayer.Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(devCapabilityUrlV6, Me.HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                Else
                    'IPV4
                    m_Ipv6 = False
                    devDescription = OpenAPISDK.BaseLayer.Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(devCapabilityUrl, Me.HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                End If
                ' A Nothing document is logged as a connection error and returns False at once,
                ' before any field below is touched, so m_OapVersion, m_Ssl and m_Port keep
                ' whatever values they held before.
                If devDescription Is Nothing Then
                    log("ConnectError", False)
                    Return False
                End If

                '' Get the Open API version ''
                Dim nsmgr As New Xml.XmlNamespaceManager(devDescription.NameTable)
                ' The description's elements sit in this UPnP device namespace, so each XPath
                ' query needs a prefix bound to it. The prefix "ab" is local to these queries and
                ' need not appear in the document.
                nsmgr.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")
                Dim oComNode As Xml.XmlNode = devDescription.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", nsmgr)
                If oComNode IsNot Nothing Then
                    ' These Major and Minor values are replaced by 5 and 5 whenever the support
                    ' list check below succeeds, so on a True return the stored version is always
                    ' 5.5. Text that is not numeric makes Convert.ToInt16 throw, and the whole
                    ' call then returns False.
                    m_OapVersion.Major = Convert.ToInt16(oComNode.Value)
                End If
                oComNode = devDescription.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", nsmgr)
                If oComNode IsNot Nothing Then
                    m_OapVersion.Minor = Convert.ToInt16(oComNode.Value)
                End If


                '' Get the Open API product information ''
                oComNode = devDescription.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", nsmgr)
                If oComNode IsNot Nothing Then
                    ' Convert.ToBoolean accepts only "True" or "False" text, ignoring case; other
                    ' text such as "1" throws and ends the call with False. A missing Ssl or
                    ' PortNo element leaves m_Ssl or m_Port as it was.
                    m_Ssl = Convert.ToBoolean(oComNode.Value)
                End If
                oComNode = devDescription.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", nsmgr)
                If oComNode IsNot Nothing Then
                    m_Port = Convert.ToInt32(oComNode.Value)
                End If

                '' Get the Open API support version information ''
                Dim isOapVersionValid As Boolean = False
                ' Only the presence of a Configuration element gates the search. The query that
                ' follows starts with "//", so it scans the whole document rather than just this
                ' node.
                oComNode = devDescription.SelectSingleNode("//ab:Configuration", nsmgr)
                If oComNode IsNot Nothing Then
                    Dim blockIndex As Integer = 0
                    Dim majorString As String
                    Dim minorString As String
                    Dim nodeList As Xml.XmlNodeList = oComNode.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion", nsmgr)
                    For Each node As Xml.XmlNode In nodeList
                        ' Each ProtocolVersion is read on its own, so Major and Minor come from
                        ' the same entry. A missing element gives Nothing and matches no version.
                        majorString = node.SelectSingleNode("ab:Major/text()", nsmgr)?.Value
                        ' Acceptance needs both texts to equal "5" exactly, so "05" or " 5" is
                        ' rejected. With entries 4.0 and then 5.5, the first entry fails the Major
                        ' test and the loop ends on the second.
                        If "5".Equals(majorString) Then
                            minorString = node.SelectSingleNode("ab:Minor/text()", nsmgr)?.Value
                            If "5".Equals(minorString) Then
                                isOapVersionValid = True
                                ' The accepted version is written as 5.5 whatever the top-level
                                ' Version element said, and Exit For stops the loop at the first
                                ' match.
                                m_OapVersion.Major = Convert.ToInt16("5")
                                m_OapVersion.Minor = Convert.ToInt16("5")
                                Exit For
                            End If
                        End If
                        blockIndex += 1
                    Next
                End If
                ' Any device without a 5.5 entry fails here, including one with no
                ' SupportVersionList at all. The exception is caught below, logged, and the method
                ' returns False, so m_MessageNamespace is not rebuilt.
                If Not isOapVersionValid Then
                    Throw New Exception("OpenAPI Version Miss Much")
                End If

                '' Get the authentication device name if it can be acquired ''
                oComNode = devDescription.SelectSingleNode("//ab:AuthenticationDeviceList", nsmgr)
                ' The authentication device list is optional. When it is absent, the product name
                ' on m_targetDevice is left unchanged.
                If oComNode IsNot Nothing Then
                    Dim blockIndex As Integer = 0
                    Dim nodeList As Xml.XmlNodeList = oComNode.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", nsmgr)
                    For Each node As Xml.XmlNode In nodeList
                        ' This XPath starts with "//", so it ignores node and returns every
                        ' Product text in the document. Item(blockIndex) then picks the one at
                        ' this loop pass's position, and Item gives Nothing when the index is past
                        ' the end of that list, so that pass is skipped.
                        oComNode = node.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", nsmgr).Item(blockIndex)
                        If oComNode IsNot Nothing Then
                            Dim tmp_string As String = oComNode.Value
                            If tmp_string IsNot Nothing AndAlso tmp_string.Length > 0 Then
                                ' Each non-empty product overwrites the same LoadAuthDeviceName
                                ' field, so with several devices the last non-empty one read is
                                ' kept.
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = tmp_string
                            End If
                        End If
                        blockIndex += 1
                    Next
                End If
                ' This line is reached only after the version check, so the value always ends in
                ' "OpenAPI-5-5". Every IsAck, GetFault and extract call in this file passes this
                ' namespace.
                m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)

                log("GetISOpenApiVersion", True)
                Return True

            Catch ex As Exception
                ' The log call has its own Try so that a failure while logging cannot escape the
                ' handler. When myLogger is Nothing, nothing is logged.
                Try
                    If myLogger IsNot Nothing Then
                        log("GetISOpenApiVersion", False)
                    End If
                Catch ex1 As Exception
                End Try
                Exit Try
            End Try
            ' Reached only after an exception; the success path and the connection-error path both
            ' return inside the Try.
            Return False
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqLogin: Login.
        ''' </summary>
        ''' <returns>
        ''' True       Login succeeded.<br/>
        ''' False      Login failed.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function Login() As Boolean

            '' Logging In ''
            Dim sendMsg As String = String.Format("<AppReqLogin>" + _
                                                  "<OperatorInfo>" + _
                                                  "<UserType>Admin</UserType>" + _
                                                  "<Password>{0}</Password>" + _
                                                  "</OperatorInfo>" + _
                                                  "<TimeOut>{1}</TimeOut>" + _
                                                  "</AppReqLogin>", _
                                                  System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), _
                                                  60)

            ' Both status values start at zero and are handed to m_Req.Request with each call.
            ' This method does not read them afterwards.
            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                ' Clearing the key first means every failure path below, including an exception
                ' from the request, leaves m_AuthKey empty rather than holding a key from an
                ' earlier session.
                m_AuthKey = ""
                ' The password went through SecurityElement.Escape, so characters such as < or &
                ' become entities and cannot break the XML: for example, a&b is sent as a&amp;b.
                ' The login timeout is fixed at 60.
                Dim responseStr As String = m_Req.Request("AppReqLogin", iHttpStatus, iOapStatus, sendMsg)
                m_Response = responseStr
                ' IsAck and ExtractAuthKey both use m_MessageNamespace, which
                ' GetOpenApiVersionByHttp builds from the accepted version.
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    m_AuthKey = CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)
                Else
                    log("Login", False)
                    ' On a negative reply, the fault is parsed into m_Fault and GetOpenApiError is
                    ' called before returning False, as most methods here do.
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                ' An acknowledged reply that carries no key, or an empty one, still counts as a
                ' failed login, because the later requests embed m_AuthKey in their OperatorInfo.
                If m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) Then
                    log("Login", False)
                    Return False
                End If
                log("Login", True)
                Return True
            Catch ex As Exception
                ' Exceptions from Request or the parsing helpers return False without a log entry,
                ' unlike the explicit failure paths above.
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqLogout: Logging Out.<br/>
        ''' </summary>
        ''' <returns>
        ''' True       Logging Out succeeded.<br/>
        ''' False      Logging Out failed.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function Logout() As Boolean

            '' Logging Out ''
            Dim sendMsg As String = String.Format("<AppReqLogout>" + _
                                                  "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "</AppReqLogout>", _
                                                  m_AuthKey)

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                ' The reply is stored but not tested with IsAck, so the method logs success and
                ' returns True whenever Request returns without throwing, whatever the reply says.
                ' m_AuthKey is not cleared here.
                Dim responseStr As String = m_Req.Request("AppReqLogout", iHttpStatus, iOapStatus, sendMsg)
                m_Response = responseStr
                log("Logout", True)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' Get the message supported method by AppReqGetSupportMessage and register it to the member variable m_SupportApiList ( overload 1 ).<br/>
        ''' </summary>
        ''' <returns>
        ''' True       The acquisition succeeds.<br/>
        ''' False      The acquisition fails.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function GetSupportMessage() As Boolean
            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                ' Unlike most requests here, this one carries no AuthKey, only the version
                ' accepted by GetOpenApiVersionByHttp: Major 5 and Minor 5.
                Dim sendMsg As String = String.Format("<AppReqGetSupportMessage>" + _
                                                      "<Version>" + _
                                                      "<Major>{0}</Major>" + _
                                                      "<Minor>{1}</Minor>" + _
                                                      "</Version>" + _
                                                      "</AppReqGetSupportMessage>", _
                                                      m_OapVersion.Major, m_OapVersion.Minor)
                ' myLogger is used here without a Nothing check, so a missing logger throws inside
                ' the Try and the method returns False.
                myLogger.XmlLog("GetSupportMessage_In", sendMsg)
                Dim responseStr As String = m_Req.Request("AppReqGetSupportMessage", iHttpStatus, iOapStatus, sendMsg)
                m_Response = responseStr
                myLogger.XmlLog("GetSupportMessage_Out", responseStr)
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("GetSupportFunction", True)
                    ' A new collection is created only on an acknowledged reply, so a failed call
                    ' keeps the previous list. GetLogStatus and GetDeviceInfo_ExtensionFunction
                    ' read this list to decide whether to skip their requests.
                    m_SupportApiList = New Specialized.StringCollection
                    CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)
                Else
                    log("GetSupportFunction", False)
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqGetLogStatus: Get the status of the audit log.<br/>
        ''' </summary>
        ''' <returns>
        ''' True        The acquisition succeeds.<br/>
        ''' False       The acquisition fails.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function GetLogStatus() As Boolean

            ' This check sits before the Try, so if m_SupportApiList is Nothing the exception
            ' reaches the caller instead of becoming False. A device that does not list the method
            ' is treated as passing.
            If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
                '' An unsupported Open API method  ''
                Return True
            End If

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                Dim sendMsg As String = String.Format("<AppReqGetLogStatus>" + _
                                                      "<OperatorInfo>" + _
                                                      "<AuthKey>{0}</AuthKey>" + _
                                                      "</OperatorInfo>" + _
                                                      "<Version>" + _
                                                      "<Major>{1}</Major>" + _
                                                      "<Minor>{2}</Minor>" + _
                                                      "</Version>" + _
                                                      "</AppReqGetLogStatus>", _
                                                      m_AuthKey, _
                                                      m_OapVersion.Major, _
                                                      m_OapVersion.Minor)
                myLogger.XmlLog("GetLogStatus_In", sendMsg)
                Dim responseStr As String = m_Req.Request("AppReqGetLogStatus", iHttpStatus, iOapStatus, sendMsg)
                myLogger.XmlLog("GetLogStatus_Out", responseStr)
                m_Response = responseStr
                ' The status is read and stored in m_LogStatusString before the IsAck test, so it
                ' is updated even when the reply is a fault.
                Dim logStatus As String = CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)
                m_LogStatusString = logStatus
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    ' Cases on an acknowledged reply: "Full" returns False; "NearFull" returns
                    ' False only when m_AbortWithAuditLogNearFull is True and otherwise returns
                    ' True without a log entry; any other text logs success and returns True.
                    If "Full".Equals(logStatus) Then
                        log("GetLogStatusFull", False)
                        Return False
                    ElseIf m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(logStatus) Then
                        log("GetLogStatusNearFull", False)
                        Return False
                    ElseIf "NearFull".Equals(logStatus) Then
                        '' Stopping Power flag ON == Return True ''
                        '' It must be Return True, because the host passes the value of the Stopping Power flag.
                        '' If it does not get set to Return True, the value of the Stopping Power flag will
                        '' be incorrectly sent to the host.
                    Else
                        log("GetLogStatus", True)
                        Return True
                    End If
                Else
                    log("GetLogStatus", False)
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                ' Only the NearFull branch without the abort flag reaches this line.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqEnterDeviceLock: Preparing to work on application installer.<br/>
        ''' </summary>
        ''' <returns>
        ''' True        Preparing is completed.<br/>
        ''' False       Preparing failed.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function EnterDeviceLock() As Boolean
            '' Preparing to work on application installer ''
            Dim sendMsg As String = String.Format("<AppReqEnterDeviceLock>" + _
                                                  "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "<LockType>DownloadLock</LockType>" + _
                                                  "<PackageEntryFlg>Package</PackageEntryFlg>" + _
                                                  "<TimeOut>{1}</TimeOut>" + _
                                                  "</AppReqEnterDeviceLock>", _
                                                  m_AuthKey, _
                                                  60)

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                ' The lock request asks for a DownloadLock with the Package flag and a fixed
                ' timeout of 60, under the session key from Login.
                myLogger.XmlLog("EnterDeviceLock_In", sendMsg)
                ' m_LockKey is cleared before the request, so a failure leaves no old key for
                ' WriteAdminPermanentSetting or ExitDeviceLock to send.
                m_LockKey = ""
                Dim responseStr As String = m_Req.Request("AppReqEnterDeviceLock", iHttpStatus, iOapStatus, sendMsg)
                myLogger.XmlLog("EnterDeviceLock_Out", responseStr)
                m_Response = responseStr
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    m_LockKey = CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)
                Else
                    ' Unlike most methods here, this path does not call GetOpenApiError and
                    ' instead logs the fault's ErrorDetails. If GetFault gives Nothing or a fault
                    ' without detail, the member access throws and the Catch returns False.
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                    Return False
                End If
                ' An acknowledged reply without a lock key is still a failure, because the later
                ' set and exit requests send m_LockKey.
                If m_LockKey Is Nothing OrElse "".Equals(m_LockKey) Then
                    log("EnterDeviceLock", False)
                    Return False
                End If
                log("EnterDeviceLock", True)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqExitDeviceLock: Finishing to work on application installer.<br/>
        ''' </summary>
        ''' <returns>
        ''' True        Finishing is completed.<br/>
        ''' False       Finishing failed.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function ExitDeviceLock() As Boolean

            '' Finishing to work on application installer ''
            Dim sendMsg As String = String.Format("<AppReqExitDeviceLock>" + _
                                                  "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "<LockKey>{1}</LockKey>" + _
                                                  "</AppReqExitDeviceLock>", _
                                                  m_AuthKey, m_LockKey)

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                ' Both keys are sent as stored, so this call matches the lock taken by the last
                ' successful EnterDeviceLock. m_LockKey is not cleared afterwards.
                Dim responseStr As String = m_Req.Request("AppReqExitDeviceLock", iHttpStatus, iOapStatus, sendMsg)
                m_Response = responseStr
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("ExitDeviceLock", True)
                Else
                    ' The fault is stored in m_Fault, but GetOpenApiError is not called on this
                    ' path.
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    log("ExitDeviceLock", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqGetDeviceInfo: Get the information provided from the SupportFunction element.<br/>
        ''' </summary>
        ''' <returns>
        ''' True        The acquisition succeeds.<br/>
        ''' False       The acquisition fails.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function GetDeviceInfo_SupportFunction() As Boolean
            ' The same GetDeviceInfo request is used by the Option and ExtensionFunction queries,
            ' differing only in RequestItem, and each reply goes to its matching Set helper.
            Dim sendMsg As String = String.Format("<AppReqGetDeviceInfo>" + _
                                                  "<RequestItem>SupportFunction</RequestItem>" + _
                                                  "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "</AppReqGetDeviceInfo>", _
                                                  m_AuthKey)

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", sendMsg)
                Dim responseStr As String = m_Req.Request("AppReqGetDeviceInfo", iHttpStatus, iOapStatus, sendMsg)
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", responseStr)
                m_Response = responseStr
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    ' SetSupportFunction fills the SupportFunction object on m_targetDevice. If it
                    ' reports False, the method returns False without setting m_Fault, so m_Fault
                    ' may still hold an earlier fault.
                    If Not CMessageUtility.SetSupportFunction(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqGetDeviceInfo: Acquire the information of ExtenstionFunction.<br/>
        ''' </summary>
        ''' <returns>
        ''' True:  The Acquisition succeeds <br/>
        ''' False: The Acquisition fails<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function GetDeviceInfo_ExtensionFunction() As Boolean
            ' The request is skipped, returning True, only when neither
            ' AppReqGetEnableFunctionInfo nor AppReqGetEnableFunctionInfo2 is in the list from
            ' GetSupportMessage. If either one is listed, the query runs.
            If (Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo")) AndAlso (Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2")) Then
                '' The device guaranteed machine in the model fitted with firmware only of Scanner only can skip ''
                Return True
            End If
            Dim sendMsg As String = String.Format("<AppReqGetDeviceInfo>" + _
                                                  "<RequestItem>ExtensionFunction</RequestItem>" + _
                                                  "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "</AppReqGetDeviceInfo>", _
                                                  m_AuthKey)

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", sendMsg)
                Dim responseStr As String = m_Req.Request("AppReqGetDeviceInfo", iHttpStatus, iOapStatus, sendMsg)
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", responseStr)
                m_Response = responseStr
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    ' The results go into the ExtensionFunction object, with the same failure
                    ' handling as the SupportFunction query: a helper that returns False gives
                    ' False and leaves m_Fault alone.
                    If Not CMessageUtility.SetExtensionFunction(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqGetDeviceInfo: Getting the scan option in the information of DefulatSend.<br/>
        ''' </summary>
        ''' <returns>
        ''' True       The Acquisition Succeeds.<br/>
        ''' False      The Acuisition fails.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function GetDefault_Send() As Boolean
            ' This uses AppReqGetDefaultSetting rather than GetDeviceInfo to ask for the Send
            ' defaults, and the reply lands under the address settings rather than the admin
            ' settings.
            Dim sendMsg As String = String.Format("<AppReqGetDefaultSetting>" + _
                                                  "<RequestItem>Send</RequestItem>" + _
                                                  "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "</AppReqGetDefaultSetting>", _
                                                  m_AuthKey)

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                myLogger.XmlLog("GetDefault_Send_In", sendMsg)
                Dim responseStr As String = m_Req.Request("AppReqGetDefaultSetting", iHttpStatus, iOapStatus, sendMsg)
                myLogger.XmlLog("GetDefault_Send_Out", responseStr)
                m_Response = responseStr
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDefaultSendJobSendConfiguration(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqGetDeviceInfo: Get the information provided from the Option element.<br/>
        ''' </summary>
        ''' <returns>
        ''' True        The acquisition succeeds.<br/>
        ''' False       The acquisition fails.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function GetDeviceInfo_Option() As Boolean
            Dim sendMsg As String = String.Format("<AppReqGetDeviceInfo>" + _
                                                  "<RequestItem>Option</RequestItem>" + _
                                                  "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "</AppReqGetDeviceInfo>", _
                                                  m_AuthKey)

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfo_Option_In", sendMsg)
                Dim responseStr As String = m_Req.Request("AppReqGetDeviceInfo", iHttpStatus, iOapStatus, sendMsg)
                myLogger.XmlLog("GetDeviceInfo_Option_Out", responseStr)
                m_Response = responseStr
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    ' The Option reply is parsed into LoadingOption on m_targetDevice. A parse
                    ' that returns False fails the call without touching m_Fault.
                    If Not CMessageUtility.SetOption(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqGetDeviceInfoDetail: Get the information provided from the MarketArea element.<br/>
        ''' </summary>
        ''' <returns>
        ''' True      The Acquisition succeeds.<br/>
        ''' False     The Acquisition fails.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean
            Dim sendMsg As String = String.Format("<AppReqGetDeviceInfoDetail>" + _
                                                  "<RequestItem>MarketArea</RequestItem>" + _
                                                  "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "</AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", sendMsg)
                Dim responseStr As String = m_Req.Request("AppReqGetDeviceInfoDetail", iHttpStatus, iOapStatus, sendMsg)
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", responseStr)
                m_Response = responseStr
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    ' MarketArea and System both pass the same DeviceGeneralInfo object to their
                    ' helpers, so each one writes into that shared object.
                    If Not CMessageUtility.SetMarketArea(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqGetDeviceInfoDetail: Get the information provided from the System element.<br/>
        ''' </summary>
        ''' <returns>
        ''' True    The acquisition succeeds.<br/>
        ''' False   The acquisition fails.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function GetDeviceInfoDetail_System() As Boolean
            Dim sendMsg As String = String.Format("<AppReqGetDeviceInfoDetail>" + _
                                                  "<RequestItem>System</RequestItem>" + _
                                                  "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "</AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", sendMsg)
                Dim responseStr As String = m_Req.Request("AppReqGetDeviceInfoDetail", iHttpStatus, iOapStatus, sendMsg)
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", responseStr)
                m_Response = responseStr
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    ' The name is copied to m_ProductName only when SetProductName succeeds, so a
                    ' failed parse leaves m_ProductName unchanged.
                    If CMessageUtility.SetProductName(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    Else
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' --------------------------------------------------------------- ''' 
        ''' <summary>
        ''' AppReqSetDevicePermanentSetting: Set the information about AdminPermanentSetting.<br/>
        ''' </summary>
        ''' <returns>
        ''' True        The acquisition succeeds.<br/>
        ''' False       The acquisition fails.<br/>
        ''' </returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------- ''' 
        Public Function WriteAdminPermanentSetting() As Boolean

            Dim iHttpStatus As Integer = 0
            Dim iOapStatus As Integer = 0
            ' With no Admin settings there is nothing to write, so True is returned before any
            ' request. This check and the reads that follow use DeviceData, whereas the methods
            ' above use DeviceDataB02.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                Return True
            End If
            Try
                Dim tmp_string As String
                ' The Admin fragment is built from these settings and the Smime.IsCondition flag,
                ' then placed into the message as-is at {2}.
                tmp_string = CMessageUtility.GetPermanentSettingAdminMessage( _
                    m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, _
                    m_MessageNamespace, _
                    m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)
                ' The message needs both the session key from Login and m_LockKey from
                ' EnterDeviceLock. With an empty lock key, the request is still sent.
                Dim sendMsg As String = String.Format("<AppReqSetDevicePermanentSetting>" + _
                                                      "<RequestItem>Admin</RequestItem>" + _
                                                      "<OperatorInfo>" + _
                                                      "<AuthKey>{0}</AuthKey>" + _
                                                      "</OperatorInfo>" + _
                                                      "<LockKey>{1}</LockKey>" + _
                                                      "{2}" + _
                                                      "</AppReqSetDevicePermanentSetting>", _
                                                      m_AuthKey, m_LockKey, tmp_string)
                myLogger.XmlLog("WriteAdminPermanentSetting_In", sendMsg)
                Dim responseStr As String = m_Req.Request("AppReqSetDevicePermanentSetting", iHttpStatus, iOapStatus, sendMsg)
                myLogger.XmlLog("WriteAdminPermanentSetting_Out", responseStr)
                m_Response = responseStr
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("WriteAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Unlike the other methods in this file, an exception here is logged as a failure
                ' before returning False.
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try
        End Function


#End Region

    End Class

End Namespace
