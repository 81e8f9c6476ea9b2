' Writes settings and user registrations to a device through the OpenAPI request object m_Req.
' Each method builds an XML request from the device model in m_targetDevice plus m_AuthKey,
' m_LockKey and m_MessageNamespace. It logs the request, sends it, logs the reply, keeps the raw
' reply in m_Response and uses CMessageUtility.IsAck to decide between True and False. On a
' non-ack reply it parses the fault into m_Fault and calls GetOpenApiError before returning False.
' The network writers push one settings section each; the user writers either send appended users
' one request at a time, send a whole collection as a CSV package attachment tracked by m_FileID
' and m_HashTableFileID, or overwrite the public user.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Protected Properties"

#End Region

#Region "Specific Send WebService Methods"

        ''' <summary>
        ''' Sends the WebService section of the network settings as an AppReqSetDeviceInfoDetail
        ''' request and returns True only when the device acknowledges it; any exception or non-ack
        ''' reply gives False.
        ''' </summary>
        Public Function WriteNetworkWebService() As Boolean

            ' Both timeouts are passed straight to m_Req.Request as 0; their meaning is decided by
            ' Request, so change them there rather than assuming units here.
            Const responseTimeout As Integer = 0
            Const requestTimeout As Integer = 0

            ' ret starts as False, so every path that does not reach the ret = True line ends up
            ' returning False through FuncExit.
            Dim ret As Boolean
            Dim willSendMessage As String
            Dim returnedMessage As String
            Dim setDIDmessage As String

            Try
                ' A Nothing anywhere in the m_targetDevice settings chain raises here, lands in
                ' the outer Catch and makes the method return False without sending anything.
                setDIDmessage = CMessageUtility.GetDeviceNetworkSetting_WebService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' String.Format inserts the key values and the settings fragment verbatim with no
                ' XML escaping, so all three must already be valid XML text; the fragment sits
                ' directly after LockKey with no wrapping element.
                willSendMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                               "<RequestItem>WebService</RequestItem>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<LockKey>{1}</LockKey>" & _
                                               "{2}" & _
                                               "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, setDIDmessage)

                ' The request is logged under the _In label before sending and the reply under
                ' _Out, so a request that hangs or throws inside Request still leaves its outgoing
                ' XML in the log.
                myLogger.XmlLog("WriteNetworkWebService_In", willSendMessage)
                returnedMessage = m_Req.Request("AppReqSetDeviceInfoDetail", responseTimeout, requestTimeout, willSendMessage)
                myLogger.XmlLog("WriteNetworkWebService_Out", returnedMessage)
                ' The raw reply is stored whether or not it is an ack, so a caller that gets False
                ' can still inspect m_Response.
                m_Response = returnedMessage

                If (CMessageUtility.IsAck(returnedMessage, m_MessageNamespace)) Then
                    log("WriteNetworkWebService", True)
                Else
                    ' Fault parsing has its own empty Catch so a malformed fault reply still
                    ' reaches the failure log and False below; if GetFault throws, m_Fault keeps
                    ' whatever value it held from an earlier call.
                    Try
                        m_Fault = CMessageUtility.GetFault(returnedMessage, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    log("WriteNetworkWebService", False)
                    ret = False
                    ' The jump skips ret = True; leaving the Try block by GoTo to a label after
                    ' End Try is allowed and still returns the False already set.
                    GoTo FuncExit
                End If
                ret = True

            Catch ex As Exception
                log("WriteNetworkWebService", False)
                ret = False

            End Try
' Single exit point: the function result is assigned from ret by name for both the normal and the
' GoTo path.
FuncExit:
            WriteNetworkWebService = ret
        End Function

#End Region

#Region "Specific Send SingleSignOnService Methods"

        ''' <summary>
        ''' Same request pattern as the WebService writer, but this section goes out as
        ''' AppReqSetDevicePermanentSetting instead of AppReqSetDeviceInfoDetail.
        ''' </summary>
        Public Function WriteNetworkSingleSignOnService() As Boolean

            Const responseTimeout As Integer = 0
            Const requestTimeout As Integer = 0

            Dim ret As Boolean
            Dim willSendMessage As String
            Dim returnedMessage As String
            Dim setDIDmessage As String

            Try
                setDIDmessage = CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                willSendMessage = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                               "<RequestItem>SingleSignOnService</RequestItem>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<LockKey>{1}</LockKey>" & _
                                               "{2}" & _
                                               "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, setDIDmessage)

                myLogger.XmlLog("WriteNetworkSingleSignOnService_In", willSendMessage)
                returnedMessage = m_Req.Request("AppReqSetDevicePermanentSetting", responseTimeout, requestTimeout, willSendMessage)
                myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", returnedMessage)
                m_Response = returnedMessage

                If (CMessageUtility.IsAck(returnedMessage, m_MessageNamespace)) Then
                    log("WriteNetworkSingleSignOnService", True)
                Else
                    ' Unlike the sibling writers, GetFault and GetOpenApiError are not guarded
                    ' here; if either throws, the failure log on the next lines is skipped and the
                    ' outer Catch logs the failure and returns False instead.
                    m_Fault = CMessageUtility.GetFault(returnedMessage, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WriteNetworkSingleSignOnService", False)
                    ret = False
                    GoTo FuncExit
                End If
                ret = True

            Catch ex As Exception
                log("WriteNetworkSingleSignOnService", False)
                ret = False

            End Try
FuncExit:
            WriteNetworkSingleSignOnService = ret
        End Function

#End Region

#Region "Specific Send WindowsNetwork Methods"

        ''' <summary>
        ''' Writes the WindowsNetwork section; unlike the WebService and WebDav writers, this method
        ''' wraps the generated fragment in its own WindowsNetwork element.
        ''' </summary>
        Public Function WriteNetworkWindowsNetwork() As Boolean

            Const responseTimeout As Integer = 0
            Const requestTimeout As Integer = 0

            Dim ret As Boolean
            Dim willSendMessage As String
            Dim returnedMessage As String
            Dim setDIDmessage As String

            Try
                ' The PKI mode flag from the permanent security settings is passed in as well, so
                ' the fragment depends on both the network settings and the security mode; a
                ' Nothing in either chain ends in the outer Catch.
                setDIDmessage = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
                willSendMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                               "<RequestItem>WindowsNetwork</RequestItem>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<LockKey>{1}</LockKey>" & _
                                               "<WindowsNetwork>{2}</WindowsNetwork>" & _
                                               "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, setDIDmessage)

                myLogger.XmlLog("WriteNetworkWindowsNetwork_In", willSendMessage)
                returnedMessage = m_Req.Request("AppReqSetDeviceInfoDetail", responseTimeout, requestTimeout, willSendMessage)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", returnedMessage)
                m_Response = returnedMessage

                If (CMessageUtility.IsAck(returnedMessage, m_MessageNamespace)) Then
                    log("WriteNetworkWindowsNetwork", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(returnedMessage, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    log("WriteNetworkWindowsNetwork", False)
                    ret = False
                    GoTo FuncExit
                End If
                ret = True

            Catch ex As Exception
                log("WriteNetworkWindowsNetwork", False)
                ret = False

            End Try
FuncExit:
            WriteNetworkWindowsNetwork = ret
        End Function

#End Region

#Region "Specific Send WebDav Methods"

        ''' <summary>
        ''' Writes the WebDav section with the same shape as the WebService writer: unwrapped
        ''' fragment, AppReqSetDeviceInfoDetail, True only on ack.
        ''' </summary>
        Public Function WriteNetworkWebDav() As Boolean

            Const responseTimeout As Integer = 0
            Const requestTimeout As Integer = 0

            Dim ret As Boolean
            Dim willSendMessage As String
            Dim returnedMessage As String
            Dim setDIDmessage As String

            Try
                setDIDmessage = CMessageUtility.GetDeviceNetworkSetting_WebDav(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                willSendMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                               "<RequestItem>WebDav</RequestItem>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<LockKey>{1}</LockKey>" & _
                                               "{2}" & _
                                               "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, setDIDmessage)

                myLogger.XmlLog("WriteNetworkWebDav_In", willSendMessage)
                returnedMessage = m_Req.Request("AppReqSetDeviceInfoDetail", responseTimeout, requestTimeout, willSendMessage)
                myLogger.XmlLog("WriteNetworkWebDav_Out", returnedMessage)
                m_Response = returnedMessage

                If (CMessageUtility.IsAck(returnedMessage, m_MessageNamespace)) Then
                    log("WriteNetworkWebDav", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(returnedMessage, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    log("WriteNetworkWebDav", False)
                    ret = False
                    GoTo FuncExit
                End If
                ret = True

            Catch ex As Exception
                log("WriteNetworkWebDav", False)
                ret = False

            End Try
FuncExit:
            WriteNetworkWebDav = ret
        End Function

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Write the users data for appending registration with SetUserAuthSetting API.
        ''' </summary>
        ''' <param name="_UserInfoCollection">User info collection to send.</param>
        ''' <param name="_AuthMode">Send message will be included desired authentication type tag in AuthMode tag.</param>
        ''' <returns>If the method success, return True, else return False.</returns>
        Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As Device.UserAuth.Parameter.CAuthMode) As Boolean
            ' The three early exits return True meaning nothing needed doing, not that anything
            ' was written: user features unsupported, no collection, or an empty collection.
            If Not isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing Then
                Return True
            End If

            If _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Const responseTimeout As Integer = 0
            ' User registration passes 1000 as the request timeout, whereas the network writers
            ' pass 0.
            Const requestTimeout As Integer = 1000

            ' Auto true and OverWrite false go into CreateCondition; ToString.ToLower turns
            ' Boolean's "True"/"False" into the lowercase "true"/"false" placed in the XML.
            Dim StatusAuto As Boolean = True
            Dim StatusOverWrite As Boolean = False

            Dim userAuthSettingMsg As String
            Dim apiWillSendMsg As String
            Dim returnedMessage As String

            Dim successUserCount As Integer = 0
            Dim uinfo As CUserInfo

            Try
                ' Each entry is sent as its own request, in collection order, and only entries
                ' flagged Appended are sent; a collection with no appended entries sends nothing
                ' and returns True.
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    uinfo = _UserInfoCollection(i)
                    If uinfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                        ' AuthNo is set to "0" on the caller's own object before the message is
                        ' built, and on ack it is replaced with the number read from the reply, so
                        ' the caller's collection is changed in place.
                        uinfo.AuthUserSetting.AuthNo = "0"

                        ' Whether the password is dropped from the message comes from
                        ' IsDeletePassword on the passed auth mode, and the track flag from
                        ' isSupportUserAuthAndTrack.
                        userAuthSettingMsg = CMessageUtility.GetAuthUserSettingMessage(uinfo.AuthUserSetting, m_MessageNamespace, _
                                                                                       isSupportUserAuthAndTrack(), _
                                                                                       IsDeletePassword(_AuthMode))
                        apiWillSendMsg = String.Format("<AppReqSetUserAuthSetting>" & _
                                                       "<OperatorInfo>" & _
                                                       "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                       "<CreateCondition>" & _
                                                       "<Auto>{1}</Auto>" & _
                                                       "<OverWrite>{2}</OverWrite>" & _
                                                       "</CreateCondition>" & _
                                                       "<LockKey>{3}</LockKey>" & _
                                                       "{4}" & _
                                                       "</AppReqSetUserAuthSetting>", _
                                                       m_AuthKey, _
                                                       StatusAuto.ToString.ToLower, _
                                                       StatusOverWrite.ToString.ToLower, _
                                                       m_LockKey, _
                                                       userAuthSettingMsg)

                        myLogger.XmlLog("WriteUserAuthSettingForAppend_In", apiWillSendMsg)
                        returnedMessage = m_Req.Request("AppReqSetUserAuthSetting", responseTimeout, requestTimeout, apiWillSendMsg)
                        myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", returnedMessage)
                        m_Response = returnedMessage

                        If (CMessageUtility.IsAck(returnedMessage, m_MessageNamespace)) Then
                            ' The device's reply carries the registered number, which GetAuthNo
                            ' extracts and stores back into the user's AuthUserSetting.
                            uinfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(returnedMessage, m_MessageNamespace)
                            successUserCount += 1
                            Me.log("RegistUserAuthSetting", True, uinfo.AuthUserSetting.UserName)
                        Else
                            Try
                                m_Fault = CMessageUtility.GetFault(returnedMessage, m_MessageNamespace)
                                Call GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            Dim logMessage As String = ""
                            If Not m_Fault Is Nothing Then
                                logMessage = m_Fault.detail.Result.ErrorDetails
                            End If
                            Me.log("RegistUserAuthSetting", False, uinfo.AuthUserSetting.UserName)
                            ' Stops at the first rejected user: with three appended users where
                            ' the second is refused, the first stays registered with its new
                            ' AuthNo, the third is never sent and the method returns False.
                            Return False
                        End If
                    End If
                Next
                Return True

            Catch ex As Exception
                ' An exception is logged with the word Exception in place of the user name, so the
                ' log does not show which user was being sent.
                Me.log("RegistUserAuthSetting", False, "Exception")
                Return False

            Finally

            End Try
        End Function

        ''' <summary>
        ''' Write the users data by package registration
        ''' </summary>
        ''' <param name="_UserInfoCollection">User info collection to send.</param>
        ''' <returns>If the method success, return True, else return False.</returns>
        Public Function WriteUserByPackage(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, _
                                           ByRef executedCount As Integer, _
                                           Optional ByVal dProgressValue As Double = 0) As Boolean
            ' Sends the whole collection in one AppReqSetPackageData request with a CSV
            ' attachment, instead of one request per user.
            Const responseTimeout As Integer = 0
            Const requestTimeout As Integer = 1000

            Dim successUserCount As Integer = 0
            Dim errUserCount As Integer = 0

            Dim StatusAuto As Boolean = True

            ' Same early exits as the append writer: unsupported users, Nothing or empty
            ' collection all return True without sending.
            If Not isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim nsdata As New CAppReqSetPackageData

            Dim apiWillSendMsg As String
            Dim returnedMessage As String
            ' The attachment is a temporary file whose path comes from getAttachFileName; the
            ' Finally block deletes it on every exit path if it exists.
            Dim attachFileName As String = getAttachFileName("tmppkgu0")

            Dim hashAuthMessage As New Hashtable()
            Dim hashAuthMessageList As New Hashtable()
            Try
                nsdata.OperatorInfo.AuthKey = m_AuthKey
                nsdata.LockKey = m_LockKey
                nsdata.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                ' The package request enables reporting with this host's m_MyAddress and
                ' m_CurrentCallbackPort, set to Add with a CSV format and StartFlag Off.
                nsdata.ReportInfo.Enable = CReportInfo.EnableEnum.On
                nsdata.ReportInfo.Address = m_MyAddress
                nsdata.ReportInfo.PortNo = m_CurrentCallbackPort
                nsdata.Operation = CAppReqSetPackageData.OperationEnum.Add
                nsdata.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                nsdata.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is incremented before use so each package request carries a new ID;
                ' that same ID keys the entry stored in m_HashTableFileID below.
                m_FileID += 1
                nsdata.FileID = m_FileID

                ' The request body is produced by XML serialisation of nsdata in the message
                ' namespace, not by string formatting as in the other methods.
                apiWillSendMsg = CXmlSerializeUtility.GetSerializedXml(nsdata, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Writes the users into the attachment file using the API version and product
                ' name, and is given hashAuthMessage, which is later stored under the file ID.
                CMessageUtility.MakeUserPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachFileName, _UserInfoCollection, hashAuthMessage)

                myLogger.XmlLog("WriteUserByPackage_In", apiWillSendMsg)
                ' This overload of Request also takes the attachment path and the Auto flag, so
                ' the file must be fully written by the previous step before this call.
                returnedMessage = m_Req.Request("AppReqSetPackageData", responseTimeout, requestTimeout, apiWillSendMsg, attachFileName, StatusAuto)
                myLogger.XmlLog("WriteUserByPackage_Out", returnedMessage)
                m_Response = returnedMessage
                myLogger.log(attachFileName, "WriteUserByPackage_AttachmentFile", "")

                ' The table is stored under the file ID before the ack check, so an entry exists
                ' even when the device rejects the package; the Hashtable indexer replaces any
                ' existing entry with that ID rather than throwing.
                hashAuthMessageList.Add("RegistUserAuthSettingMsg", hashAuthMessage)
                m_HashTableFileID(m_FileID) = hashAuthMessageList

                If (CMessageUtility.IsAck(returnedMessage, m_MessageNamespace)) Then
                    Me.log("SetPackageData", True, GetMessageResource("UserSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(returnedMessage, m_MessageNamespace)
                    Call GetOpenApiError()
                    Me.log("SetPackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' The exception path returns False without a log entry, unlike the other writers
                ' in this file.
                Return False

            Finally
                ' Finally runs on every return, including the Return statements inside Try, so
                ' executedCount is always assigned and the temporary file always removed if
                ' present.
                executedCount = successUserCount
                If (File.Exists(attachFileName)) Then
                    File.Delete(attachFileName)
                End If
            End Try

        End Function


        ''' <summary>
        ''' Regist the public user data from object having in SDK
        ''' </summary>
        Public Function WritePublicUser() As Boolean

            ' Nothing is sent when the device's authentication settings do not have the public
            ' user turned on, and that case returns True.
            If Not isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                Return True
            End If

            Const responseTimeout As Integer = 0
            Const requestTimeout As Integer = 1000

            ' Opposite CreateCondition to the append writer: Auto false and OverWrite true, so the
            ' public user record is written over rather than created.
            Dim StatusAuto As Boolean = False
            Dim StatusOverWrite As Boolean = True

            'Regist public user data
            Dim uinfo As CUserInfo

            Dim userAuthSettingMsg As String
            Dim apiWillSendMsg As String
            Dim returnedMessage As String

            Try
                uinfo = New CUserInfo()
                ' The public user setting from the device's authentication settings is placed into
                ' a new CUserInfo so it can be passed to the shared message builder.
                uinfo.AuthUserSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()

                ' The password flag follows the device's current AuthMode through
                ' IsDeletePassword, e.g. an AuthType of "Server" gives True and "Device" gives
                ' False.
                userAuthSettingMsg = CMessageUtility.GetAuthUserSettingMessage(uinfo.AuthUserSetting, m_MessageNamespace, _
                                                                              isSupportUserAuthAndTrack(), _
                                                                              Me.IsDeletePassword(Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))
                apiWillSendMsg = String.Format("<AppReqSetUserAuthSetting>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                                "<CreateCondition>" & _
                                               "<Auto>{1}</Auto>" & _
                                               "<OverWrite>{2}</OverWrite>" & _
                                               "</CreateCondition>" & _
                                               "<LockKey>{3}</LockKey>" & _
                                               "{4}" & _
                                               "</AppReqSetUserAuthSetting>", _
                                               Me.m_AuthKey, _
                                               StatusAuto.ToString.ToLower, _
                                               StatusOverWrite.ToString.ToLower, _
                                               Me.m_LockKey, _
                                               userAuthSettingMsg)

                myLogger.XmlLog("WritePublicUser_In", apiWillSendMsg)
                returnedMessage = Me.m_Req.Request("AppReqSetUserAuthSetting", responseTimeout, requestTimeout, apiWillSendMsg)
                myLogger.XmlLog("WritePublicUser_Out", returnedMessage)
                Me.m_Response = returnedMessage

                If (CMessageUtility.IsAck(returnedMessage, m_MessageNamespace)) Then
                    ' Success is logged without a user name because only the single public user is
                    ' written here.
                    Me.log("RegistPublicUserSetting", True)
                Else

                    Try
                        Me.m_Fault = CMessageUtility.GetFault(returnedMessage, Me.m_MessageNamespace)
                        Call Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim logMessage As String = ""
                    If Not Me.m_Fault Is Nothing Then
                        logMessage = Me.m_Fault.detail.Result.ErrorDetails
                    End If
                    Me.log("RegistPublicUserSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                Me.log("RegistPublicUserSetting", False)
                Return False

            Finally

            End Try

        End Function

        ''' <summary>
        ''' Maps the auth type string to whether the password is left out of the user message:
        ''' "MiddleServer", "Server" and "None" give True, while "Device" and any other value give
        ''' False; a Nothing argument raises, which every caller in this file catches.
        ''' </summary>
        Private Function IsDeletePassword(ByVal AuthType As Device.UserAuth.Parameter.CAuthMode) As Boolean
            Select Case AuthType.AuthType
                Case "Device"
                    Return False
                Case "MiddleServer", "Server", "None"
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Regist the public user data from public user object
        ''' </summary>
        ''' <param name="_publicUserInfo">User info collection to send.</param>
        Public Function WritePublicUser(ByVal _publicUserInfo As CUserInfo) As Boolean

            ' When public users are not supported the method returns True without sending,
            ' matching the other early exits.
            If Not isSupportPublicUser() Then
                Return True
            End If

            Const responseTimeout As Integer = 0
            Const requestTimeout As Integer = 1000

            Dim StatusAuto As Boolean = False
            Dim StatusOverWrite As Boolean = True

            'Regist public user data
            Dim uinfo As CUserInfo

            Dim userAuthSettingMsg As String
            Dim apiWillSendMsg As String
            Dim returnedMessage As String

            Try
                uinfo = New CUserInfo()
                ' A Nothing argument makes the Copy call raise, which the outer Catch turns into a
                ' failure log and False.
                uinfo = _publicUserInfo.Copy()

                userAuthSettingMsg = CMessageUtility.GetAuthUserSettingMessage(uinfo.AuthUserSetting, m_MessageNamespace, _
                                                                              isSupportUserAuthAndTrack(), _
                                                                              True)
                apiWillSendMsg = String.Format("<AppReqSetUserAuthSetting>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<CreateCondition>" & _
                                               "<Auto>{1}</Auto>" & _
                                               "<OverWrite>{2}</OverWrite>" & _
                                               "</CreateCondition>" & _
                                               "<LockKey>{3}</LockKey>" & _
                                               "{4}" & _
                                               "</AppReqSetUserAuthSetting>", _
                                               m_AuthKey, _
                                               StatusAuto.ToString.ToLower, _
                                               StatusOverWrite.ToString.ToLower, _
                                               m_LockKey, _
                                               userAuthSettingMsg)

                ' Distinct _with_UserInfo log labels separate this overload's requests from the
                ' parameterless WritePublicUser in the XML log.
                myLogger.XmlLog("WritePublicUser_with_UserInfo_In", apiWillSendMsg)
                returnedMessage = m_Req.Request("AppReqSetUserAuthSetting", responseTimeout, requestTimeout, apiWillSendMsg)
                myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", returnedMessage)
                m_Response = returnedMessage

                If (CMessageUtility.IsAck(returnedMessage, m_MessageNamespace)) Then
                    Me.log("RegistPublicUserSetting", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(returnedMessage, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim logMessage As String = ""
                    If Not m_Fault Is Nothing Then
                        logMessage = m_Fault.detail.Result.ErrorDetails
                    End If
                    ' Uses the same RegistPublicUserSetting log key as the other overload, so the
                    ' two are told apart only by their XML log labels.
                    Me.log("RegistPublicUserSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                Me.log("RegistPublicUserSetting", False)
                Return False

            Finally

            End Try

        End Function

#End Region
    End Class
End Namespace
