' Pushes locally held device settings to a device by sending XML requests through m_Req and
' checking the reply for an acknowledgement. It covers TCP/IP, socket, web service, single
' sign-on, Windows network and WebDAV network settings, per-user authentication entries, a CSV
' package of users, and the public user. Each method takes its XML body from a CMessageUtility
' builder and wraps it with the shared m_AuthKey and m_LockKey. It logs the request and reply and
' stores the raw reply in m_Response. On a non-ack reply it fills m_Fault and calls
' GetOpenApiError before logging failure and returning False.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

#End Region

#Region "Public"


#Region "Network Setting"

        ''' <summary>
        ''' Sends the TCP/IP general part of the target device's network settings as an
        ''' AppReqSetDeviceInfoDetail request and returns True only when the reply is an ack; any
        ''' exception on the way is turned into a logged failure and False.
        ''' </summary>
        Public Function WriteNetworkTcpipGeneral() As Boolean


            Dim responseStr As String
            Dim requestStr As String
            ' Both values are passed straight to m_Req.Request, count before interval, so this
            ' request goes out with a zero count and a zero interval.
            Const RETRY_INTERVAL = 0
            Const RETRY_COUNT = 0

            Try


                ' The builder receives the device's current network setting together with the
                ' result of Copy() on the DeviceDataB02 network setting; the IPSec variant below
                ' passes that second object itself instead.
                Dim strNetworkTcpipGeneralMessage As String =
                        CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy())
                ' The builder's string is placed inside a TcpipGeneral element here, and the
                ' AuthKey and LockKey are whatever m_AuthKey and m_LockKey hold at call time.
                requestStr =
                    String.Format(
                        "<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>",
                        m_AuthKey, m_LockKey, strNetworkTcpipGeneralMessage)

                ' The _In and _Out log entries bracket the call, so a request without a matching
                ' reply entry points to an exception inside m_Req.Request.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", requestStr)
                responseStr = m_Req.Request("AppReqSetDeviceInfoDetail", RETRY_COUNT, RETRY_INTERVAL, requestStr)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", responseStr)

                ' m_Response is set before the ack check, so callers can read the raw reply after
                ' both success and failure.
                m_Response = responseStr

                ' m_Fault is assigned only on the failure branch; after an ack it still holds
                ' whatever an earlier failed call left in it.
                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("WriteNetworkTcpipGeneral", True)
                Else
                    ' An exception from fault parsing or GetOpenApiError is swallowed here, so the
                    ' method still logs failure and returns False, and m_Fault keeps its old value
                    ' if GetFault itself threw.
                    Try
                        m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkTcpipGeneral", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same request and flow as WriteNetworkTcpipGeneral, including the same log tags, but the
        ''' body comes from the IPSec policy builder.
        ''' </summary>
        Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean
            Dim responseStr As String
            Dim requestStr As String
            Const RETRY_INTERVAL As Integer = 0
            Const RETRY_COUNT As Integer = 0

            Try


                ' The DeviceDataB02 network setting is handed over as is, with no Copy() call.
                Dim strNetworkTcpipGeneralMessage = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(
                                        m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                        m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                ' The RequestItem is still TcpipGeneral, so the device sees the same item name as
                ' the general TCP/IP write; only the content differs.
                requestStr = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, strNetworkTcpipGeneralMessage)

                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", requestStr)
                responseStr = m_Req.Request("AppReqSetDeviceInfoDetail", RETRY_COUNT, RETRY_INTERVAL, requestStr)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", responseStr)

                m_Response = responseStr

                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("WriteNetworkTcpipGeneral", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkTcpipGeneral", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the TCP socket settings as an AppReqSetDeviceInfoDetail request with RequestItem
        ''' TcpSocket and returns whether the device acknowledged it.
        ''' </summary>
        Public Function WriteNetworkTcpSocket() As Boolean

            Dim responseStr As String
            Dim requestStr As String
            Const RETRY_INTERVAL As Integer = 0
            Const RETRY_COUNT As Integer = 0

            Try


                Dim strNetworkTcpSocketMessage As String =
                    CMessageUtility.GetDeviceNetworkSetting_TcpSocket(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' No element is wrapped around the builder output here, unlike the TcpipGeneral
                ' and WindowsNetwork writes, so the element structure of this part of the request
                ' comes entirely from the builder string.
                requestStr =
                        String.Format(
                            "<AppReqSetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                            m_AuthKey, m_LockKey, strNetworkTcpSocketMessage)
                myLogger.XmlLog("WriteNetworkTcpSocket_In", requestStr)
                responseStr = m_Req.Request("AppReqSetDeviceInfoDetail", RETRY_COUNT, RETRY_INTERVAL, requestStr)
                myLogger.XmlLog("WriteNetworkTcpSocket_Out", responseStr)
                m_Response = responseStr

                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("WriteNetworkTcpSocket", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkTcpSocket", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteNetworkTcpSocket", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the web service settings with RequestItem WebService, following the same build,
        ''' log, request and ack-check sequence as the other network writes.
        ''' </summary>
        Public Function WriteNetworkWebService() As Boolean

            Dim responseStr As String
            Dim requestStr As String
            Const RETRY_INTERVAL = 0
            Const RETRY_COUNT = 0

            Try


                Dim strNetworkWebServiceMessage As String =
                    CMessageUtility.GetDeviceNetworkSetting_WebService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' As with TcpSocket, the builder string is inserted after LockKey without any
                ' enclosing element.
                requestStr =
                        String.Format(
                            "<AppReqSetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                            m_AuthKey, m_LockKey, strNetworkWebServiceMessage)
                myLogger.XmlLog("WriteNetworkWebService_In", requestStr)
                responseStr = m_Req.Request("AppReqSetDeviceInfoDetail", RETRY_COUNT, RETRY_INTERVAL, requestStr)
                myLogger.XmlLog("WriteNetworkWebService_Out", responseStr)
                m_Response = responseStr

                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("WriteNetworkWebService", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkWebService", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteNetworkWebService", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends single sign-on settings through AppReqSetDevicePermanentSetting rather than
        ''' AppReqSetDeviceInfoDetail; the root element and the name passed to m_Req.Request must
        ''' stay the same.
        ''' </summary>
        Public Function WriteNetworkSingleSignOnService() As Boolean

            Dim responseStr As String
            Dim requestStr As String
            Const RETRY_INTERVAL As Integer = 0
            Const RETRY_COUNT As Integer = 0

            Try


                Dim strNetworkSingleSignOnServiceMessage As String =
                    CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The builder string goes in bare after LockKey, with SingleSignOnService as the
                ' RequestItem.
                requestStr =
                        String.Format(
                            "<AppReqSetDevicePermanentSetting><RequestItem>SingleSignOnService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                            m_AuthKey, m_LockKey, strNetworkSingleSignOnServiceMessage)
                myLogger.XmlLog("WriteNetworkSingleSignOnService_In", requestStr)
                responseStr = m_Req.Request("AppReqSetDevicePermanentSetting", RETRY_COUNT, RETRY_INTERVAL, requestStr)
                myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", responseStr)
                m_Response = responseStr

                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("WriteNetworkSingleSignOnService", True)
                Else
                    ' Fault parsing has no inner Try here, so an exception from GetFault or
                    ' GetOpenApiError reaches the outer Catch, which also logs failure and returns
                    ' False.
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteNetworkSingleSignOnService", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkSingleSignOnService", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends Windows network settings with RequestItem WindowsNetwork and returns True only
        ''' when the reply is an ack.
        ''' </summary>
        Public Function WriteNetworkWindowsNetwork() As Boolean
            Dim responseStr As String
            Dim requestStr As String
            Const RETRY_INTERVAL As Integer = 0
            Const RETRY_COUNT As Integer = 0

            Try
                ' Besides the network setting, the builder receives the IsPkiMode flag from the
                ' device's permanent security setting, so the message content can depend on that
                ' mode.
                Dim WindowsNetworkMessage As String =
                    CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
                ' The builder output is wrapped in a WindowsNetwork element, matching the
                ' RequestItem.
                requestStr =
                        String.Format(
                            "<AppReqSetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><WindowsNetwork>{2}</WindowsNetwork></AppReqSetDeviceInfoDetail>",
                            m_AuthKey, m_LockKey, WindowsNetworkMessage)

                myLogger.XmlLog("WriteNetworkWindowsNetwork_In", requestStr)
                responseStr = m_Req.Request("AppReqSetDeviceInfoDetail", RETRY_COUNT, RETRY_INTERVAL, requestStr)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", responseStr)

                m_Response = responseStr

                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends WebDAV settings with RequestItem WebDav through the same request and fault flow as
        ''' the other network writes.
        ''' </summary>
        Public Function WriteNetworkWebDav() As Boolean

            Dim responseStr As String
            Dim requestStr As String
            Const RETRY_INTERVAL As Integer = 0
            Const RETRY_COUNT As Integer = 0

            Try


                Dim strNetworkWebDavMessage As String = CMessageUtility.GetDeviceNetworkSetting_WebDav(
                    m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' Like the socket and web service writes, the builder string is inserted without
                ' an enclosing element.
                requestStr = String.Format(
                    "<AppReqSetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                    m_AuthKey, m_LockKey, strNetworkWebDavMessage)
                myLogger.XmlLog("WriteNetworkWebDav_In", requestStr)
                responseStr = m_Req.Request("AppReqSetDeviceInfoDetail", RETRY_COUNT, RETRY_INTERVAL, requestStr)
                myLogger.XmlLog("WriteNetworkWebDav_Out", responseStr)
                m_Response = responseStr

                If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("WriteNetworkWebDav", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkWebDav", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkWebDav", False)
                Return False
            End Try
        End Function
#End Region
#Region "Authentication"

        ''' <summary>
        ''' Registers every entry of the collection whose EditFlag is Appended, one
        ''' AppReqSetUserAuthSetting request per user, and writes the device-assigned AuthNo back
        ''' into each user that succeeds. It stops and returns False at the first rejected user, and
        ''' returns True when there is nothing to send.
        ''' </summary>
        Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As Parameter.CAuthMode) As Boolean

            Dim responseStr As String
            Dim requestStr As String
            Dim AuthUserSettingStr As String
            Dim _index As Integer
            ' These user writes pass an interval of 1000 to m_Req.Request, while the network
            ' writes above pass 0; the retry count is 0 in both.
            Const RETRY_COUNT As Integer = 0
            Const RETRY_INTERVAL As Integer = 1000

            ' Boolean.ToString yields "True" or "False", so the ToLower calls below produce the
            ' "true" and "false" text sent in CreateCondition: Auto true and OverWrite false for
            ' appends.
            Dim b_CreateCondition_Auto As Boolean = True
            Dim b_CreateCondition_OverWrite As Boolean = False


            ' A device without user support counts as success, so callers see True and nothing is
            ' sent.
            If Not isSupportUser() Then
                Return True
            End If


            ' A null or empty collection is treated the same way: no request is made and True is
            ' returned.
            If _UserInfoCollection Is Nothing Then
                Return True
            ElseIf Not _UserInfoCollection.Count > 0 Then
                Return True
            End If
            Dim cur_user As CUserInfo
            Dim AuthNo As String

            Dim editUserNum As Integer = 0

            Try


                ' Users are sent in collection order. For example, with three users where indexes
                ' 0 and 2 are Appended, two requests are sent; if index 2 is rejected, index 0
                ' keeps its new AuthNo and the method returns False.
                For _index = 0 To _UserInfoCollection.Count - 1

                    cur_user = _UserInfoCollection.Item(_index)
                    ' Entries with any other EditFlag are skipped without a request.
                    If cur_user.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' The caller's user object is changed before the message is built, so its
                        ' AuthNo is "0" when the request goes out and stays "0" if the device
                        ' rejects it.
                        cur_user.AuthUserSetting.AuthNo = "0"
                        ' Whether the password is left out depends on the auth mode passed in; see
                        ' IsDeletePassword.
                        AuthUserSettingStr = CMessageUtility.GetAuthUserSettingMessage(cur_user.AuthUserSetting,
                                                                                       m_MessageNamespace,
                                                                                       isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))
                        requestStr =
                            String.Format(
                                "<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>",
                                m_AuthKey, b_CreateCondition_Auto.ToString.ToLower, b_CreateCondition_OverWrite.ToString.ToLower, m_LockKey,
                                AuthUserSettingStr)
                        myLogger.XmlLog("WriteUserAuthSettingForAppend_In", requestStr)
                        responseStr = m_Req.Request("AppReqSetUserAuthSetting", RETRY_COUNT, RETRY_INTERVAL, requestStr)
                        myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", responseStr)
                        m_Response = responseStr

                        If Utility.CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                            ' On an ack, the AuthNo read from the reply replaces the "0", so the
                            ' caller's collection ends up holding the device's numbers for users
                            ' that succeeded.
                            cur_user.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(responseStr, m_MessageNamespace)
                            editUserNum = editUserNum + 1
                            log("RegistUserAuthSetting", True, cur_user.AuthUserSetting.UserName)
                        Else
                            ' As in the network writes, fault parsing errors are swallowed so that
                            ' the per-user failure log and the False return still happen.
                            Try
                                m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception

                            End Try
                            Dim errorDetails = Nothing
                            If Not (m_Fault Is Nothing) Then
                                errorDetails = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("RegistUserAuthSetting", False, cur_user.AuthUserSetting.UserName)
                            ' Returning here leaves later Appended users unsent and with AuthNo
                            ' unchanged.
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                ' On an exception the log entry carries "Exception" instead of a user name, so the
                ' failing user cannot be told from this entry.
                log("RegistUserAuthSetting", False, "Exception")
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Sends the whole collection at once as an AppReqSetPackageData Add request with a CSV
        ''' attachment, then keeps the per-user data under the request's FileID in
        ''' m_HashTableFileID. It returns True on an ack, and True as well when users are
        ''' unsupported or the collection is null or empty.
        ''' </summary>
        Public Function WriteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            Dim responseStr As String
            Dim requestStr As String
            Const RETRY_COUNT As Integer = 0
            Const RETRY_INTERVAL As Integer = 1000


            ' The same early exits as the append path apply: no user support, a null collection or
            ' an empty one all return True without sending.
            If Not isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing Then
                Return True
            ElseIf Not _UserInfoCollection.Count > 0 Then
                Return True
            End If
            Dim ExecCount As Integer = 0
            Dim attach As Boolean = True
            Dim Req0004 As New CAppReqSetPackageData
            ' The attachment path is obtained before the Try, so the Finally block can always
            ' delete it.
            Dim AttachFile As String = getAttachFileName("tmppkgu0")
            Dim _hashUserData As New Hashtable
            Dim ExecuteUserData As New Hashtable

            Try
                Req0004.OperatorInfo.AuthKey = m_AuthKey
                Req0004.LockKey = m_LockKey
                ' The request asks to add users from a CSV file and turns reporting on with this
                ' program's address and callback port as the report target.
                Req0004.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                Req0004.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                Req0004.ReportInfo.Address = m_MyAddress
                Req0004.ReportInfo.PortNo = m_CurrentCallbackPort
                Req0004.Operation = CAppReqSetPackageData.OperationEnum.Add
                Req0004.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                ' StartFlag is sent as Off.
                Req0004.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is increased before use, so each package request carries a new id and
                ' the m_HashTableFileID entry written below does not overwrite the entry of an
                ' earlier package.
                m_FileID += 1
                Req0004.FileID = m_FileID

                ' The serialized XML is the request body, and the next call writes the CSV
                ' attachment from the collection and fills _hashUserData with the user data.
                requestStr = CXmlSerializeUtility.GetSerializedXml(Req0004, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' create attach file

                Utility.CMessageUtility.MakeUserPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, AttachFile, _UserInfoCollection, _hashUserData)


                myLogger.XmlLog("WriteUserByPackage_In", requestStr)

                ' The extra arguments send AttachFile as an attachment because attach is True.
                responseStr = m_Req.Request("AppReqSetPackageData", RETRY_COUNT, RETRY_INTERVAL, requestStr, AttachFile, attach)

                myLogger.XmlLog("WriteUserByPackage_Out", responseStr)

                m_Response = responseStr

                ' The attachment file name is passed to the logger here, before Finally deletes
                ' the file.
                myLogger.log(AttachFile, "WriteUserByPackage_AttachmentFile", "")

                ExecuteUserData.Add("RegistUserAuthSettingMsg", _hashUserData)

                ' The entry is stored before the ack check, so m_HashTableFileID holds this
                ' FileID's user data even when the device rejects the package.
                m_HashTableFileID.Item(m_FileID) = ExecuteUserData

                If Utility.CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("SetPackageData", True,
                                GetMessageResource("UserSetting"))
                Else
                    ' Fault parsing here is not wrapped, so a parsing exception takes the Catch
                    ' path, which returns False without a log entry.
                    m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False,
                                    GetMessageResource("UserSetting"))
                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False
            Finally
                ' executedCount is assigned in Finally, so the ByRef value is written on success,
                ' on failure and on exceptions.
                executedCount = ExecCount
                ' The existence check covers exits where the attachment was never created, and the
                ' delete keeps temporary CSV files from building up across calls.
                If File.Exists(AttachFile) Then
                    File.Delete(AttachFile)
                End If
            End Try
        End Function
        ''' <summary>
        ''' Writes the device's own public user setting when the public user is on in its
        ''' authentication setting, and returns True without sending anything when it is off.
        ''' </summary>
        Public Function WritePublicUser() As Boolean
            Dim responseStr As String
            Dim requestStr As String
            Dim AuthUserSettingStr As String
            Const RETRY_COUNT As Integer = 0
            Const RETRY_INTERVAL As Integer = 1000

            If Not isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                Return True
            End If

            ' Auto false and OverWrite true, the reverse of the append path, are sent as "false"
            ' and "true" in CreateCondition.
            Dim b_CreateCondition_Auto As Boolean = False
            Dim b_CreateCondition_OverWrite As Boolean = True

            Try


                ' The message is built from Copy() of the device's PublicUserSetting, wrapped in a
                ' new CUserInfo.
                Dim userinfo = New CUserInfo() With {.AuthUserSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()}
                ' The password flag comes from the device's own AuthMode, so for example an
                ' AuthType of "Server" gives True and "Device" gives False.
                AuthUserSettingStr = CMessageUtility.GetAuthUserSettingMessage(userinfo.AuthUserSetting,
                                                                               m_MessageNamespace,
                                                                               isSupportUserAuthAndTrack(), IsDeletePassword(m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))
                requestStr =
                    String.Format(
                        "<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>",
                        m_AuthKey, b_CreateCondition_Auto.ToString.ToLower, b_CreateCondition_OverWrite.ToString.ToLower,
                        m_LockKey,
                        AuthUserSettingStr)
                myLogger.XmlLog("WritePublicUser_In", requestStr)
                responseStr = m_Req.Request("AppReqSetUserAuthSetting", RETRY_COUNT, RETRY_INTERVAL, requestStr)
                myLogger.XmlLog("WritePublicUser_Out", responseStr)
                m_Response = responseStr

                If Utility.CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    Dim errorDetails = Nothing
                    If Not (m_Fault Is Nothing) Then
                        errorDetails = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("RegistPublicUserSetting", False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Maps the auth type string to the password flag passed to GetAuthUserSettingMessage. Only
        ''' "MiddleServer", "Server" and "None" give True; "Device" and any other value, including
        ''' an unrecognised one, give False.
        ''' </summary>
        Private Function IsDeletePassword(AuthType As Parameter.CAuthMode) As Boolean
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
        ''' Writes a caller-supplied public user with the same overwrite request as
        ''' WritePublicUser(). It is gated on isSupportPublicUser rather than on the public user
        ''' being on, and it always passes True as the password flag, whatever the auth mode.
        ''' </summary>
        Public Function WritePublicUser(ByVal _publicUserInfo As CUserInfo) As Boolean
            Dim responseStr As String
            Dim requestStr As String
            Dim AuthUserSettingStr As String
            Const RETRY_COUNT As Integer = 0
            Const RETRY_INTERVAL As Integer = 1000

            ' When public users are unsupported, True is returned and nothing is sent.
            If Not isSupportPublicUser() Then
                Return True
            End If


            Dim b_CreateCondition_Auto As Boolean = False
            Dim b_CreateCondition_OverWrite As Boolean = True

            Try


                Dim userinfo = New CUserInfo()
                ' The setting is taken from _publicUserInfo.Copy rather than from the argument
                ' itself; a null argument throws inside the Try and ends in a logged failure and
                ' False.
                AuthUserSettingStr = CMessageUtility.GetAuthUserSettingMessage(_publicUserInfo.Copy.AuthUserSetting,
                                                                               m_MessageNamespace,
                                                                               isSupportUserAuthAndTrack(), True)
                requestStr =
                    String.Format(
                        "<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>",
                        m_AuthKey, b_CreateCondition_Auto.ToString.ToLower, b_CreateCondition_OverWrite.ToString.ToLower,
                        m_LockKey,
                        AuthUserSettingStr)
                ' Distinct log tags separate this overload's traffic from the parameterless
                ' WritePublicUser in the XML log.
                myLogger.XmlLog("WritePublicUser_with_UserInfo_In", requestStr)
                responseStr = m_Req.Request("AppReqSetUserAuthSetting", RETRY_COUNT, RETRY_INTERVAL, requestStr)
                myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", responseStr)
                m_Response = responseStr

                If Utility.CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                    ' Both overloads log under RegistPublicUserSetting, so the result log alone
                    ' does not show which overload ran.
                    log("RegistPublicUserSetting", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    Dim errorDetails = Nothing
                    If Not (m_Fault Is Nothing) Then
                        errorDetails = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("RegistPublicUserSetting", False)
                Return False
            End Try
        End Function
#End Region
#End Region

    End Class
End Namespace
